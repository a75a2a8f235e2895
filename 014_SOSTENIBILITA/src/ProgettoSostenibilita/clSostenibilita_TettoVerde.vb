' Holds one green-roof item: its construction data and a 12-slot Energia array, with a yearly sum,
' a fixed description and a Clone that gives an independent copy.
Namespace ProgettoSostenibilita
Public Class clSostenibilita_TettoVerde
    Implements ICloneable
    Public GUID As String
    Public Nome As String
    Public Tipo As Integer
    Public Peso As Single
    Public Stato As Integer
    Public Spessore As Single
    Public Ro As Single
    Public substrato As String
    Public Energia(11) As Single
    Public ReadOnly Property EnergiaAnnuale As Single
        Get
            ' Sums the 12 Energia slots, and the implicit return variable starts at 0 on each
            ' read.
            For i As Integer = 0 To 11
                EnergiaAnnuale += Energia(i)
            Next
        End Get
    End Property
    Public ReadOnly Property Text As String
        Get
            Return Nome
        End Get
    End Property
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim _dispositivo As New clSostenibilita_TettoVerde
        With _dispositivo
            .GUID = GUID
            .Nome = Nome
            .Stato = Stato
            .Tipo = Tipo
            .Peso = Peso
            .Ro = Ro
            .substrato = substrato
            .Spessore = Spessore
            ' Energia is copied element by element into the clone's own array, and GUID is shared.
            For i As Integer = 0 To 11
                .Energia(i) = Energia(i)
            Next
        End With
        Return _dispositivo
    End Function
    Public ReadOnly Property DescrizioneVeloce As String
        Get
            ' Returns the same text whatever Tipo or substrato hold.
            Return "Copertura vegetale su soletta in piena terra"
        End Get
    End Property
End Class
End Namespace
