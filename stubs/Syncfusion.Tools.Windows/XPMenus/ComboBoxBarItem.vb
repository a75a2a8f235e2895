' Stand-in for Syncfusion.Windows.Forms.Tools.XPMenus.ComboBoxBarItem: a bar item holding a list to choose from.
Namespace Syncfusion.Windows.Forms.Tools.XPMenus
    Public Class ComboBoxBarItem
        Inherits BarItem
        Implements System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChoiceList As New List(Of String)

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
