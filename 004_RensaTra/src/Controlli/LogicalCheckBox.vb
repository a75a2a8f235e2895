Namespace Controlli
    ''' <summary>
    ''' The program's check box (or radio button, by CheckBoxStyle).
    ''' </summary>
    Public Class LogicalCheckBox
        Inherits DevComponents.DotNetBar.Controls.CheckBoxX

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class
End Namespace
