' Fills a CasaClima Excel template with the current project's data, saves it as an .xlsx next to
' the project file, and then shows that file in Explorer. Stampa opens the template through
' Syncfusion XlsIO and hands fixed worksheets to separate exporter objects in a set order:
' structures to sheet 0, general data, object data and dispersions to sheet 1, windows and doors
' to sheet 2, and thermal bridges to sheet 4. Windows and doors take their opaque-element lists
' from the dispersions exporter, so that exporter must be built first. Progress goes to a progress
' bar and label given by the caller, or else to a status form that Stampa creates, and Avanza
' advances it.
Imports Syncfusion.XlsIO

Namespace CASACLIMA_PRO

Public Class clCASACLIMA_PRO
    Inherits clXLS_Base


    ''' <summary>
    ''' Progress bar passed in by the caller; when it is Nothing, Stampa shows its own status form
    ''' and Avanza moves that form instead.
    ''' </summary>
    Private ProgressBar As RensaTra.Controlli.LogicalProgress
    Private LabelStato As Label
    Private Enum E_SHEETS
        Strutture
        DatiGenerali
        Finestre
        Calc
        PontiTermici
        Solare
        W
        H
        C
        L
        Elettrici
        BACS
        Idrico
        CO2
        CostiBenefici
        Versione
    End Enum

    ''' <summary>
    ''' Returns False when the template is missing or the old output cannot be deleted; other failures are skipped by On Error
    ''' Resume Next and still return True.
    ''' </summary>
    Public Function Stampa(Optional ByVal progress As RensaTra.Controlli.LogicalProgress = Nothing, Optional ByVal stato As Label = Nothing) As Boolean
        On Error Resume Next

        Dim fileInput As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, StampaGenerica.NomeXLS_CASACLIMA_INPUT)
        If Not IO.File.Exists(fileInput) Then Return False
        ' Same folder and base name as the current project file, with the extension replaced: a
        ' project at folder\Casa.abc gives folder\Casa.xlsx.
        Dim fileOutput As String = IO.Path.Combine(IO.Path.GetDirectoryName(Strumenti.Programma.PathRelXCorrente), IO.Path.GetFileNameWithoutExtension(Strumenti.Programma.PathRelXCorrente) & ".xlsx")
        If IO.File.Exists(fileOutput) Then
            IO.File.Delete(fileOutput)
            ' Checks again after Delete because On Error Resume Next hides a failed delete, such
            ' as a locked file; without this check SaveAs would aim at a file that could not be
            ' removed.
            If IO.File.Exists(fileOutput) Then Return False
        End If
        ProgressBar = progress
        LabelStato = stato

        'Inizializzo l'oggetto Excel
        excelEngine = New ExcelEngine
        applicationIO = excelEngine.Excel

        'apro il foglio excel
        workbook = applicationIO.Workbooks.Open(fileInput)

        If ProgressBar Is Nothing Then
            frm = New frmStatus
            frm.Text = "Esportazione per CasaClimaPro"
            frm.StatoVisibile = True
            ' Four steps match the four Avanza calls, one per exported section, so the bar reaches
            ' its maximum at the thermal-bridge section.
            frm.Maximum = 4
            frm.Value = 0
            frm.Show()
            Windows.Forms.Application.DoEvents()
        Else
            ProgressBar.Maximum = 4
            ProgressBar.Value = 0
            ProgressBar.Step = 1
        End If

        Dim res As String = String.Empty

        ' Called before any exporter is created, so the exporters start from whatever Clear resets
        ' rather than from an earlier run.
        clCASACLIMA_PRO_Base.Clear()

        'STRUTTURE
        Avanza("Strutture")
        sheet = workbook.Worksheets(0) 'codici
        Dim elementi As New clCASACLIMA_PRO_ElementiCostruttivi(res)
        elementi.Esporta(sheet)

        'DATI GENERALI
        Avanza("Dati generali")
        sheet = workbook.Worksheets(1) 'codici
        Dim dati_generali As New clCASACLIMA_PRO_DatiGenerali(res)
        dati_generali.Esporta(sheet)
        Dim dati_oggetto As New clCASACLIMA_PRO_DatiOggetto(res)
        dati_oggetto.Esporta(sheet)
        Dim dispersioni As New clCASACLIMA_PRO_Dispersioni(res)
        dispersioni.Esporta(sheet)

        'FINESTRE
        Avanza("Finestre")
        sheet = workbook.Worksheets(2) 'codici
        Dim finestre As New clCASACLIMA_PRO_Finestre(res)
        ' Windows and doors read lists from the dispersioni object, so this section has to stay
        ' after the general-data section that creates and exports it.
        finestre.ListaOpacheEsterno = dispersioni.ListaEsterno
        finestre.Esporta(sheet)

        Dim porte As New clCASACLIMA_PRO_Porte(res)
        porte.ListaOpacheEsterno = dispersioni.ListaEsterno
        porte.ListaOpacheZNR = dispersioni.ListaZNR
        porte.Esporta(sheet)

        'PONTI TERMICI
        Avanza("Ponti termici")
        ' Sheet 3 is not written by this export.
        sheet = workbook.Worksheets(4) 'ponti
        Dim ponti As New clCASACLIMA_PRO_PontiTermici(res)
        ponti.Esporta(sheet)

        'SALVA IL FILE
        excelEngine.Excel.DefaultVersion = ExcelVersion.Xlsx
        workbook.SaveAs(fileOutput)
        workbook.Close()
        excelEngine.Dispose()

        'CHIUDI FORM DI PROGRESSO
        If Not frm Is Nothing Then frm.Close() : frm.Dispose() : Windows.Forms.Application.DoEvents()

        'APRI ESCI
        If IO.File.Exists(fileOutput) Then
            ' Skipped when a save failure hidden by On Error left no file behind.
            Process.Start("Explorer.exe", String.Format("/select,{0}", fileOutput))
        End If

        Return True
    End Function

    ''' <summary>
    ''' Updates every progress display that exists, whether the caller's bar and label or the status
    ''' form; errors are ignored so a display problem cannot stop the export.
    ''' </summary>
    Private Sub Avanza(ByVal stato As String)
        On Error Resume Next

        If Not ProgressBar Is Nothing Then ProgressBar.Value += 1 : ProgressBar.Refresh()
        If Not LabelStato Is Nothing Then LabelStato.Text = stato : LabelStato.Refresh()
        If Not frm Is Nothing Then frm.Avanza(1) : frm.Stato = stato : frm.Refresh()

    End Sub

End Class



End Namespace
