' Builds the report document on a background worker while a progress bar advances, and reports
' through DialogResult whether it was produced. Load first calls Stampa on the results control,
' then starts the worker. DoWork removes any old file at nf and has clRelazionePDC write a new
' one, passing it the worker so it can report progress. On completion the result is OK only if the
' work was not cancelled and the file exists. btnOK requests cancellation and closes with No.
Imports System.ComponentModel
Imports System.IO
Imports TERMOLOG.Archivi

Public Class frmStampa
    ''' <summary>
    ''' The report's existence at this path after the work ends, unless the work was cancelled, is the success signal.
    ''' </summary>
    Dim nf As String = Path.Combine(ClGlobal.folderTemp, "relazionepdc.docx")

    Private Sub frmStampa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' precompila la relazione per velocizzare
        ctrRisultati_15459.Stampa()


        btnOK.BackColor = TERMOLOG.Strumenti.CostantiColori.VERDE_CHIARO

        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        BackgroundWorker1.CancelAsync()
        DialogResult = DialogResult.No
        Close()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        If File.Exists(nf) Then
            File.Delete(nf)
        End If
        ' If the old file could not be deleted, the run is marked cancelled, so completion returns
        ' No instead of treating the stale file as a fresh report.
        If File.Exists(nf) Then
            e.Cancel = True
            Exit Sub
        End If
        Dim oclRelazionePDC As New clRelazionePDC()
        oclRelazionePDC.BackgroundWorker1 = BackgroundWorker1
        oclRelazionePDC.stampa(nf)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If Not e.Cancelled AndAlso File.Exists(nf) Then
            DialogResult = DialogResult.OK
        Else
            DialogResult = DialogResult.No
        End If
        Close()
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        On Error Resume Next
        ' Reported percentages above 100 are capped at 100 before they reach the bar.
        Dim percent As Integer = Math.Min(100, e.ProgressPercentage)
        ProgressBar1.Value = percent
    End Sub
End Class
