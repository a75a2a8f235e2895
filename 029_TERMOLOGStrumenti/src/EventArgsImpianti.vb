' Carries an id plus either an integer kind code or one to three Double values. Each constructor
' sets only the fields it receives, so the others stay at zero. The (Integer, Integer) overload
' sets Cosa. The (Integer, Double) overload sets Valore1, and a call with two Integer literals
' resolves to the Cosa overload. No constructor sets Cosa together with any value.
Partial Public Class EventArgsImpianti
    Public Property id As Integer
    Public Property Cosa As Integer
    Public Property Valore1 As Double
    Public Property Valore2 As Double
    Public Property Valore3 As Double
    Public Sub New(ByVal _id As Integer)
        id = _id
    End Sub
    Public Sub New(ByVal _id As Integer, ByVal _valore1 As Double)
        id = _id
        Valore1 = _valore1
    End Sub
    Public Sub New(ByVal _id As Integer, ByVal _valore1 As Double, ByVal _valore2 As Double)
        id = _id
        Valore1 = _valore1
        Valore2 = _valore2
    End Sub
    Public Sub New(ByVal _id As Integer, ByVal _valore1 As Double, ByVal _valore2 As Double, ByVal _valore3 As Double)
        id = _id
        Valore1 = _valore1
        Valore2 = _valore2
        Valore3 = _valore3
    End Sub
    Public Sub New(ByVal _id As Integer, ByVal _cosa As Integer)
        id = _id
        Cosa = _cosa
    End Sub
End Class
