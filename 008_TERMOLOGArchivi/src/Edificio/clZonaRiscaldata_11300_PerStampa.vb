' Turns zero-based selection indices into fixed Italian labels, such as height bands, window
' tightness, building mass and shielding class. The class adds only Shared functions to the zone
' class it inherits and keeps no state of its own, so callers need no instance. Every function
' returns an empty string for an index outside its listed cases.
Namespace Edificio
Public Class clZonaRiscaldata_11300_PerStampa
    Inherits clZonaRiscaldata_11300

    Public Shared Function HLocaleSopraTerreno_Locale(index As Integer) As String
        On Error Resume Next
        Select Case index
            Case 0
                Return "0 - 10"
            Case 1
                Return ">10 - 30"
            Case 2
                Return ">30"
            Case Else
                Return ""
        End Select

    End Function
    Public Shared Function GradoTenutaSerramenti_Locale(index As Integer) As String
        On Error Resume Next
        Select Case index
            Case 0
                Return "Alta"
            Case 1
                Return "Medio (Vetri doppi)"
            Case 2
                Return "Basso (Vetri singoli)"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Index 2 stands for any count above one.
    ''' </summary>
    Public Shared Function ApertureEsposte_Locale(index As Integer) As String
        On Error Resume Next
        Select Case index
            Case 0 : Return "0"
            Case 1 : Return "1"
            Case 2 : Return ">1"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' For indices 0 to 3 this returns the index plus one as text, so 2 gives "3"; any other index
    ''' gives "".
    ''' </summary>
    Public Shared Function TempoRipresa(index As Integer) As String
        On Error Resume Next
        Select Case index
            Case 0 : Return "1"
            Case 1 : Return "2"
            Case 2 : Return "3"
            Case 3 : Return "4"
            Case Else : Return ""
        End Select
    End Function
    Public Shared Function CadutaTempAttenuazione(indexClassificazione As Integer, index As Integer) As String
        On Error Resume Next
        ' Classification 0 or 1 gives the index plus one, and any other classification gives the
        ' index plus two. So CadutaTempAttenuazione(1, 2) returns "3" and
        ' CadutaTempAttenuazione(2, 2) returns "4"; an index outside 0 to 2 gives "" in both
        ' branches.
        If indexClassificazione = 0 Or indexClassificazione = 1 Then
            Select Case index
                Case 0 : Return "1"
                Case 1 : Return "2"
                Case 2 : Return "3"
                Case Else : Return ""
            End Select
        Else
            Select Case index
                Case 0 : Return "2"
                Case 1 : Return "3"
                Case 2 : Return "4"
                Case Else : Return ""
            End Select
        End If

    End Function

    Public Shared Function MassaEdificio(index As Integer) As String
        On Error Resume Next
        Select Case index
            Case 0 : Return "Bassa"
            Case 1 : Return "Media"
            Case 2 : Return "Alta"
            Case Else : Return ""
        End Select
    End Function

    Public Shared Function ClasseDiSchermatura(index As Integer) As String
        On Error Resume Next
        Select Case index
            Case 0 : Return "Nulla (edifici in zone ventose, emergenti in centri abitati)"
            Case 1 : Return "Moderata (edifici in campagna, periferia)"
            Case 2 : Return "Pesante (edifici di altezza media nei centri abitati, edifici nei boschi)"
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Only two kinds are listed, so index 2 already returns the empty string.
    ''' </summary>
    Public Shared Function TipoCostruzione(index As Integer) As String
        On Error Resume Next
        Select Case index
            Case 0 : Return "Appartamenti unifamiliari"
            Case 1 : Return "Altri appartamenti o edifici"

            Case Else : Return ""
        End Select
    End Function

End Class
End Namespace
