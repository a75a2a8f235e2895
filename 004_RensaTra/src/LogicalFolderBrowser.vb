' Wraps the Ookii Vista-style folder picker as a component whose Dispose also frees its own
' component container before the base dialog.
Imports Ookii.Dialogs

Public Class LogicalFolderBrowser
	Inherits VistaFolderBrowserDialog

    Private components As System.ComponentModel.IContainer

    Public Sub New()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

End Class
