' Stand-in for TXTextControl.TextControl (saving to bytes): the whole document as bytes (its RTF, UTF-8).
Namespace TXTextControl
    Partial Public Class TextControl
        Public Shadows Sub Save(ByRef data As Byte(), binaryStreamType As BinaryStreamType, Optional settings As SaveSettings = Nothing)
            Dim rtf As String = Nothing
            Save(rtf, StringStreamType.RichTextFormat)
            data = System.Text.Encoding.UTF8.GetBytes(rtf)
        End Sub

        Public Shadows Sub Load(data As Byte(), binaryStreamType As BinaryStreamType, Optional settings As LoadSettings = Nothing)
            Load(System.Text.Encoding.UTF8.GetString(data), StringStreamType.RichTextFormat)
        End Sub
    End Class
End Namespace
