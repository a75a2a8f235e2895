' Fills the Ecobonus section of a report template in two passes over the same file. First,
' Syncfusion DocIO opens the template and mail-merges a one-row "ecobonus" table, then saves it
' back over the template. That row comes from the chosen scenario's Ecobonus input and from two
' certification outputs, SDF and PRG, each loaded from XML in the temp folder. Next, a TX Text
' Control reloads that saved file, replaces two image fields with PNGs scaled to page width, and
' saves again, so the second pass depends on the first pass's output. A small helper writes
' centred text over a progress bar.
Imports System.Web
Imports System.Xml.Serialization
Imports System.IO
Imports System.IO.Compression
Imports System.Web.UI.WebControls
Imports System.Math
Imports Syncfusion.Pdf
Imports System.Web.UI
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Windows.Forms.Tools
Imports System.Security.Cryptography.Pkcs
Imports TERMOLOG.Archivi
Imports System.Security.Cryptography.Xml
Imports System.Web.Services
Imports Syncfusion.Drawing
Imports System.Net.Mime.MediaTypeNames
Imports System.Web.UI.HtmlControls
Imports TERMOLOG.Strumenti
Imports System.Security.Cryptography
Imports TERMOLOG.Archivi.Certificazione
Imports Syncfusion.Windows.Forms.Grid
Imports System.Data.SqlServerCe
Imports System.Security.Policy
Imports TXTextControl.DocumentServer
Imports Termolog.FunctionEDL
Imports TERMOLOG.Archivi.ClGlobal
Imports System.Windows.Forms
Imports Termolog.Provider
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti.Immagini
Imports Newtonsoft.Json
Imports System.Web.ModelBinding
Imports Syncfusion.DocIO.DocIORenderer
Imports Syncfusion.Pdf.Exporting
Imports TERMOLOG.ArchiviUI
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Partial Public Class clDiagnosiPerStampa



