' Models one vehicle charging point as a record of public fields: descriptive settings plus three
' 12-slot arrays that other code fills. Read-only properties derive a label and a power figure
' from Tipo, and a yearly total from Energia. Clone produces an independent copy that keeps the
' same GUID.
Namespace ProgettoSostenibilita
Public Class clSostenibilita_Colonnina
    Implements ICloneable
    Public GUID As String
    Public Nome As String
    Public Tipo As Integer 'Individuo il tipo di war box (presa casalinga, 7 kW, 22 kW, )
    Public Capacita As Single
    Public Autonomia As Single
    Public Media As Single
    Public Stato As Integer
    Public TRicarica As Single
    Public NumMedioRicariche As Single
    ''' <summary>
    ''' Q, tRic and Energia are declared with upper bound 11, so each instance allocates its own
    ''' 12-slot array indexed 0 to 11.
    ''' </summary>
    Public Q(11) As Single
    Public tRic(11) As Single
    Public Energia(11) As Single
    Public foto As Boolean
    Public ReadOnly Property EnergiaAnnuale As Single
        Get
            ' The implicit return variable starts at 0 on every read, so the result is the plain
            ' sum of the 12 Energia slots.
            For i As Integer = 0 To 11
                EnergiaAnnuale += Energia(i)
            Next
        End Get
    End Property

    Public ReadOnly Property Potenza As Single
        Get
            ' Maps Tipo 0, 1, 2 and 3 to 7, 22, 150 and 350. Any other Tipo yields 0, so a caller
            ' that divides by Potenza must handle that case.
            Select Case Tipo
                Case 0 '"presa elettrica casalinga"
                    Return 7
                Case 1 '"wall box"
                    Return 22
                Case 2 '"stazione di ricarica rapida"
                    Return 150
                Case 3 '"stazione di ricarica ultrarapida"
                    Return 350
                Case Else
                    Return 0
            End Select
        End Get
    End Property
    Public ReadOnly Property DescrizioneVeloce As String
        Get
            ' Uses the same Tipo codes as Potenza, and unknown codes give an empty string rather
            ' than Nothing.
            Select Case Tipo
                Case 0 '"presa elettrica casalinga"
                    Return "presa elettrica casalinga"
                Case 1 '"wall box"
                    Return "wall box"
                Case 2 '"stazione di ricarica rapida"
                    Return "stazione di ricarica rapida"
                Case 3 '"stazione di ricarica ultrarapida"
                    Return "stazione di ricarica ultrarapida"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    Public ReadOnly Property Text As String
        Get
            Return Nome
        End Get
    End Property

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim _dispositivo As New clSostenibilita_Colonnina
        With _dispositivo
            .GUID = GUID
            .Nome = Nome
            .Stato = Stato
            .Tipo = Tipo
            .Capacita = Capacita
            .Autonomia = Autonomia
            .Media = Media
            .TRicarica = TRicarica
            .NumMedioRicariche = NumMedioRicariche
            ' Arrays are copied element by element into the new object's own arrays, so editing
            ' the copy's monthly values leaves this instance unchanged. GUID is copied as well, so
            ' both objects carry the same identifier.
            For i As Integer = 0 To 11
                .Energia(i) = Energia(i)
                .Q(i) = Q(i)
                .tRic(i) = tRic(i)
            Next
            .foto = foto
        End With
        Return _dispositivo
    End Function

End Class
End Namespace
