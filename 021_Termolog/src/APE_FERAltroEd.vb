''' <summary>
''' Describes one entry of APE_PaginaExtra.TabellaFERAltroEd: a name, an Integer tipo, potenza and
''' superficie as Single, and cadastral references as strings, set directly or through the
''' eight-argument constructor that copies each argument unchanged.
''' </summary>
Public Class APE_FERAltroEd
    Public nome As String
    Public tipo As Integer
    Public potenza As Single
    Public superficie As Single
    Public sezUrbana As String
    Public foglio As String
    Public particella As String
    Public subalterno As String
    Public Sub New()

    End Sub
    Public Sub New(nome As String, tipo As Integer, potenza As Single, superficie As Single, sezUrbana As String, foglio As String, particella As String, subalterno As String)
        Me.nome = nome
        Me.tipo = tipo
        Me.potenza = potenza
        Me.superficie = superficie
        Me.sezUrbana = sezUrbana
        Me.foglio = foglio
        Me.particella = particella
        Me.subalterno = subalterno
    End Sub
End Class
