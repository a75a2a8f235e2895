' Stand-in for Ookii.Dialogs.VistaFolderBrowserDialog: the Windows Forms folder browser dialog.
Namespace Ookii.Dialogs
    Public Class VistaFolderBrowserDialog
        Inherits System.ComponentModel.Component

        Private ReadOnly _dialog As New System.Windows.Forms.FolderBrowserDialog

        Public Property SelectedPath As String
            Get
                Return _dialog.SelectedPath
            End Get
            Set(value As String)
                _dialog.SelectedPath = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return _dialog.Description
            End Get
            Set(value As String)
                _dialog.Description = value
            End Set
        End Property

        Public Function ShowDialog() As System.Windows.Forms.DialogResult
            Return _dialog.ShowDialog()
        End Function

        Public Function ShowDialog(owner As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult
            Return _dialog.ShowDialog(owner)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _dialog.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Property RootFolder As Environment.SpecialFolder
            Get
                Return _dialog.RootFolder
            End Get
            Set(value As Environment.SpecialFolder)
                _dialog.RootFolder = value
            End Set
        End Property
    End Class
End Namespace
