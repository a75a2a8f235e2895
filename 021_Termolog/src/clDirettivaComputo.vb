''' <summary>
''' Holds one directive read from the second worksheet: codes from its header row plus every formula
''' line that follows it.
''' </summary>
Public Class clDirettivaComputo
    Public Property codice As String
    Public Property listino As String
    Public Property voce As String
    Public Property formula As List(Of String)

    Public Property risultato As Single
    Public Property ok As Boolean
    Public Property isMite As Boolean
    Public Sub New()
        formula = New List(Of String)
    End Sub
End Class
