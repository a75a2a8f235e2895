' Stand-in for Syncfusion.DocIO.DLS.WParagraphFormat: alignment and tab stops of a paragraph.
Namespace Syncfusion.DocIO.DLS
    Public Class WParagraphFormat
        Public Property HorizontalAlignment As HorizontalAlignment
        Public Property Tabs As New TabCollection()

        Public Function Clone() As WParagraphFormat
            Dim c = CType(MemberwiseClone(), WParagraphFormat)
            c.Tabs = New TabCollection()
            c.Tabs.AddRange(Tabs)
            Return c
        End Function
    End Class
End Namespace
