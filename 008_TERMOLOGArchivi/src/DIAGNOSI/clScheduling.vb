' Holds one schedule period: a date range, linked identifiers, a colour and a list of hourly
' profiles for heating, cooling, internal gains, ventilation, moisture and inlet air temperature.
' The constructor creates the profiles in that order, and Crea and the print routine then address
' them by position. Calcola groups the seven weekdays into categories of identical hourly
' profiles, which the default indexed property reads back. ReadXml and WriteXml store the object
' as a "schs" element, writing dates as dd/MM/yyyy text that ParseData reads back, and Clone makes
' a deep copy through binary serialization. Stampa fills a Word template and saves it to the temp
' folder, handing each profile table to that profile's own print routine.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml
Imports clipper_library.clipper
Imports DevComponents.DotNetBar
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json
Imports System.Linq

Namespace DIAGNOSI


<Serializable()> Public Class clScheduling
    Implements ICloneable
    Implements IXmlSerializable

    ''' <summary>
    ''' Text printed into the CodiceSchedule template field by SostituisciCampi_Stampa; it is not
    ''' written or read by the XML routines.
    ''' </summary>
    Public Property Codice As String
    Public Property GUID As String
    ''' <summary>
    ''' Starts equal to GUID, both in the constructor and in ReadXml when the stored element has no
    ''' "gm" attribute.
    ''' </summary>
    Public Property GUIDMadre As String
    Public Property Name As String
    Public Property GUIDZONA As String
    Public Property GUIDLOCALE As String
    Public Property GUIDDIAGNOSI As String
    Public Property Note As String
    Public Property Dal As DateTime
    Public Property Al As DateTime
    ''' <summary>
    ''' Position matters: index 0 heating, 1 cooling, 2 internal gains, 3 ventilation, 4 moisture, 5
    ''' inlet air temperature, as built by the constructor and assumed by Crea and
    ''' SostituisciCampi_Stampa. ReadXml sets it to Nothing when the stored count is zero.
    ''' </summary>
    Public Property ListaCalcolo As List(Of clSchedulingCalcolo)
    Public Property IdSerramento As Integer
    Public Property Colore As Color
    Public Property Vista As Boolean
    Public Property Usato As Boolean

    ''' <summary>
    ''' Both dates start as today, and the six profiles are added in the fixed order that the rest
    ''' of the class indexes by position. Every profile uses the weekly cadence and the destination
    ''' passed in.
    ''' </summary>
    Public Sub New(_destinazione As clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW)
        'inizializza la lista e aggiungi il riscaldamento invernale
        GUID = System.Guid.NewGuid.ToString
        GUIDMadre = GUID
        Dal = DateTime.Now.Date
        Al = DateTime.Now.Date
        ListaCalcolo = New List(Of clSchedulingCalcolo)
        Dim nuovo As clSchedulingCalcolo

        'Aggiungi il riscaldamento invernale
        nuovo = New clSchedulingCalcolo(clSchedulingCalcolo.E_TIPO_CALCOLO.ThetaH, clSchedulingCalcolo.E_CADENZA.Settimana, _destinazione)
        With nuovo
            .Name = "Riscaldamento"
        End With
        ListaCalcolo.Add(nuovo)

        'Aggiungi il raffrescamento estivo
        nuovo = New clSchedulingCalcolo(clSchedulingCalcolo.E_TIPO_CALCOLO.ThetaC, clSchedulingCalcolo.E_CADENZA.Settimana, _destinazione)
        With nuovo
            .Name = "Raffrescamento"
        End With
        ListaCalcolo.Add(nuovo)

        'aggiungi carichi interni
        nuovo = New clSchedulingCalcolo(clSchedulingCalcolo.E_TIPO_CALCOLO.InternalGain, clSchedulingCalcolo.E_CADENZA.Settimana, _destinazione)
        With nuovo
            .Name = "Carichi interni"
        End With
        ListaCalcolo.Add(nuovo)

        'aggiungi ventilazione
        nuovo = New clSchedulingCalcolo(clSchedulingCalcolo.E_TIPO_CALCOLO.Ventilation, clSchedulingCalcolo.E_CADENZA.Settimana, _destinazione)
        With nuovo
            .Name = "Ventilazione"
        End With
        ListaCalcolo.Add(nuovo)

        'Aggiungi Umidità ventilazione
        nuovo = New clSchedulingCalcolo(clSchedulingCalcolo.E_TIPO_CALCOLO.Moisture, clSchedulingCalcolo.E_CADENZA.Settimana, _destinazione)
        With nuovo
            .Name = "Umidità"
        End With
        ListaCalcolo.Add(nuovo)

        nuovo = New clSchedulingCalcolo(clSchedulingCalcolo.E_TIPO_CALCOLO.TemperaturaImmissioneAria, clSchedulingCalcolo.E_CADENZA.Settimana, _destinazione)
        With nuovo
            .Name = "Temperatura immissione aria"
        End With
        ListaCalcolo.Add(nuovo)
        ' New schedules start as unused, whereas ReadXml sets True when the stored element has no
        ' "u" entry.
        Usato = False

        'Setta Colore
        Colore = Color.FromArgb(100, Color.RoyalBlue.R, Color.RoyalBlue.G, Color.RoyalBlue.B)

    End Sub

    ''' <summary>
    ''' Maps a DayOfWeek to its slot in pCat, the seven-element array filled by Calcola: Sunday
    ''' (value 0) becomes 7, so Monday lands in index 0 and Sunday in index 6. The stored value is a
    ''' category number, not a real weekday, even though it is typed as DayOfWeek.
    ''' </summary>
    Default Public Property Categoria(giorno As DayOfWeek) As DayOfWeek
        Get
            Dim id As Integer

            id = (giorno)
            'FORMATO AMERICANO
            If id = 0 Then id = 7
            Return pCat(id - 1)
        End Get

        Set(value As DayOfWeek)
            Dim id As Integer

            id = (giorno)
            'FORMATO AMERICANO
            If id = 0 Then id = 7
            pCat(id - 1) = value
        End Set
    End Property
    'è usato sotto forma di array
    'pCat(0 to 6) in cui è l'indice
    Private pCat(6) As Integer


    ''' <summary>
    ''' Each day that still has category 0 gets the next category number, and every other day whose
    ''' values in every profile, hour by hour, stay within 0.0001 of it gets the same number. Simile
    ''' actually flags a difference. For example, if Monday to Friday match and Saturday and Sunday
    ''' differ, day 1 gets 1, days 2 to 5 are then skipped, day 6 gets 2 and day 7 gets 3. A later
    ''' pass can overwrite a category already given to an earlier day.
    ''' </summary>
    Public Sub Calcola()
        'questp consente di determinare per ogni giorno della settimana se due serie di profili orari siano simili
        'ogni cateoria è rappresentata da un numero crescente
        'questo sub fissa lo schedule di ogni giorno
        'In questa versione tiene conto anche della temperatura impianto
        On Error Resume Next
        Dim threshold As Double = 0.0001
        Dim Categoria As Integer = 1
        Dim Simile As Boolean
        Dim v1, v2, vT As Double

        'per prima cosa porta a zero tutte le categorie di ogni elemento dello schedule
        For giorno As Integer = 0 To 6
            ' Reset first so that the "already categorised" test below starts from a clean state
            ' on every call.
            pCat(giorno) = 0
        Next
        For giorno As Integer = 1 To 7
            If pCat(giorno - 1) <> 0 Then Continue For
            'se siamo qui significa che questo giorno non appartiene ad alcuna cateoria
            'assegna a questo la corrente appartenenza
            pCat(giorno - 1) = Categoria

            'valuta ora se qualche giorno inferiore a questo influenza questo
            'in realtà devi guardare se questo influenza il precedente perchè questo viene dopo
            For prec As Integer = 1 To 7
                If giorno = prec Then Continue For
                'questo è il corrente e quello per cui verificare, ora devi vedere se uno dei cicli di calcolo influenza quello confrontato
                Simile = False
                ' A single hour differing in any profile is enough to end both loops and keep the
                ' two days apart.
                For calcolo As Integer = 0 To ListaCalcolo.Count - 1
                    'per tutte e 24 le ore
                    For ora As Integer = 1 To 24
                        v1 = ListaCalcolo(calcolo).Value(giorno, ora)
                        v2 = ListaCalcolo(calcolo).Value(prec, ora)
                        vT = Math.Abs(v1 - v2)
                        'verifica ora se questo valore è al di fuori dei margini
                        If vT > threshold Then
                            Simile = True
                            Exit For

                        End If
                    Next
                    'se almeno 1 valore è al di là della soglia routine esci
                    If Simile Then Exit For
                Next

                'se giorni sono simili appartengono alla stessa cateoria
                If Simile = False Then
                    pCat(prec - 1) = Categoria

                End If
            Next
            'ora va alla prossima cateoria
            Categoria += 1
        Next

    End Sub

    ''' <summary>
    ''' Passes the release call to each profile; with On Error Resume Next, a failing profile does
    ''' not stop the rest.
    ''' </summary>
    Public Sub Libero()
        'libera tutti glo oggetti
        On Error Resume Next
        For Each calcolo In ListaCalcolo
            calcolo.Libero()
        Next
    End Sub

    ''' <summary>
    ''' Builds the base profiles from maximum/minimum or set-point/set-back pairs, relying on the
    ''' constructor's list order. If the list is shorter than six, the calls past its end fail and
    ''' are skipped.
    ''' </summary>
    Public Sub Crea(TH_setPoint As Double, TH_setBack As Double, TC_setPoint As Double, TC_setBack As Double, _
                    IG_max As Double, IG_min As Double, _
                    V_max As Double, V_min As Double, _
                    Hum_max As Double, Hum_min As Double, _
                    Timm_max As Double, Timm_min As Double)
        On Error Resume Next
        'crea i profili base
        ListaCalcolo(0).CreaH(TH_setPoint, TH_setBack, Nothing)
        ListaCalcolo(1).CreaC(TC_setPoint, TC_setBack, Nothing)
        ListaCalcolo(2).CreaInternalGain(IG_max, IG_min, Nothing)
        ListaCalcolo(3).CreaVentilation(V_max, V_min, Nothing)
        ListaCalcolo(4).CreaMoisture(Hum_max, Hum_min, Nothing)
        ListaCalcolo(5).CreaInletAirTemp(Timm_max, Timm_min, Nothing)

    End Sub
    ''' <summary>
    ''' Fills only the heating and cooling profiles; the other entries keep their current values.
    ''' </summary>
    Public Sub Crea(TH_setPoint As Double, TH_setBack As Double, TC_setPoint As Double, TC_setBack As Double)
        On Error Resume Next
        'crea i profili base
        ListaCalcolo(0).CreaH(TH_setPoint, TH_setBack, Nothing)
        ListaCalcolo(1).CreaC(TC_setPoint, TC_setBack, Nothing)

    End Sub

    ''' <summary>
    ''' Returns the first profile whose Tipo matches, or Nothing when none does; the list must not
    ''' be Nothing.
    ''' </summary>
    Public Function GetSchedule(tipo As clSchedulingCalcolo.E_TIPO_CALCOLO) As clSchedulingCalcolo
        'restituisce lo schedule in base alla sua natura
        For i As Integer = 0 To ListaCalcolo.Count - 1
            If ListaCalcolo(i).Tipo = tipo Then Return ListaCalcolo(i)
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Deep copy made by writing the whole object graph to memory and reading it back, so every
    ''' referenced type must be serializable. If deserialization fails, the error is skipped and
    ''' Nothing is returned.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim dat As New MemoryStream
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        formatter.Serialize(dat, Me)
        dat.Seek(0, SeekOrigin.Begin)
        Dim objT As clScheduling = DirectCast(formatter.Deserialize(dat), clScheduling)
        dat.Close()
        Return objT
    End Function
    ''' <summary>
    ''' Example: Name "Inverno" with Dal on 15 October and Al on 15 April gives
    ''' "Inverno:15/10→15/04". An empty or Nothing Name returns only the period.
    ''' </summary>
    Public Overrides Function ToString() As String
        'restituisce la reppresentazione in stringa
        Dim testo As String = "{0}{1}{2}"
        Dim periodo As String = String.Format(testo, Me.Dal.ToString("dd/MM"), "→"c, Me.Al.ToString("dd/MM"))
        If Me.Name = "" Then
            Return periodo
        Else
            Return String.Format("{0}:{1}", Me.Name, periodo)
        End If

    End Function
    'implementazione del serializzatore
    Private Sub SistemaData(ByRef data As Date)
        ' Clamps the year to 2010: an earlier date becomes the first day of 2010 and a later date
        ' becomes the last day of 2010.
        On Error Resume Next
        If data.Year < 2010 Then
            data = New Date(2010, 1, 1)
        End If
        If data.Year > 2010 Then
            data = New Date(2010, 12, 31)
        End If
    End Sub
    ''' <summary>
    ''' Reads the dd/MM/yyyy text written by WriteXml, falling back to a looser split. Example:
    ''' "5/3/2010" fails the exact two-digit pattern, so the split gives day 5, month 3, year 2010.
    ''' Text that is missing or has no slash gives the 2010 default.
    ''' </summary>
    Private Function ParseData(data As String) As Date
        On Error Resume Next

        ' 1. setta una data di default
        Dim defaultData = New Date(2010, 1, 1)

        ' 1.5 controlla se 'data' è nothng o vuota
        If String.IsNullOrEmpty(data) OrElse (Not data.Contains("/")) Then
            Return defaultData
        End If

        ' 2. carica la data nella step 1 e controlla se è OK
        Dim ritornare As Date
        ' TryParseExact reads dd/MM/yyyy in any culture. The split below reads the parts as day/month/year.
        If Date.TryParseExact(data, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, ritornare) Then
            ' 2.1 se è OK, ritorna quella
            Return ritornare
        End If

        ' 3. dalla data è uno formato strano, divide quella
        Dim parts() As String = data.Split(New Char() {"/"c})

        ' 4. prende ciascheduno parteì
        Dim day As Integer = 1
        Dim month As Integer = 1
        Dim year As Integer = 2010
        If parts.Length > 0 AndAlso IsNumeric(parts(0)) Then
            day = CInt(parts(0))
        End If
        If parts.Length > 1 AndAlso IsNumeric(parts(1)) Then
            month = CInt(parts(1))
        End If
        If parts.Length > 2 Then
            ' Keeps only the first four characters of the third part, so a year followed by a
            ' time, such as "2010 00:00:00", still reads as 2010.
            If parts(2).Length > 4 Then
                parts(2) = parts(2).Substring(0, 4)
            End If
            If IsNumeric(parts(2)) Then
                year = CInt(parts(2))
            End If
        End If

        ' 5. convert parti per una data
        ritornare = New Date(year, month, day)
        Return ritornare
    End Function
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        'non usato
        Return Nothing
    End Function
    ''' <summary>
    ''' Acts only when the reader is on the "schs" start element. It reads the attributes, then the
    ''' child elements in the same order WriteXml writes them: the profiles, the colour, then the
    ''' used flag. Attributes that are absent leave the current property values unchanged.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        If reader.Name = "schs" Then
            'legge il name e i due parametri dal e al
            Name = reader.GetAttribute("n")
            ' MoveToAttribute leaves the reader on an attribute, which is why the code further
            ' down moves back to the element before reading any children.
            If reader.MoveToAttribute("g") Then
                GUID = reader.GetAttribute("g")
                GUIDMadre = GUID
            End If
            If reader.MoveToAttribute("gm") Then
                Me.GUIDMadre = reader.GetAttribute("gm")
            End If


            If reader.MoveToAttribute("t") Then Note = reader.GetAttribute("t")
            If reader.MoveToAttribute("g1") Then Me.GUIDZONA = reader.GetAttribute("g1")
            If reader.MoveToAttribute("g2") Then Me.GUIDDIAGNOSI = reader.GetAttribute("g2")
            If reader.MoveToAttribute("g3") Then Me.GUIDLOCALE = reader.GetAttribute("g3")

            If reader.MoveToAttribute("i") Then IdSerramento = reader.GetAttribute("i")


            Dim datas As String = reader.GetAttribute("dal")
            Me.Dal = ParseData(datas)
            ' A stored start of 1 December 2009 is replaced by the first day of 2010; no other
            ' date is changed.
            If Dal.Year = 2009 AndAlso Dal.Month = 12 AndAlso Dal.Day = 1 Then
                Dal = New DateTime(2010, 1, 1)
            End If

            datas = reader.GetAttribute("al")
            Me.Al = ParseData(datas)

            ' The stored profile count decides how many child profile elements are read, and zero
            ' leaves the list as Nothing.
            Dim cont As Integer = reader.GetAttribute("np")

            If cont > 0 Then
                ListaCalcolo = New List(Of clSchedulingCalcolo)
            Else
                ListaCalcolo = Nothing
            End If

            If (reader.NodeType = XmlNodeType.Attribute) Then
                reader.MoveToElement()
            End If

            If (reader.NodeType = XmlNodeType.Element) Then
                reader.ReadStartElement("schs")
            End If

            'legge la lista dei calcoli
            For i As Integer = 1 To cont
                Dim calc As New clSchedulingCalcolo
                calc.ReadXml(reader)
                ListaCalcolo.Add(calc)
            Next
            ' Data with only five profiles gains a sixth inlet air temperature profile, so the
            ' positions still match the constructor. It holds 999 for every one of the 7 × 24
            ' hours.
            If cont = 5 Then
                Dim temp As New clSchedulingCalcolo
                temp.Tipo = clSchedulingCalcolo.E_TIPO_CALCOLO.TemperaturaImmissioneAria
                Dim vtemp As New clInletAirTemp
                vtemp.TInl = 999
                For gg As Short = 1 To 7
                    For ora As Short = 1 To 24
                        temp.AddPresenza(gg, ora, vtemp.TInl, vtemp, False)
                    Next
                Next
                ListaCalcolo.Add(temp)
            End If

            Dim r As Integer, g As Integer, b As Integer, a As Integer
            ' Two colour layouts are accepted: four separate child elements read as red, green,
            ' blue, alpha, or a single "c" element holding "R,G,B,A" as WriteXml writes it.
            If reader.Name = "cr" Then
                r = reader.ReadElementString
                g = reader.ReadElementString
                b = reader.ReadElementString
                a = reader.ReadElementString
                Colore = Color.FromArgb(a, r, g, b)
            ElseIf reader.Name = "c" Then
                Dim colori() As String = reader.ReadElementString.Split(",")
                r = colori(0)
                g = colori(1)
                b = colori(2)
                a = colori(3)
                Colore = Color.FromArgb(a, r, g, b)
            End If

            If reader.Name = "u" Then
                Usato = reader.ReadElementString
            Else
                Usato = True
            End If

            ' The closing tag is consumed only if the reader has stopped on it, so the caller's
            ' reader is left after this element.
            If reader.Name = "schs" Then
                If reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Writes its own "schs" wrapper element. The "np" count must be written before the profile
    ''' children, because attributes cannot follow child content. The order of the children
    ''' (profiles, "c", "u") is the order ReadXml expects.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("schs")
        'scrive tutte le proprietà
        writer.WriteAttributeString("n", Name)


        ' In Visual Basic, a Nothing string compares equal to "", so identifiers that are empty or
        ' Nothing are left out, and ReadXml then keeps its defaults.
        If GUID <> "" Then writer.WriteAttributeString("g", GUID)
        If GUIDMadre <> "" Then writer.WriteAttributeString("gm", GUIDMadre)
        If Note <> "" Then writer.WriteAttributeString("t", Note)

        If GUIDZONA <> "" Then writer.WriteAttributeString("g1", GUIDZONA)
        If GUIDDIAGNOSI <> "" Then writer.WriteAttributeString("g2", GUIDDIAGNOSI)
        If GUIDLOCALE <> "" Then writer.WriteAttributeString("g3", GUIDLOCALE)

        If IdSerramento > 0 Then writer.WriteAttributeString("i", IdSerramento.ToString)

        ' Zero-padded day, month and year produce exactly the dd/MM/yyyy form that ParseData
        ' accepts on its first, exact attempt.
        Dim datas As String = String.Format("{0}/{1}/{2}", Dal.Day.ToString("00"), Dal.Month.ToString("00"), Dal.Year.ToString("0000"))
        Dim datae As String = String.Format("{0}/{1}/{2}", Al.Day.ToString("00"), Al.Month.ToString("00"), Al.Year.ToString("0000"))
        writer.WriteAttributeString("dal", datas)
        writer.WriteAttributeString("al", datae)
        If ListaCalcolo IsNot Nothing Then
            writer.WriteAttributeString("np", ListaCalcolo.Count.ToString)
            For g As Integer = 0 To ListaCalcolo.Count - 1
                ListaCalcolo(g).WriteXml(writer)
            Next
        Else
            writer.WriteAttributeString("np", "0")
        End If

        Dim Par As String = String.Format("{0},{1},{2},{3}", Colore.R.ToString, Colore.G.ToString, Colore.B.ToString, Colore.A.ToString)
        writer.WriteElementString("c", Par)
        writer.WriteElementString("u", Me.Usato.ToString)
        writer.WriteEndElement()
    End Sub


    ''' <summary>
    ''' Loads the template into a text control and hands each CodiceSchedule field to the field
    ''' replacement routine. It saves the result under a temp file named by the GUID, deleting any
    ''' earlier copy first, and returns that path.
    ''' </summary>
    Public Function Stampa() As String
        On Error Resume Next

        Dim mTemplate As String = IO.Path.Combine(Termolog.Strumenti.Programma.Folder_Templates, "Diagnosi_Cap10_schedule_singolo.doc")
        Dim filetemp As String = String.Format("schedule_{0}.doc", GUID)
        filetemp = IO.Path.Combine(ClGlobal.folderTemp, filetemp)
        If IO.File.Exists(filetemp) Then IO.File.Delete(filetemp)

        Using txt As New TXTextControl.TextControl
            txt.CreateControl()
            Dim Setting As New TXTextControl.LoadSettings
            Setting.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)

            txt.Selection.Load(mTemplate, TXTextControl.StreamType.MSWord, Setting)


            For Each campo As TXTextControl.ApplicationField In txt.ApplicationFields

                Select Case campo.Parameters(0).ToUpper
                    Case "CodiceSchedule".ToUpper

                        ' The selection start serves as the offset, so the replacement routine
                        ' handles only fields at or after this field.
                        txt.Selection.Start = campo.Start
                        SostituisciCampi_Stampa(txt)

                End Select
            Next

            Termolog.Strumenti.GestoreTxtControl.SalvaFile(txt, filetemp)

        End Using
        Return filetemp
    End Function


    ''' <summary>
    ''' Handles each field at or after the current selection start. The code field receives Codice.
    ''' Each profile field is cleared, the input position is moved to it, and the table obtained
    ''' from that position is filled by the matching profile, picked by list position: 0 heating, 1
    ''' cooling, 3 ventilation, 2 internal gains.
    ''' </summary>
    Public Sub SostituisciCampi_Stampa(ByRef txText As TXTextControl.TextControl)
        On Error Resume Next
        'sostituisce i valori dei campi nel testo

        Dim offset As Integer
        offset = txText.Selection.Start
        For Each campo As TXTextControl.ApplicationField In txText.ApplicationFields

            If campo.Start >= offset Then


                Select Case campo.Parameters(0).ToUpper

                    Case "CodiceSchedule".ToUpper
                        campo.Text = Me.Codice
                    Case "SetpointH".ToUpper
                        ' The placeholder text is removed first, so that only the profile's table
                        ' content stays at this position.
                        campo.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(campo.Start)
                        Dim tabella = txText.Tables.GetItem
                        Me.ListaCalcolo(0).SostituisciCampi_Stampa(txText, tabella)

                    Case "SetpointC".ToUpper
                        campo.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(campo.Start)
                        Dim tabella = txText.Tables.GetItem
                        Me.ListaCalcolo(1).SostituisciCampi_Stampa(txText, tabella)

                    Case "VentilazioneSchedule".ToUpper
                        campo.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(campo.Start)
                        Dim tabella = txText.Tables.GetItem
                        Me.ListaCalcolo(3).SostituisciCampi_Stampa(txText, tabella)

                    Case "CarichiInterniSchedule".ToUpper
                        campo.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(campo.Start)
                        Dim tabella = txText.Tables.GetItem
                        Me.ListaCalcolo(2).SostituisciCampi_Stampa(txText, tabella)


                End Select

            End If
        Next
    End Sub


End Class
End Namespace
