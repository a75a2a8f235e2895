' Stand-in for Syncfusion.DocIO.DLS.WParagraph: a paragraph: its style, format and items.
Namespace Syncfusion.DocIO.DLS
    Public Class WParagraph
        Inherits Entity
        Implements IWParagraph

        Public Sub New()
            Items = New ParagraphItemCollection(Me)
        End Sub

        Public Sub New(doc As WordDocument)
            Me.New()
        End Sub

        Public ReadOnly Property Items As ParagraphItemCollection Implements IWParagraph.Items
        Public Property ParagraphFormat As New WParagraphFormat() Implements IWParagraph.ParagraphFormat
        ''' <summary>The paragraph style's name ("Normal" when none).</summary>
        Public Property StyleName As String = "Normal"

        Public ReadOnly Property OwnerTextBody As WTextBody
            Get
                Return TryCast(Owner, WTextBody)
            End Get
        End Property

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.Paragraph
            End Get
        End Property

        ''' <summary>The text of runs and field results, breaks as line feeds.</summary>
        Public Property Text As String Implements IWParagraph.Text
            Get
                Dim sb As New System.Text.StringBuilder()
                For Each it In Items
                    If TypeOf it Is WTextRange Then sb.Append(CType(it, WTextRange).Text)
                    If TypeOf it Is WField Then sb.Append(CType(it, WField).Text)
                    If TypeOf it Is Break Then sb.Append(vbLf)
                Next
                Return sb.ToString()
            End Get
            Set(value As String)
                ' Setting it leaves one run with the text in place of the paragraph's items.
                Items.Clear()
                AppendText(value)
            End Set
        End Property

        Public Function AppendText(text As String) As IWTextRange Implements IWParagraph.AppendText
            Dim t As New WTextRange With {.Text = text}
            Items.Add(t)
            Return t
        End Function

        Public Function AppendField(fieldName As String, fieldType As Syncfusion.DocIO.FieldType) As WField Implements IWParagraph.AppendField
            Dim f As WField = If(fieldType = Syncfusion.DocIO.FieldType.FieldMergeField, New WMergeField(), New WField())
            f.FieldType = fieldType
            f.FieldName = fieldName
            Select Case fieldType
                Case Syncfusion.DocIO.FieldType.FieldPage : f.FieldCode = " PAGE " : f.Text = "1"
                Case Syncfusion.DocIO.FieldType.FieldNumPages : f.FieldCode = " NUMPAGES " : f.Text = "1"
                Case Syncfusion.DocIO.FieldType.FieldMergeField : f.FieldCode = " MERGEFIELD " & fieldName & " " : f.Text = "«" & fieldName & "»"
                Case Else : f.FieldCode = " " & fieldName & " "
            End Select
            Items.Add(f)
            Return f
        End Function

        Public Function AppendBreak(breakType As BreakType) As Break Implements IWParagraph.AppendBreak
            Dim b As New Break(breakType)
            Items.Add(b)
            Return b
        End Function

        ''' <summary>The paragraph's style from the document's styles (made when missing), or a loose one when the paragraph is in no document.</summary>
        Public Function GetStyle() As IWParagraphStyle Implements IWParagraph.GetStyle
            Dim doc = Document
            If doc Is Nothing Then Return New WParagraphStyle With {.Name = StyleName}
            Return TryCast(doc.Styles.GetOrAdd(StyleName), IWParagraphStyle)
        End Function

        Public Sub ApplyStyle(styleName As String)
            Me.StyleName = styleName
        End Sub

        Public Overrides Function Clone() As Entity
            Dim c = CType(MyBase.Clone(), WParagraph)
            c._Items = New ParagraphItemCollection(c)
            For Each it In Items
                c.Items.Add(CType(it.Clone(), ParagraphItem))
            Next
            c.ParagraphFormat = ParagraphFormat.Clone()
            Return c
        End Function
    End Class
End Namespace
