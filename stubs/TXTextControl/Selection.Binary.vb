' Stand-in for TXTextControl.Selection (loading bytes): inserts a document saved as bytes in place of the selection.
Namespace TXTextControl
    Partial Public Class Selection
        Public Sub Load(data As Byte(), binaryStreamType As BinaryStreamType)
            Load(System.Text.Encoding.UTF8.GetString(data), StringStreamType.RichTextFormat)
        End Sub
    End Class
End Namespace
