' Modal dialog that reports the chosen export through its DialogResult: OK for checkCEER, Yes for
' checkCENED, Cancel otherwise.
Imports Microsoft.VisualBasic.CompilerServices
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.Math
Imports System.IO.Compression
Imports TERMOLOG.lowTools

Public Class EsportaCENED

    Public Sub New()

        InitializeComponent()
        ' Cancel is the default, so closing the form any other way, or pressing OK with neither
        ' box checked, reports Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        initForm()

    End Sub

    Private Sub initForm()
        ' Any error while styling the buttons is skipped so the dialog still opens.
        On Error Resume Next


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        OK_Button.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        OK_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat

        Cancel_Button.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Cancel_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If checkCEER.Checked Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

        ' Checked after checkCEER, so when both boxes are checked Yes overwrites OK.
        If checkCENED.Checked Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        End If

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
