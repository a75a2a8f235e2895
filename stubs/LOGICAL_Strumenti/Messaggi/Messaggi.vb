' Stand-in for LOGICAL_Strumenti.Messaggi: the maker's message boxes.
Namespace Messaggi
    Public Module Messaggi
        Public Sub Msg_Warning(ByVal testo As String)
            MessageBox.Show(testo, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub
    End Module
End Namespace
