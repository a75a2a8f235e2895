Namespace Controlli

    ''' <summary>
    ''' Scelta di una data nei pannelli (con il calendario a discesa).
    ''' </summary>
    Public Class LogicalDateTimePicker
        Inherits Syncfusion.Windows.Forms.Tools.DateTimePickerAdv

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyClass.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

    End Class

End Namespace
