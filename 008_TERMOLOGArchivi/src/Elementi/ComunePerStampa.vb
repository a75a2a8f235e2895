' Builds a printable municipality sheet. A ComunePerStampa loads its data through the inherited
' Comune retrieval methods, choosing the Access route or the SQL CE route from the database file
' extension. Stampa then creates an in-memory TX Text Control and loads a fixed Word template
' through CaricaFile. SostituisciCampiComune writes a value into each application field whose
' first parameter it recognizes, and Stampa saves the result to NomeFileFinale, which must be set
' beforehand. Field filling and image insertion swallow their own errors, so one field that fails
' does not stop the others.
Namespace Elementi
Public Class ComunePerStampa
    Inherits Elementi.Comune

    ''' <summary>
    ''' Holds the full template path from the most recent Stampa call; it is reassigned on every
    ''' call.
    ''' </summary>
    Dim nomeTemplate As String = ""

    Private _NomeFileFinale As String = ""
    ''' <summary>
    ''' Destination path for the saved sheet; Stampa refuses to run while it is null or empty.
    ''' </summary>
    Public Property NomeFileFinale As String
        Get
            Return _NomeFileFinale
        End Get
        Set(value As String)
            _NomeFileFinale = value
        End Set
    End Property

    ''' <summary>
    ''' The extension test ignores case, so "DATI.MDB" and "x.Rel" both take the Access path; any
    ''' other extension, including none, goes to the SQL CE lookup.
    ''' </summary>
    Sub New(ByVal IDComune As Integer, ByVal nomeDb As String)

        If nomeDb.ToLower.EndsWith(".mdb") Or (nomeDb.ToLower.EndsWith(".rel") = True) Then
            Me.RetrieveFromDb(IDComune, nomeDb, Nothing)     'chiamato dal colegamento a Access generale
        Else
            Me.RetrieveFromDbSqlCE(IDComune, nomeDb)
        End If

    End Sub

    ''' <summary>
    ''' Same routing as the ID constructor, but the municipality is looked up by name.
    ''' </summary>
    Sub New(ByVal NomeComune As String, ByVal nomeDb As String)

        If nomeDb.ToLower.EndsWith(".mdb") Or (nomeDb.ToLower.EndsWith(".rel") = True) Then
            Me.RetrieveFromDb(NomeComune, nomeDb, Nothing)     'chiamato dal colegamento a Access generale
        Else
            Me.RetrieveFromDbSqlCE(NomeComune, nomeDb)
        End If

    End Sub

    Public Sub Stampa()
        ' A failed load, a missing target path or a failed save is raised to the caller. A field
        ' that cannot be filled keeps its template text.
        If String.IsNullOrEmpty(NomeFileFinale) Then Throw New InvalidOperationException("NomeFileFinale non impostato.")
        ' The control has no form or parent, so CreateControl is called to create its handle
        ' before loading; the Using block disposes it after the save, even when an exception is
        ' thrown.
        Using txText As New TXTextControl.TextControl
            txText.CreateControl()

            nomeTemplate = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Scheda_comune2016.doc")
            '//Carica il file 

            CaricaFile(txText, nomeTemplate, False)
            ' CaricaFile swallows load errors, so an empty text is the only sign here that the
            ' template failed to load.
            If txText.Text.Length = 0 Then Throw New IO.IOException("Impossibile caricare il modello: " & nomeTemplate)
            '**********************************************************************************************

            SostituisciCampiComune(txText)

            Strumenti.GestoreTxtControl.SalvaFile(txText, NomeFileFinale)

        End Using
    End Sub

    ''' <summary>
    ''' Walks every application field and matches it by its first parameter, uppercased, so the
    ''' matching ignores case. Prefix families such as "TeC7" pick a monthly value at index n-1, and
    ''' exact names go through the Select Case.
    ''' </summary>
    Public Sub SostituisciCampiComune(ByVal txText As TXTextControl.TextControl)
        ' Any failing statement is skipped and the loop goes on. A suffix that is not a number, or
        ' an index outside the array, therefore leaves that field's text unchanged.
        On Error Resume Next


        ''*****************************************************************************************
        For Each tF As TXTextControl.ApplicationField In txText.ApplicationFields

            ' "TECNICO..." and "TECNOLOGIEUSOFONTIRINN..." also begin with "TEC", so they are
            ' excluded here and keep their own text.
            If tF.Parameters(0).ToUpper.StartsWith("TeC".ToUpper) And Not tF.Parameters(0).ToUpper.StartsWith("TECNICO".ToUpper) And Not tF.Parameters(0).ToUpper.StartsWith("TECNOLOGIEUSOFONTIRINN".ToUpper) Then
                ' For "TeC3" the suffix is "3", which becomes index 2 of the monthly mean
                ' temperatures; a non-numeric suffix blanks the field.
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(3, tF.Parameters(0).Length - 3)
                If IsNumeric(nomeCampo) Then
                    tF.Text = Format(Temperatura_MediaMensile_2013(CInt(nomeCampo) - 1), "#,##0.0")
                Else
                    tF.Text = ""
                End If
            End If
            ' "IRRHR_PIU_D..." also starts with "IRRHR". Its CInt conversion fails, the assignment
            ' is skipped, and the later "Irrhr_piu_d" test sets the text.
            If tF.Parameters(0).ToUpper.StartsWith("Irrhr".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(5, tF.Parameters(0).Length - 5)

                tF.Text = Format(Irradiazione_Diretta_H_2013(CInt(nomeCampo) - 1), "#,##0.0")
            End If

            If tF.Parameters(0).ToUpper.StartsWith("Irrhd".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(5, tF.Parameters(0).Length - 5)
                tF.Text = Format(Irradiazione_Diffusa_H_2013(CInt(nomeCampo) - 1), "#,##0.0")
            End If

            ' Unlike the Irrhr and Irrhd fields, this sum uses the 1994 direct and diffuse arrays.
            ' For "Irrhr_piu_d1" it adds element 0 of each.
            If tF.Parameters(0).ToUpper.StartsWith("Irrhr_piu_d".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(11, tF.Parameters(0).Length - 11)
                tF.Text = Format(Irradiazione_Diretta_H_1994(CInt(nomeCampo) - 1) + Irradiazione_Diffusa_H_1994(CInt(nomeCampo) - 1), "#,##0.0")
            End If

            ' "IRRSO..." also matches this test, but the conversion of "O..." fails and is
            ' skipped, so the "IrrSO" branch fills it. "IrrNE" and "IrrN" behave the same way.
            If tF.Parameters(0).ToUpper.StartsWith("IrrS".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(4, tF.Parameters(0).Length - 4)
                tF.Text = Format(Irradiazione_S_1994(CInt(nomeCampo) - 1), "#,##0.0")
            End If

            If tF.Parameters(0).ToUpper.StartsWith("IrrSO".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(5, tF.Parameters(0).Length - 5)
                tF.Text = Format(Irradiazione_SO_SE_1994(CInt(nomeCampo) - 1), "#,##0.0")
            End If

            If tF.Parameters(0).ToUpper.StartsWith("IrrEO".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(5, tF.Parameters(0).Length - 5)
                tF.Text = Format(Irradiazione_E_O_1994(CInt(nomeCampo) - 1), "#,##0.0")
            End If

            If tF.Parameters(0).ToUpper.StartsWith("IrrNE".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(5, tF.Parameters(0).Length - 5)
                tF.Text = Format(Irradiazione_NE_NO_1994(CInt(nomeCampo) - 1), "#,##0.0")
            End If

            If tF.Parameters(0).ToUpper.StartsWith("IrrN".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(4, tF.Parameters(0).Length - 4)
                tF.Text = Format(Irradiazione_N_1994(CInt(nomeCampo) - 1), "#,##0.0")
            End If


            ' "PeC" and "DTC" fields follow the same scheme of suffix n to index n-1 over the 2013
            ' arrays.
            If tF.Parameters(0).ToUpper.StartsWith("PeC".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(3, tF.Parameters(0).Length - 3)
                tF.Text = Format(Pe_2013(CInt(nomeCampo) - 1), "#,##0.0")
            End If

            If tF.Parameters(0).ToUpper.StartsWith("DTC".ToUpper) Then
                Dim nomeCampo As String = tF.Parameters(0).ToUpper.Substring(3, tF.Parameters(0).Length - 3)
                tF.Text = Format(DeltaTheta_2013(CInt(nomeCampo) - 1), "#,##0.0")
            End If

            ' Every Case compares against an uppercased literal, so the template's field names may
            ' use any casing.
            Select Case tF.Parameters(0).ToUpper
                ' The placeholder text is cleared first. The image then goes at the field's start,
                ' scaled by 75 both ways when a map is present.
                Case "mappaComune".ToUpper
                    tF.Text = ""
                    '(**********************************************************************************************
                    If Not Immagine Is Nothing Then
                        txText.Selection.Start = tF.Start
                        InserisciImmagine(txText, Immagine, True, 75, 75)
                    End If

                ' Same clearing and insertion as the map field, with the logo bytes and a scaling
                ' of 18.
                Case "Logocomune".ToUpper
                    tF.Text = ""
                    '(**********************************************************************************************
                    If Not LogoComuneByte Is Nothing Then
                        txText.Selection.Start = tF.Start
                        InserisciImmagine(txText, LogoComuneByte, True, 18, 18)
                    End If

                Case "UmRelEst".ToUpper
                    tF.Text = Format(UmRelEst_2013, "#,##0.0")
                Case "Tmesemax".ToUpper
                    ' NMesePeggiore_Da1a12_2013 runs from 1 to 12, so month 1 reads element 0.
                    tF.Text = Format(Temperatura_MediaMensile_2013(NMesePeggiore_Da1a12_2013 - 1), "#,##0.0")
                Case "Tmaxestiva".ToUpper
                    tF.Text = Format(TMax_Estiva_2013, "#,##0.0")
                Case "DTestate".ToUpper
                    tF.Text = Format(DeltaTMax_2013, "#,##0.0")
                Case "IrrOrmax".ToUpper
                    tF.Text = Format(Irradianza_H_MAX_2013, "#,##0.00")
                Case "mesepegg".ToUpper
                    ' MonthName gives the month name in the current culture, for example month 2
                    ' in an Italian locale gives "febbraio".
                    tF.Text = MonthName(NMesePeggiore_Da1a12_2013)
                Case "GiorniStagione".ToUpper
                    tF.Text = N_GG_Riscaldamento
                Case "Irradmedia".ToUpper
                    tF.Text = Format(Irradiazione_H_MediaStagionale_2013, "#,##0.00")
                Case "Temedia".ToUpper
                    tF.Text = Format(Temperatura_MediaStagionale_RISC_2013, "#,##0.0")
                Case "Tmedia".ToUpper
                    tF.Text = Format(Temperatura_MediaAnnuale_2013, "#,##0.0")
                Case "comune".ToUpper
                    If Nome <> "" Then tF.Text = Nome Else tF.Text = ""
                Case "latitudine".ToUpper
                    If Latitudine_StringaPerStampa <> "" Then tF.Text = Latitudine_StringaPerStampa Else tF.Text = ""
                Case "altitudine".ToUpper
                    tF.Text = Format(Me.Altezza, "#,##0")
                Case "longitudine".ToUpper
                    If Longitudine_StringaPerStampa <> "" Then tF.Text = Longitudine_StringaPerStampa Else tF.Text = ""
                Case "GradiGiorno".ToUpper
                    tF.Text = GradiGiorno
                Case "zonavento".ToUpper
                    ' Each wind class prints as a digit one step after its position in the list,
                    ' from "1" for NonInDB up to "4" for Classe3. Any other value leaves the text
                    ' unchanged.
                    Select Case ZonaVento_2013
                        Case Comune.ClasseVento.NonInDB
                            tF.Text = "1"
                        Case Comune.ClasseVento.Classe1
                            tF.Text = "2"
                        Case Comune.ClasseVento.Classe2
                            tF.Text = "3"
                        Case Comune.ClasseVento.Classe3
                            tF.Text = "4"
                    End Select
                Case "ZonaGeografica".ToUpper
                    tF.Text = ZonaGeografica
                Case "ZonaClimatica".ToUpper
                    tF.Text = Comune.DaIndexAZona(ZonaClimatica_INDICE)
                Case "Velvento".ToUpper
                    tF.Text = Format(Velvento_2013, "#,##0.0")
                Case "TRifDM27".ToUpper
                    tF.Text = TRifDM27
                Case "TMinProgetto".ToUpper
                    tF.Text = Format(TRif, "#,##0.0")
                Case "Provincia".ToUpper
                    If Provincia <> "" Then tF.Text = Provincia Else tF.Text = ""
                Case "Note".ToUpper
                    If Note <> "" Then tF.Text = Note Else tF.Text = ""
                Case "dirprev".ToUpper
                    ' Directions print as compass letters, with W used for west. An unlisted value
                    ' leaves the field untouched.
                    Select Case DirVento_2013
                        Case Comune.DirettrixVento.Nord
                            tF.Text = "N"
                        Case Comune.DirettrixVento.Est
                            tF.Text = "E"
                        Case Comune.DirettrixVento.Sud
                            tF.Text = "S"
                        Case Comune.DirettrixVento.Ovest
                            tF.Text = "W"
                        Case Comune.DirettrixVento.NordEst
                            tF.Text = "NE"
                        Case Comune.DirettrixVento.NordWest
                            tF.Text = "NW"
                        Case Comune.DirettrixVento.SudEst
                            tF.Text = "SE"
                        Case Comune.DirettrixVento.SudWest
                            tF.Text = "SW"

                    End Select
                Case "iniziostagione".ToUpper
                    ' Day and month are not padded, so 5 March prints "5/3", and the long form
                    ' prints "5 " followed by the month name.
                    tF.Text = (DataInizio.Day) & "/" & (DataInizio.Month)
                Case "iniziostagionelungo".ToUpper
                    tF.Text = (DataInizio.Day) & " " & MonthName(DataInizio.Month)
                Case "finestagione".ToUpper
                    tF.Text = DataFine.Day & "/" & (DataFine.Month)
                Case "finestagionelungo".ToUpper
                    tF.Text = DataFine.Day & " " & MonthName(DataFine.Month)
                Case "CAP".ToUpper
                    If CAP <> "" Then tF.Text = CAP Else tF.Text = ""
                Case "Abitanti".ToUpper
                    ' A population of zero prints as empty rather than "0".
                    If Abitanti <> 0 Then tF.Text = Abitanti Else tF.Text = ""
                Case "StazioneRilevamento".ToUpper
                    ' Every station field falls back to empty text when no station is attached.
                    If Not Me.Stazione Is Nothing Then
                        tF.Text = Me.Stazione.Nome
                    Else
                        tF.Text = ""
                    End If
                Case "AltitudineStazione".ToUpper
                    If Not Me.Stazione Is Nothing Then
                        tF.Text = Format(Me.Stazione.Altezza, "#,##0")
                    Else
                        tF.Text = ""
                    End If
                Case "LatitudineStazione".ToUpper
                    If Not Me.Stazione Is Nothing Then
                        If Me.Stazione.Latitudine_StringaPerStampa <> "" Then tF.Text = Me.Stazione.Latitudine_StringaPerStampa Else tF.Text = ""
                    Else
                        tF.Text = ""
                    End If
                Case "LongitudineStazione".ToUpper
                    If Not Me.Stazione Is Nothing Then
                        If Me.Stazione.Longitudine_StringaPerStampa <> "" Then tF.Text = Me.Stazione.Longitudine_StringaPerStampa Else tF.Text = ""
                    Else
                        tF.Text = ""
                    End If
            End Select

        Next


    End Sub
    ''' <summary>
    ''' Load errors do not raise; the caller has to check the resulting text. The stream type
    ''' follows the extension: ".docx" is read as WordprocessingML, and anything else, like the .doc
    ''' template, as MSWord.
    ''' </summary>
    Public Sub CaricaFile(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, Optional ByVal AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next
        Dim loadSet As New TXTextControl.LoadSettings()
        loadSet.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)

        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, loadSet)
        Else
            txText.Load(nomeFile, TXTextControl.StreamType.MSWord, loadSet)
        End If

        ' Puts the cursor at the end, so any later insertion appends after the loaded content.
        txText.Selection.Start = txText.Text.Length
        If AggiungiInterruzionePagina Then InterruzionePagina(txText)

    End Sub

    ''' <summary>
    ''' Appends a form feed at the end of the text, which Text Control treats as a page break. It
    ''' then moves the cursor past it, so the next content starts on the new page.
    ''' </summary>
    Public Sub InterruzionePagina(ByVal txText As TXTextControl.TextControl)
        On Error Resume Next
        txText.Selection.Start = txText.Text.Length
        txText.Selection.Text = vbFormFeed
        txText.Selection.Start = txText.Text.Length
    End Sub


    ''' <summary>
    ''' Turns the image bytes into a Text Control image and places it just before the current cursor
    ''' position. Scaling is applied only when Ridimensiona is True; otherwise the image keeps its
    ''' natural size.
    ''' </summary>
    Public Sub InserisciImmagine(ByVal txText As TXTextControl.TextControl, ByVal byteImmagine() As Byte, Optional ByVal Ridimensiona As Boolean = False, Optional ByVal HorizontalScaling As Integer = 0, Optional ByVal VerticalScaling As Integer = 0)
        On Error Resume Next

        Dim newImage As New TXTextControl.Image(Strumenti.Immagini.CaricaImmagine(byteImmagine))
        ' Setting Sizeable to False keeps the inserted image from being resized by dragging in the
        ' control.
        newImage.Sizeable = False

        newImage.SaveMode = CType(1, TXTextControl.ImageSaveMode)

        If Ridimensiona = True Then
            newImage.HorizontalScaling = HorizontalScaling
            newImage.VerticalScaling = VerticalScaling
        End If

        ' Callers set Selection.Start to the field start, so the image is anchored one character
        ' before it.
        txText.Images.Add(newImage, txText.Selection.Start - 1)
        newImage = Nothing
    End Sub

End Class
End Namespace
