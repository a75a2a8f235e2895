Option Strict On
Option Explicit On
Imports System.Windows.Forms

''' <summary>
''' Radio-style choice with CheckBoxX1 (installer) checked from the start, so pressing OK without
''' changing anything answers installer.
''' </summary>
Public Class frmAnagrafica_P02

#Region " Constants "
    ' Microsoft Windows minimum sizes defined by the Windows User Interface Guidelines
    Private Const BUTTON_MIN_WIDTH As Integer = 80 ' 80 pixels
    Private Const MSG_MIN_HEIGHT As Integer = 80   ' 80 pixels
#End Region


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Init_Form()
        On Error Resume Next
        ' Ridefinizione stili contestuali x pulsanti neri nella colorazione classica
        Me.OK_Button.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.OK_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.Cancel_Button.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Cancel_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Setting DialogResult already ends a modal ShowDialog, and Close also closes the form
        ' when it was opened with Show.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
