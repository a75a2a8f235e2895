Namespace Controlli
    ''' <summary>
    ''' The program's drop-down list.
    ''' </summary>
    Public Class LogicalCombo
        Inherits DevComponents.DotNetBar.Controls.ComboBoxEx

        Public Sub New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace
