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

        ''' <summary>False draws the button flat, without its border.</summary>
        Public Property Borders As Boolean
            Get
                Return FlatAppearance.BorderSize > 0 OrElse FlatStyle <> System.Windows.Forms.FlatStyle.Flat
            End Get
            Set(value As Boolean)
                FlatStyle = If(value, System.Windows.Forms.FlatStyle.Standard, System.Windows.Forms.FlatStyle.Flat)
                FlatAppearance.BorderSize = If(value, 1, 0)
            End Set
        End Property

    End Class

End Namespace
