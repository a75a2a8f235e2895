Namespace Solare
    ' The storage's "derive Kboll" choice, which the sustainability program's calculation sets on the solar-thermal model.
    Partial Public Class clSolare
        Public Property Acc_checkRicavaKboll As Boolean
            Get
                Return p_Acc_checkRicavaKboll
            End Get
            Set(value As Boolean)
                p_Acc_checkRicavaKboll = value
            End Set
        End Property
    End Class
End Namespace