#Region "Metodi Privati"

    Private Sub stampaEcobonus(ByVal template As String, ByVal pScenarioSelezionatoDallUtente As TERMOLOG.Archivi.Certificazione.Scenario, capitolo As String)
        ' Errors are not raised to the caller: each failing statement is skipped and execution
        ' moves on to the next one.
        On Error Resume Next
        Dim doc As Syncfusion.DocIO.DLS.WordDocument = New Syncfusion.DocIO.DLS.WordDocument(True)
        doc.Open(template, FormatType.Docx)

        ' Merge fields with no matching column are cleared, and emptied groups and paragraphs are
        ' removed, so no placeholder text survives the merge.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        Dim lista_gruppi_ecobonus As New ArrayList()
        Dim gruppo_ecobonus As DictionaryEntry

        ' The column names must match the merge field names in the template. Every value goes in
        ' as a string that is already formatted.
        Dim dsEcobonus As New DataSet
        dsEcobonus.Tables.Add("ecobonus")
        dsEcobonus.Tables("ecobonus").Columns.Add("capitolo", GetType(System.String))
        dsEcobonus.Tables("ecobonus").Columns.Add("EcoSpesaPRG", GetType(System.String))
        dsEcobonus.Tables("ecobonus").Columns.Add("EcoEPSDF", GetType(System.String))
        dsEcobonus.Tables("ecobonus").Columns.Add("EcoEPPRG", GetType(System.String))
        dsEcobonus.Tables("ecobonus").Columns.Add("EcoTargaSDF", GetType(System.String))
        dsEcobonus.Tables("ecobonus").Columns.Add("EcoTargaPRG", GetType(System.String))
        dsEcobonus.Tables("ecobonus").Columns.Add("EcoFaccineInvSDF", GetType(System.String))
        dsEcobonus.Tables("ecobonus").Columns.Add("EcoFaccineInvPRG", GetType(System.String))
        dsEcobonus.Tables("ecobonus").Columns.Add("EcoFaccineEstSDF", GetType(System.String))
        dsEcobonus.Tables("ecobonus").Columns.Add("EcoFaccineEstPRG", GetType(System.String))
        lista_gruppi_ecobonus.Clear()
        ' The table name and the group name are both "ecobonus", which ties this single row to the
        ' template region of that name.
        gruppo_ecobonus = New DictionaryEntry("ecobonus", String.Empty)
        lista_gruppi_ecobonus.Add(gruppo_ecobonus)

        Dim pModalitaOutputXMLImpianto As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO
        ' The same calculation mode value is passed to both outputs built below.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(pModalitaOutputXMLImpianto)

        ' SDF gets the scenario GUID only when the project is Lombardia. PRG always gets it and
        ' also differs from SDF in the sixth argument, which is True there.
        Dim pOUTPUT_SDF As TERMOLOG.Archivi.clCertificazione_OUTPUT = New TERMOLOG.Archivi.clCertificazione_OUTPUT("", Me.pFoldertemp, Me.pGUID_CERTIFICAZIONE, False, False, False, False, IIf(Me.pProgettoCorrente.IsLombardia, pScenarioSelezionatoDallUtente.GUID, ""), pModalitaOutputXMLImpianto, False)
        pOUTPUT_SDF.CaricaDaXML()

        Dim pOUTPUT_PRG As TERMOLOG.Archivi.clCertificazione_OUTPUT = New TERMOLOG.Archivi.clCertificazione_OUTPUT("", Me.pFoldertemp, Me.pGUID_CERTIFICAZIONE, False, False, True, False, pScenarioSelezionatoDallUtente.GUID, pModalitaOutputXMLImpianto, False)
        pOUTPUT_PRG.CaricaDaXML()

        ' Each energy class enum becomes its description text for the two Targa columns.
        Dim classeSDF = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(pOUTPUT_SDF.Certificazione_Legge90.Classe)
        Dim classePRG = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(pOUTPUT_PRG.Certificazione_Legge90.Classe)

        With pScenarioSelezionatoDallUtente.ValutazioneEcobonus.DatiInput
            ' Values follow the column order. Cost and Ep_gl_nren use N2, so for example 1234.5
            ' becomes "1,234.50" in a culture that uses commas for thousands.
            dsEcobonus.Tables("ecobonus").Rows.Add(capitolo, .Costo.ToString("N2") & " €", pOUTPUT_SDF.Ep_gl_nren.ToString("N2"), pOUTPUT_PRG.Ep_gl_nren.ToString("N2"), classeSDF, classePRG, .QualitàInverno1.ToString, .QualitàInverno2.ToString, .QualitàEstate1.ToString, .QualitàEstate2.ToString)
        End With

        doc.MailMerge.ExecuteNestedGroup(dsEcobonus, lista_gruppi_ecobonus)
        ' The merged result overwrites the template, and the TX pass below reloads it from there.
        doc.Save(template)
        doc.Close()


        ' ==================================================================================================================================
        Dim txtL As New TXTextControl.TextControl()
        txtL.CreateControl()
        TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(txtL, template, False)
        ' Field names are matched case-insensitively by upper-casing both sides.
        For Each field As TXTextControl.ApplicationField In txtL.ApplicationFields
            Select Case field.Parameters(0).ToUpper
                Case "immFaccineSDF".ToUpper
                    ' The file name is a prefix plus the scenario GUID. If the file is missing,
                    ' the field is only cleared.
                    Dim percorsoFile As String = Path.Combine(Me.pFoldertemp, "ECOcfrInvEst1_" & pScenarioSelezionatoDallUtente.GUID & ".png")
                    If File.Exists(percorsoFile) Then
                        Dim pStart As Integer = field.Start
                        txtL.Selection.Start = pStart
                        Dim img = TERMOLOG.Strumenti.Immagini.CaricaImmagine(percorsoFile)
                        Dim wPag = txtL.Sections.GetItem.Format.PageSize.Width
                        Dim wImmagine = img.Width * 0.026458 ' 1 PX = 0,026458 cm
                        ' Only the width is needed, so the image is released right after it is
                        ' read.
                        img.Dispose()
                        ' The factor 0.0254 treats the page width as hundredths of an inch and
                        ' converts it to cm, so the image is sized to 35% of the page width. For
                        ' example, 827 gives 21.0 cm and 35% of that is 7.35 cm; a 600 px image is
                        ' 15.875 cm, so zoom is 46.3, stored as 46.
                        Dim zoom As Integer = 100 * ((0.35 * (wPag * 0.0254)) / (wImmagine))
                        TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(txtL, percorsoFile, True, zoom, zoom)
                    End If
                    ' The placeholder text is cleared whether or not an image was inserted.
                    field.Text = ""
                ' Works the same as the SDF case, but with the second image file.
                Case "immFaccinePRG".ToUpper
                    Dim percorsoFile As String = Path.Combine(Me.pFoldertemp, "ECOcfrInvEst2_" & pScenarioSelezionatoDallUtente.GUID & ".png")
                    If File.Exists(percorsoFile) Then
                        Dim pStart As Integer = field.Start
                        txtL.Selection.Start = pStart
                        Dim img = TERMOLOG.Strumenti.Immagini.CaricaImmagine(percorsoFile)
                        Dim wPag = txtL.Sections.GetItem.Format.PageSize.Width
                        Dim wImmagine = img.Width * 0.026458 ' 1 PX = 0,026458 cm
                        img.Dispose()
                        Dim zoom As Integer = 100 * ((0.35 * (wPag * 0.0254)) / (wImmagine))

                        TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(txtL, percorsoFile, True, zoom, zoom)
                    End If
                    field.Text = ""
            End Select
        Next
        ' Saves over the template again, so the caller receives the merged document with images.
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txtL, template)
        txtL.Dispose()


        ' ==================================================================================================================================


    End Sub

#End Region

#Region "Routine Varie"

    ''' <summary>
    ''' Draws the text at the centre of the bar by subtracting half its measured size from the bar's
    ''' midpoint. Drawing through CreateGraphics does not last, so the bar's next repaint erases it.
    ''' </summary>
    Private Sub testoProgress(ByVal progress As ProgressBar, ByVal testo As String)
        Dim g As Graphics = progress.CreateGraphics
        g.DrawString(testo, _
       SystemFonts.DefaultFont, _
       Brushes.Black, _
      New PointF(progress.Width / 2 - (g.MeasureString(testo, _
      SystemFonts.DefaultFont).Width / 2.0), progress.Height / 2 - (g.MeasureString(testo, SystemFonts.DefaultFont).Height / 2.0)))
        g.Dispose()
    End Sub


#End Region


End Class
