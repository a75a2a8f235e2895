' Runs an economic evaluation of building costs: it expands the entered cost items into a flat
' list of yearly cash items, projects their nominal amounts over the calculation period, discounts
' them, derives residual and end-of-period values, and sums them into yearly cash flows, a
' profitability index and a payback year. Calcola drives the stages in a fixed order. Each stage
' reads the arrays the previous one filled, all indexed by year and by position in Costi. The same
' state is saved and loaded as XML, cloned to rerun the calculation over a longer horizon, and
' written into TX Text Control report fields and tables. Most routines run under On Error Resume
' Next, so a failing statement is skipped instead of stopping the method.
Imports DevComponents
Imports System.Xml
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.GestoreTxtControl

Namespace Certificazione
''' <summary>
''' ICloneable serves the payback search, which reruns the calculation on a copy. IXmlSerializable
''' lets the same element layout be used by Carica/Salva and by any XmlSerializer that nests this
''' object.
''' </summary>
Public Class ValutazioneEconomica
    Implements ICloneable

    Implements System.Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' User inputs read by the calculation: rates R and Ri in percent, Periodo, Payback,
    ''' EstendiVitaUtile and the cost lists that CreaCostiPerCalcolo expands. It is the only part
    ''' that SalvaModello and CaricaModello store.
    ''' </summary>
    Public Property DatiInput As New Input_ValutazioneEconomica

    ''' <summary>
    ''' Results: the per-year factor arrays Rd, fpv and a, the ValoriAttualizzati and ValoriFinali
    ''' matrices, and the totals filled by CalcolaVAN. Calcola and Ricalcola clear it first, and
    ''' that matters because CalcolaVAN adds into its arrays with +=.
    ''' </summary>
    Public Property DatiOutput As New Output_ValutazioneEconomica

    ''' <summary>
    ''' Default indexer. It returns the description of the calculation item at that position in
    ''' Costi. It returns an empty string when Costi is Nothing or when index is at or past Count.
    ''' </summary>
    Default Public ReadOnly Property NomeCostoCalcolo(ByVal index As Integer) As String
        Get
            If Me.Costi Is Nothing OrElse index >= Me.Costi.Count Then Return String.Empty
            Return Me.Costi(index).Descrizione
        End Get
    End Property

    ''' <summary>
    ''' Returns a lazy LINQ filter over Costi, so it reflects the list as it is when it is
    ''' enumerated. Revenues are stored as CostiPeriodici items with a negated amount. So
    ''' RicaviPeriodici selects periodic items with Costo &lt;= 0, and CostiPeriodici selects those
    ''' with Costo &gt; 0. A periodic item with a zero amount therefore counts as a revenue. Other
    ''' types match on Tipo alone, and Nothing is returned when Costi is Nothing.
    ''' </summary>
    Public ReadOnly Property CostiPerTipo(ByVal Tipo As clCosto_Calcolo.E_TIPO_COSTO) As IEnumerable(Of clCosto_Calcolo)
        Get
            If Me.Costi Is Nothing Then Return Nothing
            If Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici Then
                Return Me.Costi.Where(Function(x) x.Tipo = Tipo AndAlso x.Costo > 0)
            ElseIf Tipo = clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici Then
                Return Me.Costi.Where(Function(x) x.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici AndAlso x.Costo <= 0)
            End If
            Return Me.Costi.Where(Function(x) x.Tipo = Tipo)
        End Get

    End Property

    ''' <summary>
    ''' Nothing to set up here: DatiInput, DatiOutput and Costi are created by their own
    ''' declarations.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' No schema is supplied, which is the usual return value for IXmlSerializable implementations.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads a whole evaluation from a file written by Salva: the root element named below wraps
    ''' the content that ReadXml reads. A missing file is ignored and leaves the current state
    ''' unchanged. This method has no On Error Resume Next, so a root name mismatch raises an
    ''' exception, while the Finally still closes both readers.
    ''' </summary>
    Public Sub Carica(ByVal fileName As String)

        If IO.File.Exists(fileName) = False Then Exit Sub
        Dim reader = New IO.StreamReader(fileName)
        Dim xmlReader = New XmlTextReader(reader)

        Try
            xmlReader.ReadStartElement("VAL15459")

            Me.ReadXml(xmlReader)

            xmlReader.ReadEndElement()
        Finally
            xmlReader.Close()
            reader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the sections in the order WriteXml writes them: an optional DatiInput element, an
    ''' optional DatiOutput element, then the Costi content. A section is recognised only when the
    ''' reader stands on an element of that exact name. Under On Error Resume Next a failing read
    ''' inside a section is skipped and reading goes on, so a damaged file can load partially
    ''' without raising.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        On Error Resume Next

        ' Clearing happens before the name test, so a file without a DatiInput element leaves
        ' empty inputs rather than the previous ones.
        Me.DatiInput.Clear()
        If reader.Name = "DatiInput" Then
            reader.ReadStartElement("DatiInput")
            Me.DatiInput.ReadXml(reader)
            reader.ReadEndElement()
        End If

        Me.DatiOutput.Clear()
        If reader.Name = "DatiOutput" Then
            reader.ReadStartElement("DatiOutput")
            Me.DatiOutput.ReadXml(reader)
            reader.ReadEndElement()
        End If

        ' Costi has no wrapping element of its own; it is read straight after DatiOutput in the
        ' format defined by clCosti_Calcolo.
        Me.Costi.Clear()
        Me.Costi.ReadXml(reader)

    End Sub

    ''' <summary>
    ''' Writes the whole evaluation inside the root element that Carica expects. The StreamWriter
    ''' overwrites any existing file, and no XML declaration is written.
    ''' </summary>
    Public Sub Salva(ByVal fileName As String)

        Dim writer = New IO.StreamWriter(fileName)
        Dim xmlWriter = New XmlTextWriter(writer)

        Try
            xmlWriter.WriteStartElement("VAL15459")

            Me.WriteXml(xmlWriter)

            xmlWriter.WriteEndElement()
        Finally
            xmlWriter.Close()
            writer.Close()
        End Try

    End Sub


    ''' <summary>
    ''' The element order here (DatiInput, DatiOutput, then Costi unwrapped) is what ReadXml relies
    ''' on; changing one side means changing the other.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        On Error Resume Next

        writer.WriteStartElement("DatiInput")
        Me.DatiInput.WriteXml(writer)
        writer.WriteEndElement()

        writer.WriteStartElement("DatiOutput")
        Me.DatiOutput.WriteXml(writer)
        writer.WriteEndElement()

        Me.Costi.WriteXml(writer)

    End Sub

    ''' <summary>
    ''' Esegue la copia dell'oggetto
    ''' </summary>
    ''' <returns></returns>
    Public Function Clone() As Object Implements System.ICloneable.Clone

        On Error Resume Next

        ' Builds a fresh instance and adds each calculation item through its own Clone, with
        ' inputs and outputs cloned as well. ValoriNominali is not copied: the copy has none until
        ' Ricalcola rebuilds it through SettaValoriNominali.
        Dim val = New ValutazioneEconomica

        For Each c In Me.Costi
            val.Costi.Add(c.Clone)
        Next
        val.DatiInput = Me.DatiInput.Clone
        val.DatiOutput = Me.DatiOutput.Clone

        Return val

    End Function

    ''' <summary>
    ''' Gives the residual or accrued value of one calculation item, counted only in the final year.
    ''' Any anno other than DatiInput.Periodo gives 0, which lets CalcolaVAN call it for every year
    ''' and still add just one year's figure. Initial costs give a negative credit for the unused
    ''' share of the current life. Disposal and one-off items give a positive pro-rata share. Every
    ''' amount is discounted with Rd(anno), and other types give 0.
    ''' </summary>
    Public Function GetValoreFinale(ByVal c As clCosto_Calcolo, ByVal anno As Integer) As Double

        On Error Resume Next

        'Estrae il valore per l'ultimo anno
        If anno <> Me.DatiInput.Periodo Then Return 0

        With c
            Select Case .Tipo
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali
                    ' When the period ends exactly on a replacement year no life is left over, so
                    ' there is no credit. Otherwise the remaining share is ((Int(anno/L)+1)*L -
                    ' anno)/L, with L = AnnoFine. For L = 10 and anno = 25 this is (30 - 25)/10 =
                    ' 0.5, so the result is -0.5 * Costo * Rd(25).
                    If anno Mod c.AnnoFine = 0 Then Return 0
                    Return -.Costo * ((Int(anno / .AnnoFine) + 1) * .AnnoFine - anno) / .AnnoFine * Me.DatiOutput.Rd(anno)
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
                    ' Pro-rata share of the next disposal accrued so far. For L = 10 and anno =
                    ' 25, 25 Mod 10 = 5, giving 0.5 * Costo * Rd(25). At an exact multiple the
                    ' disposal is already among the nominal values, so 0 is returned.
                    If anno Mod c.AnnoFine = 0 Then Return 0
                    Return .Costo * (anno Mod .AnnoFine) / .AnnoFine * Me.DatiOutput.Rd(anno)
                Case clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum
                    ' Once the one-off year has passed nothing is added. Before that year, anno
                    ' Mod AnnoFine equals anno, so the share is anno/AnnoFine: AnnoFine 8 and anno
                    ' 4 give 0.5 * Costo * Rd(4). When anno equals AnnoFine the Mod is 0, and so
                    ' is the result.
                    If anno > c.AnnoFine Then Return 0
                    Return .Costo * (anno Mod .AnnoFine) / .AnnoFine * Me.DatiOutput.Rd(anno)
                Case Else
                    Return 0
            End Select
        End With

    End Function

    ''' <summary>
    ''' Discounted cost of the replacements of one input item within the period; it fills the
    ''' replacements column of the initial-cost table. Replacements fall at VitaUtile, 2*VitaUtile
    ''' and so on, strictly before Periodo, which matches SettaValoriNominali skipping a purchase in
    ''' the last year. VitaUtile 10 with Periodo 30 gives Quantita*Costo*(Rd(10)+Rd(20)), while
    ''' VitaUtile 15 gives only the year-15 term. TassoCrescita is not applied here.
    ''' </summary>
    Public Function GetCostoSostituzioni(ByVal c As clCosto) As Double

        On Error Resume Next

        If c.VitaUtile <= 0 OrElse c.VitaUtile >= Me.DatiInput.Periodo Then Return 0

        Dim costo As Double = c.Quantita * c.Costo
        If costo = 0 Then Return 0

        Dim totale As Double = 0
        Dim anno As Integer = c.VitaUtile
        ' The guard above ensures VitaUtile is positive, so stepping by it always ends the loop.
        While anno < Me.DatiInput.Periodo
            totale += costo * Me.DatiOutput.Rd(anno)
            anno += c.VitaUtile
        End While

        Return totale

    End Function

