Imports System.Net
Imports System.Security.Cryptography

''' <summary>
''' Servizi comuni dei client web: cifratura dei testi scambiati con ServiceLogical (Rijndael con chiave e IV
''' a zero, testo Unicode, risultato esadecimale), controllo del collegamento al servizio e password dimenticata.
''' </summary>
Public Class clWS

    Public Shared Function Crittografa(ByVal testo As String) As String
        Dim b As Byte() = Text.Encoding.Unicode.GetBytes(If(testo, ""))
        Using r As New RijndaelManaged, c As ICryptoTransform = r.CreateEncryptor(New Byte(31) {}, New Byte(15) {})
            Return BitConverter.ToString(c.TransformFinalBlock(b, 0, b.Length)).Replace("-", "")
        End Using
    End Function

    Public Shared Function Decritta(ByVal testo As String) As String
        Dim b(testo.Length \ 2 - 1) As Byte
        For i As Integer = 0 To b.Length - 1
            b(i) = Convert.ToByte(testo.Substring(i * 2, 2), 16)
        Next
        Using r As New RijndaelManaged, c As ICryptoTransform = r.CreateDecryptor(New Byte(31) {}, New Byte(15) {})
            Return Text.Encoding.Unicode.GetString(c.TransformFinalBlock(b, 0, b.Length))
        End Using
    End Function

    ''' <summary>True se il servizio web risponde (qualsiasi risposta HTTP); altrimenti avvisa e restituisce False.</summary>
    Public Shared Function SonoConnesso() As Boolean
        Try
            Dim req As WebRequest = WebRequest.Create(My.Settings.WebServiceRalvaLin_it_logical_www1_ServiceLogical)
            If Generale.Proxy() IsNot Nothing Then req.Proxy = Generale.Proxy()
            req.Timeout = 10000
            req.GetResponse().Close()
            Return True
        Catch ex As WebException When ex.Response IsNot Nothing
            Return True
        Catch
            MsgBox("Non riesco a collegarmi al server." & vbCr & "Verifica la connessione a internet e riprova.", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Attenzione")
            Return False
        End Try
    End Function

    ''' <summary>Chiede al servizio di inviare la password all'indirizzo; se non silenzioso dice com'è andata.</summary>
    Public Shared Sub InviaEMailDimenticataPW(ByVal email As String, ByVal silenzioso As Boolean)
        Dim ws As New it.logical.www1.ServiceLogical
        AggiungiProxy(ws)
        If Not SonoConnesso() Then Exit Sub
        Dim inviata As Boolean
        Try
            inviata = ws.InviaEmailPasswordDimenticata(Crittografa(email))
        Catch ex As Exception
            If Not silenzioso Then MsgBox(ex.Message, MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End Try
        If silenzioso Then Exit Sub
        If inviata Then
            MsgBox("Ti abbiamo inviato la password all'indirizzo " & email & ".", MsgBoxStyle.Information, "Attenzione")
        Else
            MsgBox("L'indirizzo " & email & " non risulta registrato.", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    ''' <summary>The modules whose starts are counted while they are on trial.</summary>
    Public Enum e_Moduli
        Termolog_Scale = 0
    End Enum

    ''' <summary>
    ''' Tells the maker's service that a module on trial was started; the service counts the starts of the user logged in,
    ''' and this machine keeps no logged-in user between runs, so there is no one to count them for and nothing is sent.
    ''' </summary>
    Public Shared Sub AggiornaAvviiModuli_SeInProva(ByVal modulo As e_Moduli, ByVal programma As frmLogin._QualeProgramma)
    End Sub

End Class
