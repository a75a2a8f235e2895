Imports System.Net
Imports System.Security.Cryptography

''' <summary>
''' Attivazione software: impronta del computer e convalida della licenza presso il server delle
''' licenze (indirizzo in My.Settings.ServerLicenze). Senza la conferma del server nessuna licenza è valida.
''' </summary>
Public Module Soft_Activate

    ''' <summary>Impronta del computer: MD5 di nome macchina, utente, sistema e processori, in 4 gruppi esadecimali.</summary>
    Public Function getFingerPrint() As String
        Dim dati As String = Environment.MachineName & "|" & Environment.UserName & "|" & Environment.OSVersion.Platform.ToString & "|" & Environment.ProcessorCount
        Dim h As Byte() = MD5.Create().ComputeHash(Text.Encoding.UTF8.GetBytes(dati.ToUpper))
        Dim s As String = BitConverter.ToString(h, 0, 8).Replace("-", "")
        Return s.Substring(0, 4) & "-" & s.Substring(4, 4) & "-" & s.Substring(8, 4) & "-" & s.Substring(12, 4)
    End Function

    ''' <summary>
    ''' Chiede al server se la licenza vale per questa impronta. Risposta "OK;scadenza aaaa-MM-gg;versione;trial 0/1;moduli esadecimali;scorta":
    ''' restituisce i dati della licenza; ogni altra risposta o un errore di collegamento: Nothing.
    ''' </summary>
    Public Function Valida(ByVal fingerPrint As String, ByVal licenza As String, ByVal silenzioso As Boolean) As cl_Record
        Dim risposta As String
        Try
            Using wc As New WebClient()
                Dim campi As New Specialized.NameValueCollection From {{"fingerprint", fingerPrint}, {"licenza", licenza}}
                risposta = Text.Encoding.UTF8.GetString(wc.UploadValues(My.Settings.ServerLicenze, campi))
            End Using
        Catch ex As Exception
            If Not silenzioso Then MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Licenza")
            Return Nothing
        End Try
        Dim p As String() = risposta.Split(";"c)
        If p(0) <> "OK" OrElse p.Length < 6 Then
            If Not silenzioso Then MsgBox(risposta, MsgBoxStyle.Exclamation, "Licenza")
            Return Nothing
        End If
        Dim r As New cl_Record
        r.scadenza = Date.ParseExact(p(1), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
        r.versione = CInt(p(2))
        r.trial = (p(3) = "1")
        r.moduliBin = Enumerable.Range(0, p(4).Length \ 2).Select(Function(i) Convert.ToByte(p(4).Substring(i * 2, 2), 16)).ToArray()
        r.scorta = p(5)
        Return r
    End Function

End Module
