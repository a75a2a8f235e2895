' Wraps any object in a hybrid envelope. The object is serialized to JSON and encrypted with AES
' under a per-call key and IV, and that key and IV are each RSA-encrypted with the key held in the
' XML string given to the constructor. EncryptedMessage and DecryptedMessage are inverse paths
' over the same TcpMessageStruct shape: each part is hex-encoded, the struct is serialized to
' JSON, and the JSON is Base64-encoded. RandomString and SecureNext draw key material from one
' shared generator, while the static AES and RSA helpers do the primitive work. Encryption needs
' only the public parameters in the XML, but decryption needs the private ones.
Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports Newtonsoft.Json

Namespace API
Public Class HybridCryptoProvider
    ''' <summary>
    ''' RSA key as XML, used by every RSA call of this instance.
    ''' </summary>
    Private CertString As String
    ''' <summary>
    ''' Shared by all instances and threads, so SecureNext locks it around each read.
    ''' </summary>
    Private Shared ReadOnly SecureRng As RandomNumberGenerator = RandomNumberGenerator.Create()

    Public Sub New(certString As String)
        If String.IsNullOrEmpty(certString) OrElse String.IsNullOrWhiteSpace(certString) Then
            Throw New ArgumentNullException("certString")
        End If
        Me.CertString = certString
    End Sub
    ''' <summary>
    ''' K and V default to random strings. RandomString(32, 32) yields exactly 32 ASCII characters,
    ''' so 32 UTF-8 bytes, an AES-256 key, and RandomString(16, 16) yields the 16-byte IV. A
    ''' caller-supplied K or V must encode to a length Aes accepts, or setting Key or IV throws.
    ''' </summary>
    Public Function EncryptedMessage(message As Object, Optional K As String = Nothing, Optional V As String = Nothing) As String
        Dim mK As Byte()
        If String.IsNullOrEmpty(K) Then
            mK = Encoding.UTF8.GetBytes(RandomString(32, 32))
        Else
            mK = Encoding.UTF8.GetBytes(K)
        End If
        Dim mV As Byte()
        If String.IsNullOrEmpty(V) Then
            mV = Encoding.UTF8.GetBytes(RandomString(16, 16))
        Else
            mV = Encoding.UTF8.GetBytes(V)
        End If
        Dim StringMessage As String = JsonConvert.SerializeObject(message)
        Dim TcpMessage As New TcpMessageStruct()
        Dim bContent As Byte() = EncryptStringToBytes_Aes(StringMessage, mK, mV)
        ' Uppercase hex without separators, so bytes 0A FF become "0AFF", which HexStringToByte
        ' reads back.
        TcpMessage.M = BitConverter.ToString(bContent).Replace("-", "")
        ' False selects PKCS#1 v1.5 padding rather than OAEP, and DecryptedMessage uses the same
        ' choice.
        bContent = RSAEncryptWithCertificate2(mK, CertString, False)
        TcpMessage.K = BitConverter.ToString(bContent).Replace("-", "")
        bContent = RSAEncryptWithCertificate2(mV, CertString, False)
        TcpMessage.V = BitConverter.ToString(bContent).Replace("-", "")
        StringMessage = JsonConvert.SerializeObject(TcpMessage)
        ' Base64 over the UTF-8 JSON keeps the whole envelope in plain ASCII.
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(StringMessage))
    End Function
    ''' <summary>
    ''' Length is drawn from [MinLen, MaxLen) because SecureNext excludes its upper bound, and equal
    ''' bounds give exactly MinLen characters. Each character picks one of three ranges with equal
    ''' odds: codes 97–121, 65–89 or 33–56. Every character is therefore single-byte ASCII.
    ''' </summary>
    Public Shared Function RandomString(Optional MinLen As Integer = 10, Optional MaxLen As Integer = 32) As String
        Dim size As Integer = SecureNext(MinLen, MaxLen)
        Dim result As String = ""
        For I As Integer = 0 To size - 1
            Select Case SecureNext(0, 3)
                Case 0
                    result = result & Convert.ToChar(SecureNext(97, 122))
                Case 1
                    result = result & Convert.ToChar(SecureNext(65, 90))
                Case 2
                    result = result & Convert.ToChar(SecureNext(33, 57))
            End Select
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns a uniform value in [minValue, maxValue), or minValue when the range is empty. Raw
    ''' 32-bit draws at or above limit are retried so every residue of value Mod range is equally
    ''' likely. For example, for range 25, limit is 4294967275 = 25 × 171798691, and draws from
    ''' there up are discarded.
    ''' </summary>
    Private Shared Function SecureNext(minValue As Integer, maxValue As Integer) As Integer
        If maxValue <= minValue Then Return minValue
        ' Long arithmetic keeps the subtraction from overflowing when the bounds are far apart.
        Dim range As UInteger = CUInt(CLng(maxValue) - CLng(minValue))
        Dim limit As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod range)
        Dim buffer(3) As Byte
        Dim value As UInteger
        Do
            SyncLock SecureRng
                SecureRng.GetBytes(buffer)
            End SyncLock
            value = BitConverter.ToUInt32(buffer, 0)
        Loop While value >= limit
        Return CInt(CLng(minValue) + CLng(value Mod range))
    End Function

    Public Function DecryptedMessage(StringMessage As String) As String
        If String.IsNullOrEmpty(StringMessage) OrElse String.IsNullOrWhiteSpace(StringMessage) Then
            Return String.Empty
        End If
        ' Quotes are stripped so a payload that arrives as a JSON string literal still decodes as
        ' Base64.
        StringMessage = StringMessage.Replace("""", "")
        StringMessage = Encoding.UTF8.GetString(Convert.FromBase64String(StringMessage))
        Dim Message As TcpMessageStruct = JsonConvert.DeserializeObject(Of TcpMessageStruct)(StringMessage)
        Dim mK As Byte() = TcpMessageStruct.HexStringToByte(Message.K)
        ' HexStringToByte returns one byte more than the hex encodes. For a 1024-bit key the RSA
        ' block is 256 hex digits, decoded to 129 bytes, and this resize keeps the first 128.
        ReDim Preserve mK(0 To 127)
        Dim mV As Byte() = TcpMessageStruct.HexStringToByte(Message.V)
        ReDim Preserve mV(0 To 127)
        mK = RSADecryptWithCertificate2(mK, CertString, False)
        mV = RSADecryptWithCertificate2(mV, CertString, False)
        Dim bContent As Byte() = TcpMessageStruct.HexStringToByte(Message.M)
        ' Same trim for the AES ciphertext: it drops the extra last byte HexStringToByte appends.
        ReDim Preserve bContent(0 To bContent.Length - 1 - 1)
        Dim StringContent As String = DecryptStringFromBytes_Aes(bContent, mK, mV)
        Return StringContent
    End Function

    ''' <summary>
    ''' Uses the Aes defaults, CBC with PKCS7 padding, so the output is the UTF-8 length rounded up
    ''' to the next multiple of 16. A text of exactly 16 bytes gives 32, because a full padding
    ''' block is added.
    ''' </summary>
    Public Shared Function EncryptStringToBytes_Aes(plainText As String, Key() As Byte, IV() As Byte)
        ' Check arguments.
        If String.IsNullOrEmpty(plainText) OrElse plainText.Length <= 0 Then
            Throw New ArgumentNullException("plainText")
        End If
        If IsNothing(Key) OrElse Key.Length <= 0 Then
            Throw New ArgumentNullException("Key")
        End If
        If IsNothing(IV) OrElse IV.Length <= 0 Then
            Throw New ArgumentNullException("IV")
        End If
        Dim encrypted() As Byte
        ' Create an Aes object
        ' with the specified key and IV.
        Using aesAlg As Aes = Aes.Create()
            aesAlg.Key = Key
            aesAlg.IV = IV
            ' Create an encryptor to perform the stream transform.
            Dim encryptor As ICryptoTransform = aesAlg.CreateEncryptor(aesAlg.Key, aesAlg.IV)
            ' Create the streams used for encryption.
            Using msEncrypt As New MemoryStream()
                Using csEncrypt As New CryptoStream(msEncrypt, encryptor, CryptoStreamMode.Write)
                    Using swEncrypt As New StreamWriter(csEncrypt)
                        'Write all data to the stream.
                        swEncrypt.Write(plainText)
                    End Using
                    ' The array is read only after disposing the StreamWriter has closed the
                    ' CryptoStream, which flushes the final padded block; reading earlier would
                    ' miss it.
                    encrypted = msEncrypt.ToArray()
                End Using
            End Using
        End Using
        ' Return the encrypted bytes from the memory stream.
        Return encrypted
    End Function
    ''' <summary>
    ''' Inverse of EncryptStringToBytes_Aes with the same defaults. A ciphertext whose length is not
    ''' a multiple of 16 makes the read throw.
    ''' </summary>
    Public Function DecryptStringFromBytes_Aes(cipherText() As Byte, Key() As Byte, IV() As Byte)
        ' Check arguments.
        If IsNothing(cipherText) OrElse cipherText.Length <= 0 Then
            Throw New ArgumentNullException("cipherText")
        End If
        If IsNothing(Key) OrElse Key.Length <= 0 Then
            Throw New ArgumentNullException("Key")
        End If
        If IsNothing(IV) OrElse IV.Length <= 0 Then
            Throw New ArgumentNullException("IV")
        End If
        ' Declare the string used to hold
        ' the decrypted text.
        Dim plaintext As String = Nothing
        ' Create an Aes object
        ' with the specified key and IV.
        Using aesAlg As Aes = Aes.Create()
            aesAlg.Key = Key
            aesAlg.IV = IV
            ' Create a decryptor to perform the stream transform.
            Dim decryptor As ICryptoTransform = aesAlg.CreateDecryptor(aesAlg.Key, aesAlg.IV)
            ' Create the streams used for decryption.
            Using msDecrypt As New MemoryStream(cipherText)
                Using csDecrypt As New CryptoStream(msDecrypt, decryptor, CryptoStreamMode.Read)
                    Using srDecrypt As New StreamReader(csDecrypt)
                        ' Read the decrypted Bytes from the decrypting stream
                        ' and place them in a string.
                        plaintext = srDecrypt.ReadToEnd()
                    End Using
                End Using
            End Using
        End Using
        Return plaintext
    End Function


    ''' <summary>
    ''' Sizes a provider, imports the parameters, then encrypts. With PKCS#1 v1.5 a 1024-bit key
    ''' takes at most 117 bytes, so the 32-byte key and 16-byte IV fit. Any failure is written to
    ''' the console and rethrown unchanged.
    ''' </summary>
    Public Shared Function RSAEncrypt(ByVal DataToEncrypt() As Byte, ByVal RSAKeyInfo As RSAParameters, ByVal DoOAEPPadding As Boolean, Optional keySize As Integer = 1024) As Byte()
        Try
            Dim encryptedData() As Byte
            Using RSA As New RSACryptoServiceProvider(keySize)
                RSA.ImportParameters(RSAKeyInfo)
                encryptedData = RSA.Encrypt(DataToEncrypt, DoOAEPPadding)
            End Using
            Return encryptedData
        Catch e As Exception
            Console.WriteLine(e.Message)
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads the XML key from a file, and a missing file yields Nothing rather than an exception.
    ''' </summary>
    Public Shared Function RSAEncryptWithCertificate(ByVal DataToEncrypt() As Byte,
                                                     ByVal CertificatePath As String,
                                                     ByVal DoOAEPPadding As Boolean) As Byte()
        If File.Exists(CertificatePath) Then
            Dim CertificateStr As String = File.ReadAllText(CertificatePath)
            Using RSA As New RSACryptoServiceProvider()
                RSA.FromXmlString(CertificateStr)
                ' ExportParameters(False) passes only the public parameters, which is all
                ' encryption needs, and KeySize carries the key's length through.
                Return RSAEncrypt(DataToEncrypt, RSA.ExportParameters(False), DoOAEPPadding, RSA.KeySize)
            End Using
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Takes the XML text itself, and an empty string yields Nothing.
    ''' </summary>
    Public Shared Function RSAEncryptWithCertificate2(ByVal DataToEncrypt() As Byte,
                                                      ByVal Certificate As String,
                                                      ByVal DoOAEPPadding As Boolean) As Byte()
        If Not String.IsNullOrEmpty(Certificate) Then
            Dim CertificateStr As String = Certificate
            Using RSA As New RSACryptoServiceProvider()
                RSA.FromXmlString(CertificateStr)
                Return RSAEncrypt(DataToEncrypt, RSA.ExportParameters(False), DoOAEPPadding, RSA.KeySize)
            End Using
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Mirror of RSAEncrypt. The input must be exactly one key-sized block, which is 128 bytes for
    ''' 1024 bits.
    ''' </summary>
    Public Shared Function RSADecrypt(ByVal DataToDecrypt() As Byte, ByVal RSAKeyInfo As RSAParameters, ByVal DoOAEPPadding As Boolean, Optional keySize As Integer = 1024) As Byte()
        Try
            Dim decryptedData() As Byte
            Using RSA As New RSACryptoServiceProvider(keySize)
                RSA.ImportParameters(RSAKeyInfo)
                decryptedData = RSA.Decrypt(DataToDecrypt, DoOAEPPadding)
            End Using
            Return decryptedData
        Catch e As Exception
            Console.WriteLine(e.Message)
            Throw
        End Try
    End Function
    Public Shared Function RSADecryptWithCertificate(ByVal DataToDecrypt() As Byte,
                                         ByVal CertificatePath As String,
                                         ByVal DoOAEPPadding As Boolean) As Byte()
        If File.Exists(CertificatePath) Then
            Dim CertificateStr As String = File.ReadAllText(CertificatePath)
            Using RSA As New RSACryptoServiceProvider
                RSA.FromXmlString(CertificateStr)
                ' ExportParameters(True) requires the XML to contain the private parameters.
                Return RSADecrypt(DataToDecrypt, RSA.ExportParameters(True), DoOAEPPadding, RSA.KeySize)
            End Using
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function RSADecryptWithCertificate2(ByVal DataToDecrypt() As Byte,
                                                      ByVal Certificate As String,
                                                      ByVal DoOAEPPadding As Boolean) As Byte()
        If Not String.IsNullOrEmpty(Certificate) Then
            Dim CertificateStr As String = Certificate
            Using RSA As New RSACryptoServiceProvider
                RSA.FromXmlString(CertificateStr)
                Return RSADecrypt(DataToDecrypt, RSA.ExportParameters(True), DoOAEPPadding, RSA.KeySize)
            End Using
        Else
            Return Nothing
        End If
    End Function
End Class
''' <summary>
''' JSON shape of the envelope: M is the AES ciphertext, and K and V are the RSA-encrypted key and
''' IV, all in hex.
''' </summary>
Public Class TcpMessageStruct
    Public Property M As String
    Public Property K As String
    Public Property V As String

    ''' <summary>
    ''' Expects even-length hex. The array bound len / 2 makes the result one byte longer than the
    ''' data, so "ab12" gives {&amp;HAB, &amp;H12, 0}. Nothing or non-hex digits throw.
    ''' </summary>
    Public Shared Function HexStringToByte(hex As String) As Byte()
        Dim len As Integer = hex.Length
        Dim bytes As Byte() = New Byte(len / 2) {}
        For I As Integer = 0 To len - 1 Step 2
            bytes(I / 2) = Convert.ToByte(hex.Substring(I, 2), 16)
        Next
        Return bytes
    End Function
End Class
End Namespace