#Region "CALCOLO"

    ''' <summary>
    ''' Nominal amount per year and calculation item, indexed (year 0..Periodo, position in Costi),
    ''' after growth is applied. Positive values are costs; negative ones are revenues or
    ''' incentives. SettaValoriNominali rebuilds it, and the discounting, CalcolaVAN and WriteTXT
    ''' read it.
    ''' </summary>
    Public ValoriNominali(,) As Double
    ''' <summary>
    ''' Flat list of calculation items that CreaCostiPerCalcolo produces from the inputs. An item's
    ''' position here is its column in ValoriNominali, ValoriAttualizzati and ValoriFinali. For that
    ''' reason the report code walks the list by index rather than through a filtered copy.
    ''' </summary>
    Public Costi As New clCosti_Calcolo

    ''' <summary>
    ''' Dumps the inputs, the item list, the yearly factors, every matrix and the totals into a
    ''' fixed-name text file in the program's temporary results folder, overwriting the previous
    ''' file. It reads only computed state, so its figures are meaningful only after Calcola.
    ''' Numbers use the current culture's formatting.
    ''' </summary>
    Private Sub WriteTXT()

        On Error Resume Next

        Dim fileName = IO.Path.Combine(Programma.Folder_Temp_Risultati(ClGlobal.folderTemp), "VAN_15459.txt")
        Dim writer = New IO.StreamWriter(fileName, False)

        writer.WriteLine("*** INPUT ***")
        writer.WriteLine(String.Format("Tasso interesse mercato R: {0} %", Me.DatiInput.R))
        writer.WriteLine(String.Format("Tasso di inflazione Ri: {0} %", Me.DatiInput.Ri))
        writer.WriteLine(String.Format("Periodo di calcolo Tau: {0} anni", Me.DatiInput.Periodo))
        writer.WriteLine(String.Format("Periodo Payback Tau_building: {0} anni", Me.DatiInput.Payback))
        writer.WriteLine("")

        Dim s As String
        writer.WriteLine("*** ELENCO COSTI ***")
        writer.WriteLine("Voce: Tipo / Costo / Anno / Fine / Tasso")
        For Each c In Me.Costi
            s = String.Format("{0}: {1} / {2} / {3} / {4} / {5}", c.Descrizione, c.Tipo, c.Costo, c.AnnoInizio, c.AnnoFine, c.TassoCrescita)
            writer.WriteLine(s)
        Next
        writer.WriteLine("")

        ' s1, s2 and s3 start as Nothing; in VB appending to Nothing yields just the appended
        ' text, so the first loop needs no initial value for them.
        Dim s1, s2, s3 As String
        writer.WriteLine("*** CALCOLO ***")
        writer.WriteLine(String.Format("Tasso interesse reale RR: {0} %", Me.DatiOutput.Rr))
        s = ""
        For n = 0 To Me.DatiInput.Periodo
            s &= n & "       "
            s1 &= Me.DatiOutput.Rd(n).ToString("N3") & "   "
            s2 &= Me.DatiOutput.fpv(n).ToString("N3") & "   "
            s3 &= Me.DatiOutput.a(n).ToString("N3") & "   "
        Next
        writer.WriteLine(String.Format("Anno                          {0}", s))
        writer.WriteLine(String.Format("Tasso di sconto  Rd           {0}", s1))
        writer.WriteLine(String.Format("Fattore d'attualizzazione fpv {0}", s2))
        writer.WriteLine(String.Format("Tasso di annualizzazione a    {0}", s3))
        writer.WriteLine("")

        writer.WriteLine("*** VALORI NOMINALI ***")
        For i As Integer = 0 To Me.Costi.Count - 1
            s = Me.Costi(i).Descrizione
            ' Names longer than 25 characters are cut to 24, and every name is padded to 30. A
            ' 30-character name becomes 24 characters plus 6 spaces, while a 25-character one
            ' stays whole.
            If s.Length > 25 Then s = s.Substring(0, 24)
            s = s.PadRight(30)
            For n = 0 To Me.DatiInput.Periodo
                s &= Me.ValoriNominali(n, i).ToString("N2") & "   "
            Next
            writer.WriteLine(s)
        Next
        writer.WriteLine("")

        writer.WriteLine("*** ATTUALIZZAZIONE ***")
        For i As Integer = 0 To Me.Costi.Count - 1
            s = Me.Costi(i).Descrizione
            If s.Length > 25 Then s = s.Substring(0, 24)
            s = s.PadRight(30)
            For n = 0 To Me.DatiInput.Periodo
                s &= Me.DatiOutput.ValoriAttualizzati(n, i).ToString("N2") & "   "
            Next
            writer.WriteLine(s)
        Next
        writer.WriteLine("")

        writer.WriteLine("*** FINALI ***")
        For i As Integer = 0 To Me.Costi.Count - 1
            s = Me.Costi(i).Descrizione
            If s.Length > 25 Then s = s.Substring(0, 24)
            s = s.PadRight(30)
            For n = 0 To Me.DatiInput.Periodo
                s &= Me.DatiOutput.ValoriFinali(n, i).ToString("N2") & "   "
            Next
            writer.WriteLine(s)
        Next
        writer.WriteLine("")

        ' The strings are reset because they still hold the previous section's text.
        s = ""
        s1 = ""
        For n = 0 To Me.DatiInput.Periodo
            s &= Me.DatiOutput.ValoreAttualeAnnuale(n).ToString("N2") & "   "
            s1 &= Me.DatiOutput.EquivalenteAnnuale(n).ToString("N2") & "   "
        Next
        writer.WriteLine(String.Format("VALORE ATTUALE OPERAZIONE     {0}", s))
        writer.WriteLine(String.Format("EQUIVALENTE ANNUALE           {0}", s1))
        writer.WriteLine("")

        writer.WriteLine("*** RISULTATI ***")
        s = ""
        s1 = ""
        s2 = ""
        s3 = ""
        For n = 0 To Me.DatiInput.Periodo
            s &= Me.DatiOutput.CostiAnnuali(n).ToString("N2") & "   "
            s1 &= Me.DatiOutput.Benifici(n).ToString("N2") & "   "
            s2 &= Me.DatiOutput.FlussiCassa(n).ToString("N2") & "   "
            s3 &= Me.DatiOutput.FlussiCumulato(n).ToString("N2") & "   "
        Next
        writer.WriteLine(String.Format("Costi                         {0}", s))
        writer.WriteLine(String.Format("Benefici                      {0}", s1))
        writer.WriteLine(String.Format("Flussi di cassa               {0}", s2))
        writer.WriteLine(String.Format("Flusso di cassa cumulato      {0}", s3))
        writer.WriteLine("")
        writer.WriteLine(String.Format("ValoreFinale                  {0}", Me.DatiOutput.ValoreFinale.ToString("N2")))
        writer.WriteLine(String.Format("IP                            {0}", Me.DatiOutput.IP))
        writer.WriteLine(String.Format("TRatt                         {0}", Me.DatiOutput.TRatt))

        writer.Close()

    End Sub

    ''' <summary>
    ''' Saves only DatiInput as a reusable model under a Modello root. It first writes to the user's
    ''' temp folder, in a file named after the target's base name with an .xml extension: a target
    ''' modello.mdl uses modello.xml there. It then copies that file over the target and deletes it.
    ''' Under On Error Resume Next write failures do not raise. False is returned only when the temp
    ''' file or the copied target cannot be found afterwards.
    ''' </summary>
    Public Function SalvaModello(ByVal fileName As String) As Boolean

        On Error Resume Next

        Dim dest = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, IO.Path.GetFileNameWithoutExtension(fileName) & ".xml")

        Dim writer = New IO.StreamWriter(dest)
        Dim xmlWriter = New XmlTextWriter(writer)

        xmlWriter.WriteStartElement("Modello")

        Me.DatiInput.WriteXml(xmlWriter)

        xmlWriter.WriteEndElement()

        xmlWriter.Close()
        writer.Close()

        If IO.File.Exists(dest) = False Then Return False

        ' The copy overwrites an existing target, and the temp file is deleted only after the copy
        ' is found in place.
        IO.File.Copy(dest, fileName, True)
        If IO.File.Exists(fileName) = False Then Return False
        IO.File.Delete(dest)

        Return True

    End Function

    ''' <summary>
    ''' Reverse of SalvaModello: the model file is copied to the temp folder under the same derived
    ''' name, read into DatiInput under the Modello root, and the copy is deleted. False means the
    ''' source or the temp copy was missing. Parse errors are skipped by On Error Resume Next and
    ''' still end in True. Only inputs change, so outputs match them only after the next Calcola.
    ''' </summary>
    Public Function CaricaModello(ByVal fileName As String) As Boolean

        On Error Resume Next

        If IO.File.Exists(fileName) = False Then Return False

        Dim dest = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, IO.Path.GetFileNameWithoutExtension(fileName) & ".xml")
        IO.File.Copy(fileName, dest, True)

        If IO.File.Exists(dest) = False Then Return False

        Dim reader = New IO.StreamReader(dest)
        Dim xmlReader = New XmlTextReader(reader)

        xmlReader.ReadStartElement("Modello")

        Me.DatiInput.ReadXml(xmlReader)

        xmlReader.ReadEndElement()

        xmlReader.Close()
        reader.Close()
        IO.File.Delete(dest)

        Return True

    End Function


    ''' <summary>
    ''' Fills a report template held in a TX Text Control by matching each application field on its
    ''' first parameter. Scalar fields get their text replaced. For table fields, the field is
    ''' emptied, the input position moves to it, and the table there is filled from row 2 with one
    ''' row per matching item, followed by a bold Totale row. Values come from DatiInput and from
    ''' the last calculation, so this runs after Calcola.
    ''' </summary>
    Public Sub SostituisciCampi_Stampa(ByRef txText As TXTextControl.TextControl)

        On Error Resume Next

        ' Fields starting before the current selection are skipped, so only the part of the
        ' document from the cursor onward is filled.
        Dim iStart As Integer = txText.Selection.Start
        Dim enumerator = txText.ApplicationFields.GetEnumerator()
        While enumerator.MoveNext()
            Dim fld As TXTextControl.ApplicationField = enumerator.Current
            If fld.Start >= iStart Then

                ' Both the parameter and each literal are uppercased, so template parameters match
                ' in any letter case.
                Select Case fld.Parameters(0).ToUpper

                    Case "15459R".ToUpper
                        fld.Text = Me.DatiInput.R.ToString("N3")

                    Case "15459Ri".ToUpper
                        fld.Text = Me.DatiInput.Ri.ToString("N3")

                    Case "15459Anni".ToUpper
                        fld.Text = Me.DatiInput.Periodo

                    Case "15459CostiIniziali".ToUpper
                        fld.Text = ""
                        ' Moving the input position to the emptied field makes the parameterless
                        ' Tables.GetItem return the table that holds the field.
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        ' Row 1 is left for the template header; items start at row 2. The total
                        ' goes on the row after the last item, which is row 2 itself when the list
                        ' is empty.
                        Dim row As Integer = 2
                        Dim totaleCosto As Double
                        Dim totaleSost As Double
                        Dim costi = Me.DatiInput.CostiIniziali
                        If costi IsNot Nothing AndAlso costi.Count > 0 Then
                            ' One row is added per item before any writing, so the count must
                            ' equal the number of loop iterations.
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, costi.Count)
                            For Each clc As clCosto In costi
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, clc.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, clc.Costo.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, clc.Quantita) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, IIf(clc.Detraibile, "Sì", "No")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 5, (clc.Quantita * clc.Costo).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                Dim sostituzioni = GetCostoSostituzioni(clc)
                                ' A dash stands for no replacement inside the period, that is, a
                                ' zero from GetCostoSostituzioni.
                                If sostituzioni = 0 Then
                                    ScriviCella_TabelleVariabili(txText, tbl, row, 6, "-")
                                Else
                                    ScriviCella_TabelleVariabili(txText, tbl, row, 6, sostituzioni.ToString("N2"))
                                End If
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totaleCosto += clc.Quantita * clc.Costo
                                totaleSost += sostituzioni
                                row += 1
                            Next
                        End If
                        ' RIGA DI RIEPILOGO
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Totale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left : txText.Selection.Bold = True
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 5, totaleCosto.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True
                        '
                        If totaleSost = 0 Then
                            ScriviCella_TabelleVariabili(txText, tbl, row, 6, "-")
                        Else
                            ScriviCella_TabelleVariabili(txText, tbl, row, 6, totaleSost.ToString("N2"))
                        End If
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True

                    ' Maintenance per item is Costo*Quantita*CostoManutenzione_Perc/100 plus the
                    ' fixed part, the same formula CreaCostiPerCalcolo uses. Costo 200, Quantita
                    ' 5, 2% and a fixed part of 10 give 1000*0.02 + 10 = 30.
                    Case "15459CostiManutenzione".ToUpper
                        fld.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        Dim row As Integer = 2
                        Dim totale As Double = 0
                        Dim costi = Me.DatiInput.CostiManutenzioneRicavati
                        If costi IsNot Nothing AndAlso costi.Count > 0 Then
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, costi.Count)
                            For Each clc As clCosto In costi
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, clc.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, clc.CostoManutenzione_Perc.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, (clc.Quantita * clc.Costo).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, clc.CostoManutenzione_Fisso.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 5, ((clc.Costo * clc.Quantita * clc.CostoManutenzione_Perc / 100) + clc.CostoManutenzione_Fisso).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totale += (clc.Costo * clc.Quantita * clc.CostoManutenzione_Perc / 100) + clc.CostoManutenzione_Fisso
                                row += 1
                            Next
                        End If
                        ' RIGA DI RIEPILOGO
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Totale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left : txText.Selection.Bold = True
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 5, totale.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True

                    Case "15459CostiPeriodici".ToUpper
                        fld.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        Dim row As Integer = 2
                        Dim totaleValore As Double = 0
                        ' The row count comes from CostiPerTipo, but the loop walks Costi by index
                        ' so that i is the item's column in ValoriAttualizzati. The skip test
                        ' below must select exactly the items CostiPerTipo counted (periodic with
                        ' Costo > 0), or rows and data fall out of step.
                        Dim costi = Me.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici)
                        If costi IsNot Nothing AndAlso costi.Count > 0 Then
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, costi.Count)

                            For i As Integer = 0 To Me.Costi.Count - 1
                                Dim c = Me.Costi(i)
                                If c.Tipo <> clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici OrElse c.Costo <= 0 Then Continue For

                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, c.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, c.Costo.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, c.AnnoFine) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                '
                                Dim n As Integer = IIf(c.AnnoFine < Me.DatiOutput.Periodo, c.AnnoFine, Me.DatiOutput.Periodo)
                                ' n is the item's last year capped at Periodo: AnnoFine 10 with
                                ' Periodo 30 uses fpv(10). Periodic values are Costo times fpv and
                                ' are carried forward after AnnoFine. So without growth, column 5
                                ' is the present value of paying Costo every year from 1 to n.
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, Me.DatiOutput.fpv(n).ToString("N3")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 5, Me.DatiOutput.ValoriAttualizzati(n, i).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totaleValore += Me.DatiOutput.ValoriAttualizzati(n, i)
                                row += 1
                            Next
                        End If
                        ' RIGA DI RIEPILOGO
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Totale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left : txText.Selection.Bold = True
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 5, totaleValore.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True

                    Case "15459RicaviPeriodici".ToUpper
                        fld.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        Dim row As Integer = 2
                        Dim totaleValore As Double = 0
                        Dim costi = Me.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici)
                        If costi IsNot Nothing AndAlso costi.Count > 0 Then
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, costi.Count)

                            For i As Integer = 0 To Me.Costi.Count - 1
                                Dim c = Me.Costi(i)
                                ' Same layout as the periodic cost table, but for revenues:
                                ' periodic items with Costo <= 0, matching
                                ' CostiPerTipo(RicaviPeriodici). The amounts shown are therefore
                                ' zero or negative.
                                If c.Tipo <> clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici OrElse c.Costo > 0 Then Continue For

                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, c.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, c.Costo.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, c.AnnoFine) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                '
                                Dim n As Integer = IIf(c.AnnoFine < Me.DatiOutput.Periodo, c.AnnoFine, Me.DatiOutput.Periodo)
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, Me.DatiOutput.fpv(n).ToString("N3")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 5, Me.DatiOutput.ValoriAttualizzati(n, i).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totaleValore += Me.DatiOutput.ValoriAttualizzati(n, i)
                                row += 1
                            Next
                        End If
                        ' RIGA DI RIEPILOGO
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Totale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left : txText.Selection.Bold = True
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 5, totaleValore.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True

                    Case "15459CostiUnaTantum".ToUpper
                        fld.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        Dim row As Integer = 2
                        Dim totaleValore As Double = 0
                        Dim costi = Me.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum)
                        If costi IsNot Nothing AndAlso costi.Count > 0 Then
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, costi.Count)

                            For i As Integer = 0 To Me.Costi.Count - 1
                                Dim c = Me.Costi(i)
                                If c.Tipo <> clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum Then Continue For

                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, c.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, c.Costo.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, c.AnnoInizio) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                '
                                Dim n As Integer = IIf(c.AnnoFine < Me.DatiOutput.Periodo, c.AnnoFine, Me.DatiOutput.Periodo)
                                ' One-off items show their year, the discount factor at that year
                                ' capped at Periodo, and ValoriFinali there. For a year after 0,
                                ' ValoriFinali equals the payment discounted in its own year.
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, Me.DatiOutput.Rd(n).ToString("N3")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 5, Me.DatiOutput.ValoriFinali(n, i).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totaleValore += Me.DatiOutput.ValoriFinali(n, i)
                                row += 1
                            Next
                        End If
                        ' RIGA DI RIEPILOGO
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Totale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left : txText.Selection.Bold = True
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 5, totaleValore.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True

                    Case "15459CostiSmaltimentoNominali".ToUpper
                        fld.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        Dim row As Integer = 2
                        Dim totale As Double = 0
                        Dim costi = Me.DatiInput.CostiSmaltimentoRicavati
                        Dim costiFissi = Me.DatiInput.CostiSmaltimento
                        ' Both lists must exist for either to be printed. Derived disposals come
                        ' first, then the fixed ones, whose percentage and base columns get the
                        ' literal text 0.00.
                        If costi IsNot Nothing AndAlso costiFissi IsNot Nothing AndAlso costi.Count + costiFissi.Count > 0 Then
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, costi.Count + costiFissi.Count)
                            For Each clc As clCosto In costi
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, clc.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, clc.CostoSmaltimento_Perc.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, (clc.Quantita * clc.Costo).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, clc.CostoSmaltimento_Fisso.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 5, ((clc.Costo * clc.Quantita * clc.CostoSmaltimento_Perc / 100) + clc.CostoSmaltimento_Fisso).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totale += (clc.Costo * clc.Quantita * clc.CostoSmaltimento_Perc / 100) + clc.CostoSmaltimento_Fisso
                                row += 1
                            Next
                            For Each clc As clCosto In costiFissi
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, clc.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, "0.00") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, "0.00") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, (clc.Quantita * clc.Costo).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 5, (clc.Quantita * clc.Costo).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totale += (clc.Quantita * clc.Costo)
                                row += 1
                            Next
                        End If
                        ' RIGA DI RIEPILOGO
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Totale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left : txText.Selection.Bold = True
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 5, totale.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True

                    Case "15459CostiSmaltimentoAttualizzati".ToUpper
                        fld.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        Dim row As Integer = 2
                        Dim totale As Double = 0
                        Dim costi = Me.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento)
                        If costi IsNot Nothing AndAlso costi.Count > 0 Then
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, costi.Count)

                            For i As Integer = 0 To Me.Costi.Count - 1
                                Dim c = Me.Costi(i)
                                If c.Tipo <> clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento Then Continue For

                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, c.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, c.AnnoFine) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, Me.DatiOutput.Periodo) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, c.Costo.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                Dim n As Integer = IIf(c.AnnoFine < Me.DatiOutput.Periodo, c.AnnoFine, Me.DatiOutput.Periodo)
                                ' When the period spans two or more lives, the disposal is paid
                                ' several times at different factors, so VAR replaces a single
                                ' factor. The division is floating-point: AnnoFine 10 with Periodo
                                ' 30 gives 3 and VAR, while AnnoFine 20 gives 1.5 and shows
                                ' Rd(20).
                                If Me.DatiOutput.Periodo / c.AnnoFine >= 2 Then
                                    ScriviCella_TabelleVariabili(txText, tbl, row, 5, "VAR") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    ScriviCella_TabelleVariabili(txText, tbl, row, 5, Me.DatiOutput.Rd(n).ToString("N3")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                End If
                                ' Column 6 is the final-year value from CalcolaValoriFinali: every
                                ' disposal already paid, plus the accrued share of the next one.
                                ScriviCella_TabelleVariabili(txText, tbl, row, 6, Me.DatiOutput.ValoriFinali(Me.DatiOutput.Periodo, i).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totale += Me.DatiOutput.ValoriFinali(Me.DatiOutput.Periodo, i)
                                row += 1
                            Next
                        End If
                        ' RIGA DI RIEPILOGO
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Totale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left : txText.Selection.Bold = True
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 6, totale.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True

                    Case "15459Valorifinali".ToUpper
                        fld.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        Dim row As Integer = 2
                        Dim totale As Double
                        Dim costi = Me.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali)
                        If costi IsNot Nothing AndAlso costi.Count > 0 Then
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, costi.Count)

                            For i As Integer = 0 To Me.Costi.Count - 1
                                Dim c = Me.Costi(i)
                                If c.Tipo <> clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali Then Continue For

                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, c.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, c.AnnoFine) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, c.Costo.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                Dim p = (Me.DatiInput.Periodo Mod c.AnnoFine) / c.AnnoFine
                                ' p is the share of the current life already used at the end of
                                ' the period. GetValoreFinale credits the remaining share, 1 - p,
                                ' when p is not 0. AnnoFine 40 with Periodo 30 gives p = 30/40 =
                                ' 0.75 and a credit of -0.25*Costo*Rd(30).
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, p.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                '
                                Dim vf = Me.GetValoreFinale(Me.Costi(i), Me.DatiInput.Periodo)
                                ' Dividing by Rd(Periodo) undoes the discounting, so column 5
                                ' shows the undiscounted residual and column 6 the discounted one.
                                ScriviCella_TabelleVariabili(txText, tbl, row, 5, (vf / Me.DatiOutput.Rd(Me.DatiInput.Periodo)).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 6, vf.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totale += vf
                                row += 1
                            Next
                        End If
                        ' RIGA DI RIEPILOGO
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Totale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left : txText.Selection.Bold = True
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 6, totale.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True

                    Case "15459Complessivo".ToUpper
                        fld.Text = ""
                        ' Starts from the global cost and removes the discounted totals of the
                        ' deductions, meaning incentives with a negative amount. Those totals are
                        ' negative, so subtracting adds their size back: a deduction worth -500
                        ' raises the figure by 500.
                        Dim valore As Double = Me.DatiOutput.CostoGlobale.ToString("N2")
                        For i = 0 To Me.Costi.Count - 1
                            If Me.Costi(i).Tipo = clCosto_Calcolo.E_TIPO_COSTO.Incentivi AndAlso Me.Costi(i).Costo < 0 Then
                                valore -= Me.DatiOutput.ValoriAttualizzati(Me.DatiOutput.Periodo, i)
                            End If
                        Next
                        fld.Text = valore.ToString("N2")

                    Case "15459Detrazionifiscali".ToUpper
                        fld.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        Dim row As Integer = 2
                        Dim totale As Double = 0
                        ' Deductions are incentives with a negative amount; the skip test in the
                        ' loop repeats this filter so that the rows match the count. Values are
                        ' read at Periodo, where incentives hold their carried-forward total.
                        Dim costi = Me.CostiPerTipo(clCosto_Calcolo.E_TIPO_COSTO.Incentivi).Where(Function(x) x.Costo < 0)
                        If costi IsNot Nothing AndAlso costi.Count > 0 Then
                            tbl.Rows.Add(TXTextControl.TableAddPosition.After, costi.Count)

                            For i As Integer = 0 To Me.Costi.Count - 1
                                Dim c = Me.Costi(i)
                                If c.Tipo <> clCosto_Calcolo.E_TIPO_COSTO.Incentivi OrElse c.Costo >= 0 Then Continue For

                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 1, c.Descrizione) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 2, c.Costo.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 3, c.AnnoFine) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 4, Me.DatiOutput.fpv(Me.DatiOutput.Periodo).ToString("N3")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                '
                                ScriviCella_TabelleVariabili(txText, tbl, row, 5, Me.DatiOutput.ValoriAttualizzati(Me.DatiOutput.Periodo, i).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Aggiorna variabili accumulatrici
                                totale += Me.DatiOutput.ValoriAttualizzati(Me.DatiOutput.Periodo, i)
                                row += 1
                            Next
                        End If
                        ' RIGA DI RIEPILOGO
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Totale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left : txText.Selection.Bold = True
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 5, totale.ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right : txText.Selection.Bold = True


                    Case "15459Attuale".ToUpper
                        fld.Text = Me.DatiOutput.CostoGlobale.ToString("N2")

                    Case "15459Equivalenteannuale".ToUpper
                        fld.Text = ""
                        ' A single fixed row shows the period, the factor a(Periodo) and the
                        ' equivalent annual value. No rows are added, and each array cell is
                        ' written only if its array exists.
                        txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                        Dim tbl As TXTextControl.Table = txText.Tables.GetItem
                        Dim row As Integer = 2
                        ScriviCella_TabelleVariabili(txText, tbl, row, 1, "Equivalente annuale") : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        '
                        ScriviCella_TabelleVariabili(txText, tbl, row, 2, Me.DatiInput.Periodo) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                        '
                        If Me.DatiOutput.a IsNot Nothing Then
                            ScriviCella_TabelleVariabili(txText, tbl, row, 3, Me.DatiOutput.a(Me.DatiOutput.Periodo).ToString("N3")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        End If
                        '
                        If Me.DatiOutput.EquivalenteAnnuale IsNot Nothing Then
                            ScriviCella_TabelleVariabili(txText, tbl, row, 4, Me.DatiOutput.EquivalenteAnnuale(Me.DatiOutput.Periodo).ToString("N2")) : txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        End If

                End Select
            End If
        End While
    End Sub

    ''' <summary>
    ''' Full calculation from the inputs. The outputs are cleared and set to the period, factors are
    ''' computed, and Costi is rebuilt. Then the nominal, discounted and final matrices are built in
    ''' that order, because each reads the previous one, and CalcolaVAN sums them. The optional
    ''' progress bar and label are only updated, so the steps run the same without them.
    ''' </summary>
    Public Sub Calcola(Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional ByVal lblInfo As Label = Nothing)

        On Error Resume Next

        If progress IsNot Nothing Then progress.Maximum = 12

        ' CalcolaVAN adds into DatiOutput arrays with +=, so Clear and SettaPeriodo must come
        ' before any stage that fills them.
        Me.DatiOutput.Clear()
        Me.DatiOutput.SettaPeriodo(Me.DatiInput.Periodo)

        If lblInfo IsNot Nothing Then
            lblInfo.Text = My.Resources.Preparazione_fattori_di_calcol
            lblInfo.Refresh()
        End If

        Me.PreparazioneFattori()
        If progress IsNot Nothing Then
            progress.Value += 1
            progress.Refresh()
        End If


        If lblInfo IsNot Nothing Then
            lblInfo.Text = My.Resources.Analisi_dei_costi_e_dei_ricavi
            lblInfo.Refresh()
        End If

        ' Costi is rebuilt from scratch here, so every item position, and with it every matrix
        ' column, comes from this call.
        CreaCostiPerCalcolo()

        If progress IsNot Nothing Then
            progress.Value += 1
            progress.Refresh()
        End If


        If lblInfo IsNot Nothing Then
            lblInfo.Text = My.Resources.Attualizzazione_dei_valori
            lblInfo.Refresh()
        End If

        SettaValoriNominali()
        CalcolaValoriAttualizzati()
        CalcolaValoriFinali()

        If progress IsNot Nothing Then
            progress.Value += 1
            progress.Refresh()
        End If


        If lblInfo IsNot Nothing Then
            lblInfo.Text = My.Resources.Calcolo_del_Costo_globale
            lblInfo.Refresh()
        End If

        Me.CalcolaVAN()

        If progress IsNot Nothing Then
            progress.Value += 1
            progress.Refresh()
        End If


        If lblInfo IsNot Nothing Then
            lblInfo.Text = My.Resources.Valutazione_del_tempo_di_ritor
            lblInfo.Refresh()
        End If

        ' The longer search runs only when payback was not reached within the period, yet the
        ' profitability index is above 1.
        If Me.DatiOutput.TempoRitornoRaggiunto = False AndAlso Me.DatiOutput.IP > 1 Then
            Me.RicercaTempoRitorno()
        End If

        If progress IsNot Nothing Then
            progress.Value += 1
            progress.Refresh()
        End If


    End Sub


    ''' <summary>
    ''' Repeats the calculation for another period without rebuilding Costi from the inputs.
    ''' DatiInput.Periodo is overwritten and the factors are recomputed. When EstendiVitaUtile is
    ''' set, periodic items are stretched to the new end. RicercaTempoRitorno calls it only on a
    ''' clone.
    ''' </summary>
    Public Sub Ricalcola(ByVal nuovoPeriodo As Integer, Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)

        On Error Resume Next

        Dim anni = Me.DatiInput.Periodo
        ' Periodo is changed before the outputs are reset, because SettaPeriodo and every later
        ' stage read the new value.
        Me.DatiInput.Periodo = nuovoPeriodo
        Me.DatiOutput.Clear()
        Me.DatiOutput.SettaPeriodo(Me.DatiInput.Periodo)

        Me.PreparazioneFattori()
        Me.EstendiCostiPeriodici()

        If progress IsNot Nothing Then
            progress.Value += 1
            progress.Refresh()
        End If


        SettaValoriNominali()
        CalcolaValoriAttualizzati()
        CalcolaValoriFinali()

        If progress IsNot Nothing Then
            progress.Value += 1
            progress.Refresh()
        End If

        Me.CalcolaVAN()

        If progress IsNot Nothing Then
            progress.Value += 1
            progress.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Computes the real rate and the per-year factors, with rates in percent. Rr = (R - Ri)/(1 +
    ''' Ri/100), so R = 5 and Ri = 2 give 3/1.02 ≈ 2.941. Rd(n) = (1 + Rr/100)^-n is the discount
    ''' factor. fpv(n) is the present value of 1 paid yearly for n years, and a(n) is its inverse.
    ''' With that Rr, Rd(1) ≈ 0.9714, fpv(2) ≈ 1.915 and a(2) ≈ 0.522.
    ''' </summary>
    Private Sub PreparazioneFattori()

        On Error Resume Next

        With DatiInput
            DatiOutput.Rr = (.R - .Ri) / (1 + .Ri / 100)
            For i = 0 To .Periodo
                ' Year 0 is set to 1 for all three. By the formula fpv(0) would be 0, which would
                ' make a(0) a division by zero.
                If i = 0 Then
                    DatiOutput.Rd(i) = 1
                    DatiOutput.fpv(i) = 1
                    DatiOutput.a(i) = 1
                Else
                    DatiOutput.Rd(i) = (1 / (1 + DatiOutput.Rr / 100)) ^ i
                    ' A zero real rate would make the formula divide by zero, so fpv(n) falls back
                    ' to n undiscounted payments and a(n) becomes 1/n.
                    DatiOutput.fpv(i) = If(DatiOutput.Rr = 0, CDbl(i), (1 - (1 + DatiOutput.Rr / 100) ^ (-i)) / (DatiOutput.Rr / 100))
                    DatiOutput.a(i) = 1 / DatiOutput.fpv(i)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Esegue la scomposizione dei costi in quelli che verranno utilizzati ai fini del calcolo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreaCostiPerCalcolo()

        On Error Resume Next

        ' Items are appended in a fixed sequence: per initial cost its purchase, maintenance and
        ' disposal, then periodic costs, revenues, one-offs, fixed disposals and incentives. Each
        ' item's position becomes its column in every matrix.
        Me.Costi.Clear()

        '################################
        'COSTI 
        For Each c In Me.DatiInput.CostiIniziali

            '############
            'Costi iniziali
            Dim c1 As clCosto_Calcolo = New clCosto_Calcolo
            c1.Descrizione = c.Descrizione
            c1.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali
            ' The purchase is the full Costo*Quantita. AnnoFine holds the service life, which
            ' SettaValoriNominali uses as the replacement interval.
            c1.Costo = c.Costo * c.Quantita
            c1.AnnoInizio = 0
            c1.AnnoFine = c.VitaUtile
            c1.TassoCrescita = c.TassoCrescita

            Me.Costi.Add(c1)


            '############
            'Costi di manutenzione
            If c.HaManutenzione Then
                Dim c2 As clCosto_Calcolo = New clCosto_Calcolo
                c2.Descrizione = "Manutenzione " & c.Descrizione
                c2.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici
                ' Maintenance per year is a percentage of the purchase plus a fixed part: Costo
                ' 200, Quantita 5, 2% and a fixed part of 10 give 30. It runs from year 1 to the
                ' end of the period or to the end of the first life, depending on
                ' EstendiVitaUtile, and grows at its own rate.
                c2.Costo = c.Costo * c.Quantita * c.CostoManutenzione_Perc / 100 + c.CostoManutenzione_Fisso
                c2.AnnoInizio = 1
                c2.AnnoFine = IIf(Me.DatiInput.EstendiVitaUtile, Me.DatiInput.Periodo, c.VitaUtile)
                c2.TassoCrescita = c.CostoManutenzione_Incremento

                Me.Costi.Add(c2)
            End If

            '############
            'Costi di smaltimento
            If c.HaSmaltimento Then
                Dim c3 As clCosto_Calcolo = New clCosto_Calcolo
                c3.Descrizione = "Smaltimento " & c.Descrizione
                c3.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
                c3.Costo = c.Costo * c.Quantita * c.CostoSmaltimento_Perc / 100 + c.CostoSmaltimento_Fisso
                ' Disposal is placed at the end of the life. SettaValoriNominali charges it at
                ' every multiple of AnnoFine, so it recurs with each replacement.
                c3.AnnoInizio = c.VitaUtile
                c3.AnnoFine = c.VitaUtile
                c3.TassoCrescita = c.CostoSmaltimento_Incremento

                Me.Costi.Add(c3)
            End If

        Next

        For Each c In Me.DatiInput.CostiPeriodici

            '############
            'Costi periodici
            Dim c1 As clCosto_Calcolo = New clCosto_Calcolo
            c1.Descrizione = c.Descrizione
            c1.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici
            c1.Costo = c.Costo * c.Quantita
            c1.AnnoInizio = 1
            c1.AnnoFine = IIf(Me.DatiInput.EstendiVitaUtile, Me.DatiInput.Periodo, c.VitaUtile)
            c1.TassoCrescita = c.TassoCrescita

            Me.Costi.Add(c1)

        Next

        For Each c In Me.DatiInput.RicaviPeriodici

            '############
            'Ricavi periodici
            Dim c1 As clCosto_Calcolo = New clCosto_Calcolo
            c1.Descrizione = c.Descrizione
            c1.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici
            ' Revenues are stored as periodic costs with the sign flipped, so a revenue of 500
            ' becomes -500. CostiPerTipo and the report tables tell them apart only by that sign,
            ' and CalcolaVAN counts negative nominal values as benefits.
            c1.Costo = -c.Costo * c.Quantita
            c1.AnnoInizio = 1
            c1.AnnoFine = IIf(Me.DatiInput.EstendiVitaUtile, Me.DatiInput.Periodo, c.VitaUtile)
            c1.TassoCrescita = c.TassoCrescita

            Me.Costi.Add(c1)

        Next

        For Each c In Me.DatiInput.CostiUnaTantum

            '############
            'Costi una tantum
            Dim c2 = New clCosto_Calcolo
            c2.Descrizione = c.Descrizione
            c2.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum
            c2.Costo = c.Costo * c.Quantita
            ' AnnoInizio and AnnoFine both hold the chosen year. SettaValoriNominali charges once
            ' at AnnoInizio, while CalcolaValoriFinali and GetValoreFinale use AnnoFine for the
            ' accrual.
            c2.AnnoInizio = c.Anno
            c2.AnnoFine = c.Anno
            c2.TassoCrescita = c.TassoCrescita

            Me.Costi.Add(c2)

        Next

        For Each c In Me.DatiInput.CostiSmaltimento

            '############
            'Costi di smaltimento
            Dim c3 = New clCosto_Calcolo
            c3.Descrizione = c.Descrizione
            c3.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
            c3.Costo = c.Costo * c.Quantita
            ' Fixed disposals use their year as an interval. A year of 10 in a 30-year period is
            ' charged at 10, 20 and 30, while a year of 0 is never charged.
            c3.AnnoInizio = c.Anno
            c3.AnnoFine = c.Anno
            c3.TassoCrescita = c.TassoCrescita

            Me.Costi.Add(c3)

        Next

        '################################
        'INCENTIVI
        For Each c In Me.DatiInput.IncentiviPrestiti

            '############
            'Incentivi
            Dim c4 As clCosto_Calcolo = New clCosto_Calcolo
            c4.Descrizione = c.Descrizione
            c4.Tipo = clCosto_Calcolo.E_TIPO_COSTO.Incentivi
            ' An incentive total is spread evenly over VitaUtile years as negative amounts: 10000
            ' over 10 years from year 1 gives -1000 in each of years 1 to 10. A zero duration
            ' gives a zero amount instead of dividing by zero.
            If c.VitaUtile = 0 Then
                c4.Costo = 0
            Else
                c4.Costo = -c.Costo / c.VitaUtile
            End If
            c4.AnnoInizio = c.Anno
            c4.AnnoFine = c.Anno + c.VitaUtile - 1
            c4.TassoCrescita = c.TassoCrescita

            Me.Costi.Add(c4)

        Next

    End Sub

    ''' <summary>
    ''' Used by Ricalcola, which keeps the existing items. When EstendiVitaUtile is set, the end
    ''' year of each periodic item, including maintenance and revenues, moves to the new period, as
    ''' CreaCostiPerCalcolo sets it. Without the flag nothing changes.
    ''' </summary>
    Private Sub EstendiCostiPeriodici()

        On Error Resume Next

        If Me.DatiInput.EstendiVitaUtile = False Then Exit Sub

        For Each clc In Me.Costi
            If clc.Tipo = clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici OrElse clc.Tipo = clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici Then clc.AnnoFine = Me.DatiInput.Periodo
        Next

    End Sub

    ''' <summary>
    ''' Builds the nominal matrix, one value per year and item, from each item's type and years. The
    ''' ReDim sizes it for Periodo+1 years and Costi.Count items and drops the earlier contents.
    ''' Every cell is then written, with zero where no payment falls.
    ''' </summary>
    Private Sub SettaValoriNominali()

        On Error Resume Next

        ReDim ValoriNominali(Me.DatiInput.Periodo, Me.Costi.Count - 1)

        Dim valore As Double = 0

        For i As Integer = 0 To Me.Costi.Count - 1
            With Me.Costi(i)
                For n As Integer = 0 To Me.DatiInput.Periodo
                    valore = 0
                    Select Case .Tipo
                        Case clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali
                            ' A purchase is charged at year 0 and at each multiple of the life,
                            ' except in the last year of the period. A life of 10 in a 30-year
                            ' period charges years 0, 10 and 20, and a life of 0 charges only year
                            ' 0.
                            If (n = 0 OrElse (.AnnoFine <> 0 AndAlso n Mod .AnnoFine = 0)) AndAlso n <> Me.DatiInput.Periodo Then
                                valore = .Costo
                            End If

                        Case clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici, clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici, clCosto_Calcolo.E_TIPO_COSTO.Incentivi
                            ' Charged every year from AnnoInizio to AnnoFine inclusive.
                            If n >= .AnnoInizio AndAlso n <= .AnnoFine Then
                                valore = .Costo
                            End If

                        Case clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum
                            If n = .AnnoInizio Then
                                valore = .Costo
                            End If

                        Case clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
                            ' Disposals fall at each positive multiple of AnnoFine, the last year
                            ' included: AnnoFine 10 in a 30-year period charges 10, 20 and 30. An
                            ' AnnoFine of 0 never charges.
                            If n > 0 AndAlso .AnnoFine <> 0 AndAlso (n Mod .AnnoFine = 0) Then
                                valore = .Costo
                            End If

                    End Select
                    ' Growth counts from year 0 whatever the item's first year: Costo 1000 at 2%
                    ' becomes about 1219 in year 10. Zero values skip the power.
                    If valore <> 0 AndAlso .TassoCrescita <> 0 Then
                        valore *= (1 + .TassoCrescita / 100) ^ n
                    End If
                    Me.ValoriNominali(n, i) = valore
                Next
            End With
        Next

    End Sub

    ''' <summary>
    ''' Discounts the nominal matrix. Single payments (purchases, one-offs and disposals) are
    ''' multiplied by Rd(n). Periodic items and incentives are multiplied by fpv(n) instead, so for
    ''' a constant amount the cell holds the present value of all payments from year 1 to n. For
    ''' example, 100 a year with Rr ≈ 2.941 gives about 191.5 at n = 2.
    ''' </summary>
    Private Sub CalcolaValoriAttualizzati()

        On Error Resume Next

        ReDim Me.DatiOutput.ValoriAttualizzati(Me.DatiInput.Periodo, Me.Costi.Count - 1)

        Dim valore As Double = 0

        For i As Integer = 0 To Me.Costi.Count - 1
            With Me.Costi(i)
                For n As Integer = 0 To Me.DatiInput.Periodo
                    valore = 0
                    Select Case .Tipo
                        Case clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali, clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum, clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
                            valore = Me.ValoriNominali(n, i) * Me.DatiOutput.Rd(n)

                        Case clCosto_Calcolo.E_TIPO_COSTO.CostiPeriodici, clCosto_Calcolo.E_TIPO_COSTO.RicaviPeriodici, clCosto_Calcolo.E_TIPO_COSTO.Incentivi
                            valore = Me.ValoriNominali(n, i) * Me.DatiOutput.fpv(n)
                            ' After AnnoFine the nominal value is 0, so the previous year's
                            ' cumulative figure is carried forward. The last year therefore holds
                            ' the item's total, which CalcolaVAN reaches through ValoriFinali.
                            If n > .AnnoFine Then
                                valore = Me.DatiOutput.ValoriAttualizzati(n - 1, i)
                            End If

                    End Select
                    Me.DatiOutput.ValoriAttualizzati(n, i) = valore
                Next
            End With
        Next

    End Sub

    ''' <summary>
    ''' Turns the discounted values into each item's value at the end of year n; CalcolaVAN sums
    ''' these into ValoreAttualeAnnuale. accumulatore keeps a running sum per item and is reset for
    ''' each item. Periodic items and incentives take the discounted value unchanged.
    ''' </summary>
    Private Sub CalcolaValoriFinali()

        On Error Resume Next

        ReDim Me.DatiOutput.ValoriFinali(Me.DatiInput.Periodo, Me.Costi.Count - 1)

        Dim valore As Double = 0
        Dim accumulatore As Double = 0

        For i As Integer = 0 To Me.Costi.Count - 1
            accumulatore = 0
            With Me.Costi(i)
                For n As Integer = 0 To Me.DatiInput.Periodo
                    valore = 0
                    Select Case .Tipo
                        Case clCosto_Calcolo.E_TIPO_COSTO.CostiIniziali
                            accumulatore += Me.DatiOutput.ValoriAttualizzati(n, i)
                            valore = accumulatore
                            ' Purchases: the running sum of discounted purchases minus a credit
                            ' for the unused life, ((Int(n/L)+1)*L - n)/L of Costo discounted at
                            ' n. With a life of 10, n = 25 subtracts 0.5*Costo*Rd(25). At n = 20 a
                            ' whole Costo*Rd(20) is subtracted, and at n = 0 the result is 0. No
                            ' credit is taken when L is 0, or when n is a multiple of L that is
                            ' also the last year.
                            If .AnnoFine <> 0 AndAlso (n Mod .AnnoFine <> 0 OrElse n <> Me.DatiInput.Periodo) Then
                                valore -= (.Costo * ((Int(n / .AnnoFine) + 1) * .AnnoFine - n) / .AnnoFine * Me.DatiOutput.Rd(n))
                            End If

                        Case clCosto_Calcolo.E_TIPO_COSTO.CostiSmaltimento
                            ' Disposals: from year 1, the sum of disposals already paid, plus
                            ' either this year's payment or, between payments, the accrued share
                            ' Costo*(n Mod L)/L discounted at n. With L = 10, n = 25 adds
                            ' 0.5*Costo*Rd(25).
                            If n > 0 Then
                                valore = accumulatore
                                If n Mod .AnnoFine = 0 Then
                                    valore += Me.DatiOutput.ValoriAttualizzati(n, i)
                                    accumulatore += Me.DatiOutput.ValoriAttualizzati(n, i)
                                Else
                                    valore += (.Costo * (n Mod .AnnoFine) / .AnnoFine * Me.DatiOutput.Rd(n))
                                End If
                            End If

                        Case clCosto_Calcolo.E_TIPO_COSTO.CostiUnaTantum
                            ' One-offs: before their year, the accrued share n/AnnoFine of Costo
                            ' discounted at n; in their year, the discounted payment; afterwards,
                            ' the previous final value carried forward. Year 0 stays 0.
                            If n > 0 Then
                                If n > .AnnoFine Then
                                    valore = Me.DatiOutput.ValoriFinali(n - 1, i)
                                Else
                                    If n = .AnnoFine Then
                                        valore = Me.DatiOutput.ValoriAttualizzati(n, i)
                                    Else
                                        valore = .Costo * (n Mod .AnnoFine) / .AnnoFine * Me.DatiOutput.Rd(n)
                                    End If
                                End If
                            End If

                        Case Else
                            valore = Me.DatiOutput.ValoriAttualizzati(n, i)

                    End Select
                    Me.DatiOutput.ValoriFinali(n, i) = valore
                Next
            End With
        Next

    End Sub

    ''' <summary>
    ''' Sums the matrices into yearly results. Each year, ValoreAttualeAnnuale adds all final
    ''' values. Positive nominal amounts discounted with Rd go to CostiAnnuali, and negative ones,
    ''' with the sign reversed, to Benifici. FlussiCassa is their difference and FlussiCumulato its
    ''' running total. TRatt is the first year with a positive cumulative flow, or Periodo if there
    ''' is none.
    ''' </summary>
    Private Sub CalcolaVAN()

        On Error Resume Next

        With Me.DatiOutput
            'Calcolo flusso dei costi e dei benefici. Valore attuale annuale. Valore finale
            For n As Integer = 0 To .Periodo
                For i As Integer = 0 To Me.Costi.Count - 1
                    .ValoreAttualeAnnuale(n) += .ValoriFinali(n, i)
                    ' A zero nominal value takes the Benifici branch but adds nothing.
                    If Me.ValoriNominali(n, i) > 0 Then
                        .CostiAnnuali(n) += Me.ValoriNominali(n, i) * .Rd(n)
                    Else
                        .Benifici(n) -= Me.ValoriNominali(n, i) * .Rd(n)
                    End If
                    ' GetValoreFinale returns 0 for every year but the last, so only the
                    ' end-of-period residuals and accruals reach ValoreFinale.
                    .ValoreFinale += Me.GetValoreFinale(Me.Costi(i), n)
                Next
                ' a(n) spreads the year-n value over n equal payments; in year 0, a(0) = 1 leaves
                ' it unchanged.
                .EquivalenteAnnuale(n) = .ValoreAttualeAnnuale(n) * .a(n)
                .FlussiCassa(n) = .Benifici(n) - .CostiAnnuali(n)
                If n = 0 Then
                    .FlussiCumulato(n) = .FlussiCassa(n)
                Else
                    .FlussiCumulato(n) = .FlussiCassa(n) + .FlussiCumulato(n - 1)
                End If
                If .TRatt = 0 AndAlso .FlussiCumulato(n) > 0 Then .TRatt = n
            Next

            'Indice di profittabilità
            If .TotaleCosti > 0 Then
                ' IP is computed only when TotaleCosti is positive, which also avoids dividing by
                ' zero. The end-of-period value is subtracted from the benefits before the
                ' division.
                .IP = (.TotaleBenefici - .ValoreFinale) / .TotaleCosti
            End If

            'Tempo di recupero basato sui costi
            If .TRatt = 0 Then .TRatt = .Periodo

            'Calcolo del costo globale annualizzato per il payback
            For Each c In Me.Costi
                ' Each item's amount is annualised over the shorter of its end year and the
                ' payback period: AnnoFine 10 with Payback 15 uses a(10), while AnnoFine 20 uses
                ' a(15).
                If c.AnnoFine >= Me.DatiInput.Payback Then
                    .CostoGlobaleAnnualizzato += c.Costo * .a(Me.DatiInput.Payback)
                Else
                    .CostoGlobaleAnnualizzato += c.Costo * .a(c.AnnoFine)
                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' Ricerca il tempo di ritorno esatto proiettandolo nel futuro solo se questo non è stato raggiunto nei primi anni
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RicercaTempoRitorno(Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)

        On Error Resume Next

        ' The recalculations run on a copy made by Clone. The only value written back to this
        ' object is TRFuturo.
        Dim vEconomica As ValutazioneEconomica = Me.Clone

        ' Esegue il ricalcolo della van con un intervallo di 50 anni
        If progress IsNot Nothing Then
            ' Calcola calls this without a progress bar, so these increments, and those inside
            ' Ricalcola, are skipped on that path.
            progress.Value += 1
            progress.Refresh()
        End If


        Dim anni = 50
        ' A period that already reaches 50 years is not extended, and TRFuturo stays as it was.
        If Me.DatiInput.Periodo >= anni Then Exit Sub
        ' First pass: the copy's existing items are recalculated over 50 years.
        vEconomica.Ricalcola(anni, progress)

        ' Se il tempo di ritorno è stato raggiunto, esegue una ulteriore ricerca partendo dal TRFuturo
        If vEconomica.DatiOutput.TempoRitornoRaggiunto Then

            ' TRFuturo keeps this 50-year estimate even if the second pass below does not reach
            ' payback.
            Me.DatiOutput.TRFuturo = vEconomica.DatiOutput.TempoRitornoEsatto

            ' Effettua una ricerca normale
            anni = Int(Me.DatiOutput.TRFuturo)

            ' Second pass at the integer part of the estimate, so an estimate of 37.4 recalculates
            ' over 37 years.
            vEconomica.Ricalcola(anni, progress)

            ' Se stavolta è stato raggiunto l'azzeramento del valore finale, ne estrapola l'anno di ritorno effettivo
            If vEconomica.DatiOutput.TempoRitornoRaggiunto Then Me.DatiOutput.TRFuturo = vEconomica.DatiOutput.TempoRitornoEsatto

        End If

    End Sub

#End Region

End Class

End Namespace
