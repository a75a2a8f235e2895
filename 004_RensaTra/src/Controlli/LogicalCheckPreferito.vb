Namespace Controlli

    ''' <summary>
    ''' The favourite mark of an archive item: a check box that only shows its state.
    ''' </summary>
    Public Class LogicalCheckPreferito
        Inherits DevComponents.DotNetBar.Controls.CheckBoxX

        Public Sub New()
            TextVisible = False
        End Sub

    End Class

End Namespace
