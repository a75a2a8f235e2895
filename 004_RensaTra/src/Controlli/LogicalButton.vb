Namespace Controlli

    ''' <summary>
    ''' Pulsante dei pannelli: un ButtonX con lo stile della suite.
    ''' </summary>
    Public Class LogicalButton
        Inherits DevComponents.DotNetBar.ButtonX

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyClass.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

    End Class

End Namespace
