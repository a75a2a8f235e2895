' Stand-in for Syncfusion.Windows.Forms.Tools.DateTimePickerAdv (continued): it takes any date, as the real control does;
' one the Windows Forms picker cannot show (a form's empty date, 01/01/0001) is kept and given back as it was set.
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class DateTimePickerAdv
        Private dataNonMostrata As Date?

        Public Shadows Property Value As Date
            Get
                If dataNonMostrata.HasValue Then Return dataNonMostrata.Value
                Return MyBase.Value
            End Get
            Set(value As Date)
                If value < MinDate OrElse value > MaxDate Then
                    dataNonMostrata = value
                Else
                    dataNonMostrata = Nothing
                    MyBase.Value = value
                End If
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
            dataNonMostrata = Nothing
            MyBase.OnValueChanged(eventargs)
        End Sub
    End Class
End Namespace
