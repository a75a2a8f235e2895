' Sums numero times k over every fitting in the list; an empty list gives 0.
Namespace TERMOLOG.RetiGas
Public Class coll_concentrate
    Inherits List(Of cl_concentrata)

    Public Function k() As Double
        Dim temp As cl_concentrata
        Dim Kt As Double = 0
        For Each temp In Me
            Kt += temp.numero * temp.k
        Next
        Return Kt
    End Function
End Class
End Namespace
