Namespace Controlli

    ''' <summary>
    ''' Suggerimento dei controlli dei pannelli.
    ''' </summary>
    Public Class LogicalToolTip
        Inherits System.Windows.Forms.ToolTip

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub

    End Class

End Namespace
