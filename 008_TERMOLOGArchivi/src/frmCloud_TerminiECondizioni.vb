' Shows terms and conditions loaded from a Word document in the executable's archive folder and
' lets the user accept them. OK is enabled only while the checkbox is ticked. On acceptance it
' sets accettato and writes a text file to the user folder: a formatted header with the current
' time, then the document text. It then closes with OK. When EseguiControllo is true, closing
' without acceptance shows an informational message. On Error Resume Next hides errors while
' loading, printing and saving.
Imports System.Windows.Forms

Public Class frmCloud_TerminiECondizioni
    Public EseguiControllo As Boolean
    Public accettato As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click


        On Error Resume Next
        If CheckBoxX1.Checked = False Then
            MsgBox("E' necessario accettare i termini", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If

        accettato = True

        Dim pPathFile As String = IO.Path.Combine(Strumenti.Programma.Folder_My(True), "TerminiECondizioni.txt")
        IO.File.WriteAllText(pPathFile, String.Format(My.Resources.Condizioni_d_uso_del_servizio_, Now.ToString) & vbNewLine + vbNewLine + Me.TextControl1.Text)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCloud_TerminiECondizioni_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path, including Cancel and the title bar, so the message appears
        ' whenever acceptance was required and not given.
        If Me.EseguiControllo And Me.accettato = False Then
            MsgBox(My.Resources.Per_poter_accedere_a_Logical_C, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub frmCloud_TerminiECondizioni_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next
        Dim pPathFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Eseguibile_Archivi(), "2014_06_Termini_e_Condizioni_Logical_Cloud.doc")
        Me.TextControl1.Load(pPathFile, TXTextControl.StreamType.MSWord)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        On Error Resume Next
        Me.TextControl1.Print(Me.Text)
    End Sub

    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxX1.CheckedChanged
        Me.OK_Button.Enabled = CheckBoxX1.Checked
    End Sub
End Class
