Imports System.Runtime.InteropServices

Namespace SendFileTo
    ''' <summary>
    ''' Opens the mail program's new-message window (Simple MAPI) with the files attached. Where
    ''' there is no MAPI (no mapi32.dll) the mail program is opened through a mailto: link, which
    ''' carries subject and body but not the files.
    ''' </summary>
    Public Class MAPI
        Private ReadOnly allegati As New List(Of String)

        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
        Private Class MapiMessage
            Public reserved As Integer
            Public subject, noteText, messageType, dateReceived, conversationID As String
            Public flags As Integer
            Public originator As IntPtr
            Public recipCount As Integer
            Public recips As IntPtr
            Public fileCount As Integer
            Public files As IntPtr
        End Class

        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
        Private Class MapiFileDesc
            Public reserved, flags, position As Integer
            Public path, name As String
            Public type As IntPtr
        End Class

        <DllImport("MAPI32.DLL", CharSet:=CharSet.Ansi)>
        Private Shared Function MAPISendMail(sess As IntPtr, hwnd As IntPtr, message As MapiMessage, flg As Integer, rsv As Integer) As Integer
        End Function

        Private Const MAPI_LOGON_UI As Integer = 1
        Private Const MAPI_DIALOG As Integer = 8

        Public Sub AddAttachment(nomeFile As String)
            allegati.Add(nomeFile)
        End Sub

        ''' <summary>Shows the new message; returns the MAPI result (0 = sent or left to the user).</summary>
        Public Function SendMailPopup(oggetto As String, testo As String) As Integer
            Dim msg As New MapiMessage With {.subject = oggetto, .noteText = testo, .fileCount = allegati.Count}
            Dim size As Integer = Marshal.SizeOf(GetType(MapiFileDesc))
            If allegati.Count > 0 Then msg.files = Marshal.AllocHGlobal(size * allegati.Count)
            Try
                For i As Integer = 0 To allegati.Count - 1
                    Dim fd As New MapiFileDesc With {.position = -1, .path = allegati(i), .name = IO.Path.GetFileName(allegati(i))}
                    Marshal.StructureToPtr(fd, msg.files + i * size, False)
                Next
                Return MAPISendMail(IntPtr.Zero, IntPtr.Zero, msg, MAPI_LOGON_UI Or MAPI_DIALOG, 0)
            Catch ex As DllNotFoundException
                Process.Start("mailto:?subject=" & Uri.EscapeDataString(oggetto) & "&body=" & Uri.EscapeDataString(testo))
                Return 0
            Finally
                If msg.files <> IntPtr.Zero Then Marshal.FreeHGlobal(msg.files)
            End Try
        End Function
    End Class
End Namespace
