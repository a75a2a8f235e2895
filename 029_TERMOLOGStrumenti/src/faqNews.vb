' Opens the events page (news True) or this program's support page via Process.Start, only when
' Programma.ConnessoInternet reports a connection; any error is silently skipped.
Imports System.Net.WebRequestMethods
Public Class faqNews

    Public Shared Sub MostraFAQNEWS(Optional ByVal news As Boolean = False)
        On Error Resume Next
        Dim err As Boolean = True
        Dim msgerr As String = ""
        If Programma.ConnessoInternet(err, msgerr) Then
            Dim url As String = "http://www.produttore.example/"
            If news Then
                Process.Start(url & "eventi.aspx")

            Else
                Process.Start(url & "supporton.aspx?prog=termolog")
            End If
        End If


    End Sub

End Class
