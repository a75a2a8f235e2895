' Lets the user pick an image from one page of a PDF and closes with OK once one is picked. The
' form fills itself with a ctrImmaginiPDF control. When first shown, it lists the file's page
' numbers in cmbNumPagina and asks the control to load page 1 from the file, together with the
' temporary folder it was given. Committing another page reloads the control with that page, and
' the control's selezionataImg event ends the dialog.
Imports System.Windows.Forms
Imports System.Drawing.Imaging

Public Class frmSelezioneImgPDF
    Inherits RensaTra.LogicalForm

    Private Property pfolderTemp As String
    Public ctrImmaginiPDF1 As ctrImmaginiPDF
    Private Property nomeFilePDF As String

    Public Sub New(ByVal foldertemp As String, ByVal _nomeFilePDF As String)
        MyBase.New()

        Me.InitializeComponent()
        pfolderTemp = foldertemp
        nomeFilePDF = _nomeFilePDF

        ctrImmaginiPDF1 = New ctrImmaginiPDF
        ctrImmaginiPDF1.Dock = DockStyle.Fill

        Controls.Add(ctrImmaginiPDF1)
        ctrImmaginiPDF1.BringToFront()

        AddHandler ctrImmaginiPDF1.selezionataImg, AddressOf imgSelezionata

    End Sub

    Public Sub new_load()

        On Error Resume Next

        Dim nPagine As Integer = pdf.GetNumPages(nomeFilePDF)

        cmbNumPagina.BeginUpdate()
        cmbNumPagina.Items.Clear()
        ' Items are the 1-based page numbers as text, so index 0 holds "1" and SelectedIndex + 1
        ' is the page number handed to the control.
        For x = 1 To nPagine
            cmbNumPagina.Items.Add(x.ToString)
        Next
        cmbNumPagina.EndUpdate()
        cmbNumPagina.SelectedIndex = 0

        ctrImmaginiPDF1.new_load(nomeFilePDF, pfolderTemp, cmbNumPagina.SelectedIndex + 1)
        PanelInfo.Visible = True

    End Sub

    Private Sub imgSelezionata()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmbNumPagina_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbNumPagina.SelectionChangeCommitted
        On Error Resume Next
        ' Repainting first lets the new selection show before the reload, which runs on the UI
        ' thread.
        Me.Refresh()
        Application.DoEvents()
        ctrImmaginiPDF1.new_load(nomeFilePDF, pfolderTemp, cmbNumPagina.SelectedIndex + 1)
    End Sub

    Private Sub frmSelezioneImgPDF_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        new_load()
    End Sub

    Private Sub cmbNumPagina_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNumPagina.SelectedIndexChanged

    End Sub
End Class
