' Produces a Word-format document for one section code. It loads a template named after the code
' from the activity's folder, fills every application field, and saves the result in the temp
' folder. Fields ending in "fine" are cleared. Five flow fields are read from the practice's
' CompilazioneSezione74. Other fields are filled only when their encoded code matches this
' section: their JSON value is turned into text through an Excel description table, or, for
' "deroga", the printed derogation documents are inserted at that point. Helpers let subclasses
' splice in other sections. clStampa74 and clStampa75 fix the activity.
Imports System.IO.Path
Imports TXTextControl
Imports Jayrock.Json
Imports Jayrock.Json.Conversion
Imports TERMOLOG
Imports TERMOLOG.Strumenti

Public Class clStampaSezione

    Protected p_folderTemp As String
    Protected p_nomeTemplate As String
    Protected p_nomeFileFinale As String
    Protected p_attivita As String
    Protected p_codice As String
    ''' <summary>
    ''' Found by code in the constructor. If no section matches, it stays Nothing, and
    ''' StampaCampoDefault then fails inside its Try and only logs.
    ''' </summary>
    Protected Sezione As TERMOLOG.Archivi.Antincendio.Sezione

    Public ReadOnly Property nomeFileFinale As String
        Get
            Return p_nomeFileFinale
        End Get
    End Property

    ''' <summary>
    ''' For example, codice "7.4.1" gives template "7_4_1.doc" in Folder_Antincendio(attivita) and
    ''' output "7_4_1.doc" in the temp folder.
    ''' </summary>
    Public Sub New(ByVal attivita As String, ByVal codice As String)
        On Error Resume Next

        p_attivita = attivita
        p_codice = codice

        Sezione = clPratica.Archivio.Sezioni.Find_Codice(codice)
        Dim nomeFile As String = p_codice.Replace(".", "_") & ".doc"
        p_folderTemp = Archivi.ClGlobal.folderTemp
        p_nomeTemplate = Combine(Strumenti.Programma.Folder_Antincendio(attivita), nomeFile)
        p_nomeFileFinale = Combine(p_folderTemp, nomeFile)
    End Sub

    Public Sub Stampa()
        On Error Resume Next

        Using tx As New TXTextControl.TextControl
            ' Create the TextControl control (necessary for the object to be used)
            tx.CreateControl()

            ' Load the document into the TextControl
            Archivi.StampaGenerica.CaricaFile(tx, p_nomeTemplate, False)

            ' Each field goes through the overridable overload, so a subclass can handle extra
            ' field names before or instead of the base cases.
            For Each txField As ApplicationField In tx.ApplicationFields
                Stampa(txField, tx)
            Next

            Archivi.StampaGenerica.SalvaDOC(tx, p_nomeFileFinale)
        End Using
    End Sub

    ''' <summary>
    ''' Dispatches on the lower-cased first parameter. Names ending in "fine" are blanked. The five
    ''' flow names are formatted with N2, and "0.00" is kept when a nullable value is empty. Any
    ''' other field is filled only if it belongs to this section.
    ''' </summary>
    Protected Overridable Sub Stampa(ByVal campo As ApplicationField, ByVal txText As TXTextControl.TextControl)
        On Error Resume Next

        If campo.Parameters(0).ToLower().EndsWith("fine") Then
            campo.Text = ""
            Exit Sub
        End If

        Select Case campo.Parameters(0).ToLower()
            Case "PortataImpiantoClimatizzazione".ToLower()
                campo.Text = "0.00"
                ' The practice's compilation must be a CompilazioneSezione74. If the cast fails,
                ' Resume Next leaves the text at "0.00".
                With CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74)
                    If .PortataImpianto.HasValue Then campo.Text = .PortataImpianto.Value.ToString("N2")
                End With
            Case "PortataImpiantoAria".ToLower()
                campo.Text = "0.00"
                With CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74)
                    If .PortataGeneratori.HasValue Then campo.Text = .PortataGeneratori.Value.ToString("N2")
                End With
            Case "PortataImpiantoForni".ToLower()
                campo.Text = "0.00"
                With CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74)
                    If .PortataForni.HasValue Then campo.Text = .PortataForni.Value.ToString("N2")
                End With
            Case "PortataImpiantoCucine".ToLower()
                campo.Text = "0.00"
                With CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74)
                    If .PortataCucine.HasValue Then campo.Text = .PortataCucine.Value.ToString("N2")
                End With
            Case "PortataImpianto".ToLower()
                campo.Text = "0.00"
                With CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74)
                    campo.Text = .Qtot.ToString("N2")
                End With
            Case Else
                ' Fields encoded for another section code are left untouched, so a nested section
                ' printed into the same control can fill them.
                If Not CampoDelMioDoc(campo) Then Exit Sub
                Select Case GetVariabileCampo(campo).ToLower
                    Case "deroga"
                        campo.Text = ""
                        ' Moving the selection to the cleared field's start makes the derogation
                        ' documents load at the field's position.
                        txText.Selection.Start = campo.Start
                        AggiungiDeroghe(txText)
                        Exit Sub
                    Case Else
                        StampaCampoDefault(campo)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Drops the last underscore-separated part and joins the rest with dots. For example,
    ''' "7_4_2_deroga" gives "7.4.2". A parameter with no underscore gives an empty code.
    ''' </summary>
    Protected Function GetCodiceCampo(ByVal campo As ApplicationField) As String
        Try
            Dim s = campo.Parameters(0)
            Dim l = s.Split("_"c).ToList
            l.RemoveAt(l.Count - 1)
            Return String.Join(".", l)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return String.Empty
        End Try
    End Function

    Protected Default ReadOnly Property CampoDelMioDoc(ByVal campo As ApplicationField) As Boolean
        Get
            Return GetCodiceCampo(campo) = p_codice
        End Get
    End Property

    Protected Function GetVariabileCampo(ByVal campo As ApplicationField) As String
        Try
            Dim s As String = campo.Parameters(0)
            ' For example, "7_4_2_deroga" gives "deroga". Without an underscore, LastIndexOf
            ' returns -1, so the whole string is returned.
            Return s.Substring(s.LastIndexOf("_") + 1)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Parses Sezione.Compilazione as a JSON object and looks up the lower-cased variable. A
    ''' missing key becomes "NULL". TRUE, FALSE and NULL (compared after upper-casing) are turned
    ''' into a description row from the table. Any other value, such as a number or free text, is
    ''' printed as it is.
    ''' </summary>
    Protected Sub StampaCampoDefault(ByVal campo As ApplicationField)
        Try
            campo.Text = ""
            If Sezione.CompilazioneSezione Is Nothing Then Exit Sub
            Dim variabile As String = GetVariabileCampo(campo).ToLower()
            Dim condizione As String = "NULL"
            Dim json = CType(JsonConvert.Import(Sezione.Compilazione), JsonObject)
            If json.Contains(variabile) Then
                condizione = json(variabile).ToString()
            End If

            If condizione.ToUpper = "TRUE" OrElse condizione.ToUpper = "FALSE" OrElse condizione = "NULL" Then
                campo.Text = RigaCampo(variabile, condizione.ToUpper)
            Else
                campo.Text = condizione
            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the enum's description as the VALORE to look up. When no table row matches, the
    ''' description itself is printed.
    ''' </summary>
    Protected Sub StampaCampoEnum(ByVal campo As ApplicationField, ByVal enumValue As [Enum])
        Try
            campo.Text = ""
            Dim variabile As String = GetVariabileCampo(campo).ToLower()
            Dim condizione As String = LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori.GetEnumDescription(enumValue)
            campo.Text = RigaCampo(variabile, condizione)
            If String.IsNullOrEmpty(campo.Text) Then campo.Text = LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori.GetEnumDescription(enumValue)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prints another section of the same activity with the base class, so subclass overrides do
    ''' not apply to it. The result is loaded into txText and its temp file deleted.
    ''' </summary>
    Protected Sub AggiungiFileSezione(ByVal txText As TXTextControl.TextControl, ByVal codice As String)
        Try
            Dim cls74 As New clStampaSezione(p_attivita, codice)
            cls74.Stampa()
            AggiungiFile(txText, cls74.nomeFileFinale)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Protected Sub AggiungiFile(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String)
        Try
            If Not IO.File.Exists(nomeFile) Then Exit Sub

            Archivi.StampaGenerica.CaricaFile(txText, nomeFile, False) 'stampo la sezione senza footer
            IO.File.Delete(nomeFile)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prints every derogation found for the article code (this section's code by default). It
    ''' collects only the output files that actually exist.
    ''' </summary>
    Protected Sub AggiungiDeroghe(ByVal txText As TXTextControl.TextControl, Optional ByVal codice As String = "")
        Try
            If String.IsNullOrEmpty(codice) Then codice = p_codice

            Dim nomiFile As New List(Of String)
            Dim clsDeroga As clStampaDeroga

            For Each deroga As TERMOLOG.Archivi.Antincendio.Deroga In clPratica.Archivio.Deroghe.Find_Articolo(codice)
                clsDeroga = New clStampaDeroga(deroga)
                clsDeroga.Stampa()

                If IO.File.Exists(clsDeroga.nomeFileFinale) Then nomiFile.Add(clsDeroga.nomeFileFinale)
            Next

            ' Two or more files are combined in a scratch control without page breaks and loaded
            ' as one block at the current selection. One or no file goes straight into txText. All
            ' collected temp files are deleted afterwards.
            If nomiFile.Count > 1 Then
                Using txTextTemp As New TXTextControl.TextControl
                    txTextTemp.CreateControl()
                    Archivi.StampaGenerica.CaricaListaDocsNelTxtSenzaInterruzionePagina(txTextTemp, nomiFile)
                    Dim b(0) As Byte
                    txTextTemp.Save(b, TXTextControl.BinaryStreamType.InternalUnicodeFormat)
                    txText.Selection.Load(b, TXTextControl.BinaryStreamType.InternalUnicodeFormat)
                End Using
            Else
                Archivi.StampaGenerica.CaricaListaDocsNelTxtSenzaInterruzionePagina(txText, nomiFile)
            End If
            For Each s In nomiFile
                IO.File.Delete(s)
            Next

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For example, activity 74 gives "CPI_art74_stampa.xlsx" in the Folder_Antincendio folder.
    ''' </summary>
    Private Shared ReadOnly Property FileExcel As String
        Get
            Return Combine(Strumenti.Programma.Folder_Antincendio(), "CPI_art" & clPratica.Archivio.Pratica.Attivita & "_stampa.xlsx")
        End Get
    End Property

    Private Shared TableVariabili As DataTable
    Protected Shared ReadOnly Property TabellaVariabili As DataTable
        Get
            ' The cache is shared across instances and keyed by activity, which is stored in
            ' TableName. The "Stampa" sheet is read again only when the practice's activity
            ' changes.
            If TableVariabili Is Nothing OrElse (CInt(TableVariabili.TableName) <> clPratica.Archivio.Pratica.Attivita) Then
                TableVariabili = RensaTra.Excel.CSVReader.Excel_toTable(FileExcel, "Stampa", True)
                TableVariabili.TableName = clPratica.Archivio.Pratica.Attivita
            End If
            Return TableVariabili
        End Get
    End Property

    ''' <summary>
    ''' CODICE, VARIABILE and VALORE are matched exactly. The first matching row's DESCRIZIONE is
    ''' the text printed for a field.
    ''' </summary>
    Private Shared Filtro As String = "CODICE='{0}' and VARIABILE='{1}' and VALORE='{2}'"
    Private Shared ReadOnly Property RigaCampo(ByVal sezione As String, ByVal variabile As String, ByVal condizione As String) As String
        Get
            Try
                ' A quote in the variable makes the lookup return empty. Quotes in the value are
                ' doubled, so the DataTable filter expression keeps it as literal text.
                If variabile.Contains("'") Then Return String.Empty
                If condizione.Contains("'") Then condizione = condizione.Replace("'", "''")

                Dim filtroRiga = String.Format(clStampaSezione.Filtro, sezione, variabile, condizione)
                Dim r = TabellaVariabili.Select(filtroRiga)
                If r IsNot Nothing AndAlso r.Count > 0 Then
                    Return r(0)("DESCRIZIONE").ToString
                End If

                ' No matching row gives an empty string, and StampaCampoEnum uses that to fall
                ' back to the enum description.
                Return String.Empty

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return String.Empty
            End Try
        End Get
    End Property

    Protected ReadOnly Property RigaCampo(ByVal variabile As String, ByVal condizione As String) As String
        Get
            ' Uses this section's code as CODICE, so every lookup is limited to the current
            ' section's rows.
            Return RigaCampo(p_codice, variabile, condizione)
        End Get
    End Property

End Class

#Region "Stampe Sezione"
''' <summary>
''' Sets the activity to "74", which picks the template folder for section files.
''' </summary>
Public Class clStampa74
    Inherits clStampaSezione

    Public Sub New(ByVal codice As String)
        MyBase.New("74", codice)

    End Sub

End Class

''' <summary>
''' Sets the activity to "75" and otherwise works exactly like the base class.
''' </summary>
Public Class clStampa75
    Inherits clStampaSezione

    Public Sub New(ByVal codice As String)
        MyBase.New("75", codice)
    End Sub
End Class

#End Region
