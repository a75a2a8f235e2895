' Stand-in for the STR cloud client's entry point: the login (kept as Token) and the user's price lists and their items.
Imports LOGICAL_STR_TeamSystem.CPM.Classi

Namespace LOGICAL_STR_TeamSystem.CPM
    Public Module clCPM
        Public ReadOnly Property Token As Token
        Private pListini As Cataloghi

        ''' <summary>Logs in; False when the cloud refuses the credentials.</summary>
        Public Function Login(ByVal licenza As Integer, ByVal utente As String, ByVal password As String) As Boolean
            Dim s As String
            Try
                s = VisionCPM.Chiama(Of String)("", "Login", licenza, utente, password)
            Catch ex As Net.WebException
                Return False
            End Try
            _Token = New Token(s)
            pListini = Nothing
            Return True
        End Function

        Public Function Listini() As Cataloghi
            If pListini Is Nothing AndAlso Token IsNot Nothing Then pListini = Token.Chiama(Of Cataloghi)("Listini")
            Return pListini
        End Function

        Public Sub RicaricaListini()
            pListini = Nothing
        End Sub

        ''' <summary>The chapters at the top of a price list (their items through dammiFigli).</summary>
        Public Function TutteVociListino(ByVal idListino As String, ByVal tipo As String) As Prodotti
            Return Token.Chiama(Of Prodotti)("VociListino", idListino, tipo, Nothing)
        End Function

        ''' <summary>The items of a price list whose code or description holds the text.</summary>
        Public Function VociListino(ByVal idListino As String, ByVal tipo As String, ByVal testo As String) As Prodotti
            Return Token.Chiama(Of Prodotti)("VociListino", idListino, tipo, testo)
        End Function

        Public Function dammiFigli(ByVal idProdotto As String) As Prodotti
            Return Token.Chiama(Of Prodotti)("Figli", idProdotto)
        End Function
    End Module
End Namespace
