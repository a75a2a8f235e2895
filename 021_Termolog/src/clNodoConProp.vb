''' <summary>
''' Holds a Nome string, two Single values Spessore and U, and an integer indice. The four-argument
''' constructor sets all of them at once, while the empty one leaves the defaults.
''' </summary>
Public Class clNodoConProp
    Public Property Nome As String
    Public Property Spessore As Single
    Public Property U As Single
    Public Property indice As Integer

    Public Sub New()

    End Sub

    ''' <summary> Scopo: costruttore con valori iniziali
    ''' </summary>
    Public Sub New(ByVal _nome As String, _spessore As Single, _U As Single, _i As Integer)
        Me.Nome = _nome
        Me.Spessore = _spessore
        Me.U = _U
        Me.indice = _i
    End Sub

End Class
