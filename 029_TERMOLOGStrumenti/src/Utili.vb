''' <summary>
''' Small helpers on enums.
''' </summary>
Public Class Utili
    ''' <summary>
    ''' How many members the enum type has: an array bound that covers every value of a 0-based enum.
    ''' </summary>
    Public Shared Function EnumTotale(ByVal tipo As Type) As Integer
        Return [Enum].GetValues(tipo).Length
    End Function
End Class
