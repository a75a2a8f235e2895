' Stand-in for Syncfusion.DocIO.DLS.IWParagraph: a paragraph.
Namespace Syncfusion.DocIO.DLS
    Public Interface IWParagraph
        Inherits IEntity
        ReadOnly Property Items As ParagraphItemCollection
        ReadOnly Property ParagraphFormat As WParagraphFormat
        Property Text As String
        Function AppendText(text As String) As IWTextRange
        Function AppendField(fieldName As String, fieldType As Syncfusion.DocIO.FieldType) As WField
        Function AppendBreak(breakType As BreakType) As Break
        Function GetStyle() As IWParagraphStyle
        Sub ApplyStyle(styleName As String)
        Function AppendPicture(image As System.Drawing.Image) As WPicture
    End Interface
End Namespace
