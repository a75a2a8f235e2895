''' <summary>
''' Decoding of the subscription data (utente.xml of each package), which the maker's server seals with its own key.
''' That key and server are not to be had: nothing is decrypted, so no subscription file is ever accepted.
''' </summary>
Public Class Cripto

    ''' <summary>The sealed text as bytes (Base64); an unreadable text gives no bytes.</summary>
    Public Shared Function toByte2(ByVal testo As String) As Byte()
        Try
            Return Convert.FromBase64String(testo.Trim)
        Catch
            Return New Byte() {}
        End Try
    End Function

    ''' <summary>Always the empty text: see the class note.</summary>
    Public Shared Function RijndaelDecrypt(ByVal password As String, ByVal dati As Byte()) As String
        Return String.Empty
    End Function

End Class
