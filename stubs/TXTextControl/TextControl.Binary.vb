' Stand-in for TXTextControl.TextControl (saving to bytes): the whole document as bytes (its RTF, UTF-8).
Namespace TXTextControl
    Partial Public Class TextControl
        Public Shadows Sub Save(ByRef data As Byte(), binaryStreamType As BinaryStreamType)
            Dim rtf As String = Nothing
            Save(rtf, StringStreamType.RichTextFormat)
            data = System.Text.Encoding.UTF8.GetBytes(rtf)
        End Sub
    End Class
End Namespace
