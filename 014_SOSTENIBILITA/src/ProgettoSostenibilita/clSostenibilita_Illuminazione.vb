' Holds one lighting item: its lamp Tipo, Potenza, count and options, plus a 12-slot Energia array
' that other code fills. A shared lookup gives a fixed figure per lamp type, properties turn Tipo
' into a label and sum Energia, and Clone makes an independent copy.
Namespace ProgettoSostenibilita
Public Class clSostenibilita_Illuminazione
    Implements ICloneable
    Public GUID As String
    Public Nome As String
    Public Tipo As Integer
    Public Potenza As Single
    Public Stato As Integer
    Public relamping As Boolean
    Public controlloAuto As Boolean
    Public Energia(11) As Single
    Public foto As Boolean
    Public numero As Integer

    ''' <summary>
    ''' Shared, so it can be called without an instance. It returns the fixed value for lamp codes
    ''' 0..8, for example 110 for code 8. There is no Case Else, so any other code returns the
    ''' Single default 0, and callers that divide by the result must handle that.
    ''' </summary>
    Public Shared Function Efficienza(_tipo As Integer) As Single
        Select Case _tipo
            Case 0 'Incandescenza
                Return 12
            Case 1 'Alogene
                Return 18
            Case 2 'Fluorescenti
                Return 84
            Case 3 'Mercurio
                Return 48
            Case 4 'Ioduri
                Return 96
            Case 5 'Sodio a bassa pressione
                Return 180
            Case 6 'Sodio ad alta pressione
                Return 105
            Case 7 'Induzione
                Return 70
            Case 8 '"LED"
                Return 110
        End Select
    End Function

    Public ReadOnly Property EnergiaAnnuale As Single
        Get
            ' The implicit return variable starts at 0 on each read, so this is the sum of the 12
            ' Energia slots.
            For i As Integer = 0 To 11
                EnergiaAnnuale += Energia(i)
            Next
        End Get
    End Property

    Public ReadOnly Property DescrizioneVeloce As String
        Get
            ' Uses the same 0..8 codes as Efficienza, and unknown codes give an empty string.
            Select Case Tipo
                Case 0 'Incandescenza
                    Return "Incandescenza"
                Case 1 'Alogene
                    Return "Alogene"
                Case 2 'Fluorescenti
                    Return "Fluorescenti"
                Case 3 'Mercurio
                    Return "Mercurio"
                Case 4 'Ioduri
                    Return "Ioduri"
                Case 5 'Sodio a bassa pressione
                    Return "Sodio a bassa pressione"
                Case 6 'Sodio ad alta pressione
                    Return "Sodio ad alta pressione"
                Case 7 'Induzione
                    Return "Induzione"
                Case 8 '"LED"
                    Return "LED"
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

    ''' <summary>
    ''' Copies every field, and copies Energia element by element into the new object's own array,
    ''' so the clone's monthly values are independent. GUID is shared between the original and the
    ''' copy.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim _Dispositivo As New clSostenibilita_Illuminazione
        With _Dispositivo
            .GUID = GUID
            .Nome = Nome
            .Stato = Stato
            .Tipo = Tipo
            .Potenza = Potenza
            .numero = numero
            .relamping = relamping
            .controlloAuto = controlloAuto
            .foto = foto
            For i As Integer = 0 To 11
                .Energia(i) = Energia(i)
            Next
        End With
        Return _Dispositivo
    End Function
End Class
End Namespace
