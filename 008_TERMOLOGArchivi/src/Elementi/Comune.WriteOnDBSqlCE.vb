Namespace Elementi
    ' Members part 001's climate import writes: the 1994 series of vapour pressure and daily
    ' temperature range, and the save to the program's own database.
    Partial Public Class Comune
        Public Pe_1994(11) As Double
        Public DeltaTheta_1994(11) As Double

        Public Function WriteOnDBSqlCE(nomeDB As String) As Boolean
            Return WriteOnDB(nomeDB, Nothing, False)
        End Function
    End Class
End Namespace
