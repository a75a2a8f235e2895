' Shows a wizard control in a fixed-size dialog. Loading the form starts the control through
' New_Load, and when the control raises Finish the dialog closes with an OK result.
Imports RensaTra.LogicalFunctions
Namespace Superbonus
Public Class frmWizard_ConfrontaSuperbonus
    Sub New()
        Me.InitializeComponent()
        Me.Size = New Size(1040, 654)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' This runs after MyBase.OnLoad, so any Load event handlers have already run.
        Me.CtrWizard_ConfrontaSuperbonus1.New_Load()
    End Sub

    Private Sub CtrWizard_ConfrontaSuperbonus1_Finish(sender As Object, e As EventArgs) Handles CtrWizard_ConfrontaSuperbonus1.Finish
        ' A ShowDialog caller receives OK only on this path.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
