' Drives the structures wizard control. The form loads the control once it is shown, closes with
' OK only after Genera succeeds, and asks for confirmation on any other close.
Imports RensaTra

Public Class frmWizard_Strutture
    Inherits LogicalForm


    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        CtrStrutture_Wizard1.New_Load()
    End Sub


    Private Sub frmWizard_Strutture_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = Windows.Forms.DialogResult.OK Then Exit Sub
        If MsgBox("Vuoi chiudere il wizard delle strutture?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub CtrStrutture_Wizard1_Annulla() Handles CtrStrutture_Wizard1.Annulla
        Me.Close()
    End Sub

    Private Sub CtrStrutture_Wizard1_Crea() Handles CtrStrutture_Wizard1.Crea
        On Error Resume Next

        CtrStrutture_Wizard1.Genera()
        ' Resume Next lets a Genera failure be checked here. On error the message is shown, the
        ' error is cleared, and the form stays open without an OK result.
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
            Err.Clear()
            Exit Sub
        End If

        ' OK is set before Close so FormClosing exits without prompting.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
