' Stand-in for the maker's licence server (Soft_Activate.Valida posts fingerprint and licence to it): it ALWAYS refuses.
' Start: mono LicenzeServer.exe [prefix], default http://127.0.0.1:8731/licenze/ (the client's setting ServerLicenze).
Imports System.Net

Public Module ServerLicenze
    Public Richieste As Integer

    Public Function Avvia(ByVal prefisso As String) As HttpListener
        Dim l As New HttpListener()
        l.Prefixes.Add(prefisso)
        l.Start()
        Dim t As New Threading.Thread(Sub()
                                          While l.IsListening
                                              Try
                                                  Dim c As HttpListenerContext = l.GetContext()
                                                  Threading.Interlocked.Increment(Richieste)
                                                  Dim b As Byte() = Text.Encoding.UTF8.GetBytes("NO;licenza non riconosciuta")
                                                  c.Response.OutputStream.Write(b, 0, b.Length)
                                                  c.Response.Close()
                                              Catch
                                              End Try
                                          End While
                                      End Sub) With {.IsBackground = True}
        t.Start()
        Return l
    End Function

    Sub Main(ByVal args As String())
        Dim prefisso As String = If(args.Length > 0, args(0), "http://127.0.0.1:8731/licenze/")
        Avvia(prefisso)
        Console.WriteLine("Server licenze (rifiuta sempre) su " & prefisso)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
