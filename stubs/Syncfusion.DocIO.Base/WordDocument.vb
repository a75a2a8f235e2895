' Stand-in for Syncfusion.DocIO.DLS.WordDocument: a Word document: sections, styles and mail merge; opened from and saved to .docx (plain text for .txt).
Namespace Syncfusion.DocIO.DLS
    Partial Public Class WordDocument
        Inherits Entity

        Public Sub New()
            Sections = New WSectionCollection(Me)
            MailMerge = New MailMerge(Me)
            Styles.Add(New WParagraphStyle With {.Name = "Normal", .StyleId = "Normal"})
        End Sub

        Public Sub New(fileName As String)
            Me.New()
            Open(fileName)
        End Sub

        Public ReadOnly Property Sections As WSectionCollection
        Public Property Styles As New StyleCollection()
        Public ReadOnly Property MailMerge As MailMerge
        Public ReadOnly Property SaveOptions As New SaveOptions()

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.Document
            End Get
        End Property

        Public ReadOnly Property LastSection As WSection
            Get
                Return Sections.LastOrDefault()
            End Get
        End Property

        ''' <summary>The last paragraph of the last section's body, made when the body has none.</summary>
        Public ReadOnly Property LastParagraph As WParagraph
            Get
                If Sections.Count = 0 Then AddSection()
                Dim p = LastSection.Body.LastParagraph
                If p Is Nothing Then p = CType(LastSection.AddParagraph(), WParagraph)
                Return p
            End Get
        End Property

        Public Function AddSection() As WSection
            Dim s As New WSection()
            Sections.Add(s)
            Return s
        End Function

        ''' <summary>Replaces the content with the file's (.docx; .txt as plain paragraphs).</summary>
        Public Sub Open(fileName As String)
            Sections.Clear()
            If System.IO.Path.GetExtension(fileName).ToLowerInvariant() = ".txt" Then
                Dim s = AddSection()
                For Each line In System.IO.File.ReadAllLines(fileName)
                    s.AddParagraph().AppendText(line)
                Next
            Else
                Using fs = System.IO.File.OpenRead(fileName)
                    DocxFormat.Load(Me, fs)
                End Using
            End If
            If Sections.Count = 0 Then AddSection()
        End Sub

        ' Txt reads and writes plain paragraphs; the others go through .docx.
        Public Sub Open(fileName As String, formatType As Syncfusion.DocIO.FormatType)
            If formatType = Syncfusion.DocIO.FormatType.Txt OrElse (formatType = Syncfusion.DocIO.FormatType.Automatic AndAlso fileName.EndsWith(".txt", StringComparison.OrdinalIgnoreCase)) Then
                Sections.Clear()
                Dim s = AddSection()
                For Each line In System.IO.File.ReadAllLines(fileName)
                    s.AddParagraph().AppendText(line)
                Next
            Else
                Sections.Clear()
                Using fs = System.IO.File.OpenRead(fileName)
                    DocxFormat.Load(Me, fs)
                End Using
                If Sections.Count = 0 Then AddSection()
            End If
        End Sub

        Public Sub Save(fileName As String, formatType As Syncfusion.DocIO.FormatType)
            If formatType = Syncfusion.DocIO.FormatType.Txt Then
                System.IO.File.WriteAllText(fileName, GetText())
            Else
                Using fs = System.IO.File.Create(fileName)
                    DocxFormat.Save(Me, fs)
                End Using
            End If
        End Sub

        ' Replaces every match of given in the text runs of the body paragraphs (tables too); returns how many.
        Public Function Replace(given As String, replacement As String, caseSensitive As Boolean, wholeWord As Boolean) As Integer
            Dim pattern = System.Text.RegularExpressions.Regex.Escape(given)
            If wholeWord Then pattern = "\b" & pattern & "\b"
            Dim rx As New System.Text.RegularExpressions.Regex(pattern, If(caseSensitive, System.Text.RegularExpressions.RegexOptions.None, System.Text.RegularExpressions.RegexOptions.IgnoreCase))
            Dim n = 0
            For Each s In Sections
                n += ReplaceIn(s.Body, rx, replacement)
            Next
            Return n
        End Function

        Private Shared Function ReplaceIn(body As WTextBody, rx As System.Text.RegularExpressions.Regex, replacement As String) As Integer
            Dim n = 0
            For Each e In body.ChildEntities
                If TypeOf e Is WParagraph Then
                    For Each t In CType(e, WParagraph).Items.OfType(Of WTextRange)()
                        n += rx.Matches(t.Text).Count
                        t.Text = rx.Replace(t.Text, replacement.Replace("$", "$$"))
                    Next
                ElseIf TypeOf e Is WTable Then
                    For Each r In CType(e, WTable).Rows
                        For Each c In r.Cells
                            n += ReplaceIn(c, rx, replacement)
                        Next
                    Next
                End If
            Next
            Return n
        End Function

        Public Sub Save(fileName As String)
            If System.IO.Path.GetExtension(fileName).ToLowerInvariant() = ".txt" Then
                System.IO.File.WriteAllText(fileName, GetText())
            Else
                Using fs = System.IO.File.Create(fileName)
                    DocxFormat.Save(Me, fs)
                End Using
            End If
        End Sub

        ''' <summary>The text of every body paragraph, one per line.</summary>
        Public Function GetText() As String
            Dim sb As New System.Text.StringBuilder()
            For Each s In Sections
                AppendText(s.Body, sb)
            Next
            Return sb.ToString()
        End Function

        Private Shared Sub AppendText(body As WTextBody, sb As System.Text.StringBuilder)
            For Each e In body.ChildEntities
                If TypeOf e Is WParagraph Then sb.AppendLine(CType(e, WParagraph).Text)
                If TypeOf e Is WTable Then
                    For Each r In CType(e, WTable).Rows
                        For Each c In r.Cells
                            AppendText(c, sb)
                        Next
                    Next
                End If
                If TypeOf e Is BlockContentControl Then AppendText(CType(e, BlockContentControl).TextBody, sb)
            Next
        End Sub

        ''' <summary>Appends copies of the source's sections; with UseDestinationStyles a style name found here keeps this document's definition, other styles are copied in.</summary>
        Public Sub ImportContent(source As WordDocument, options As ImportOptions)
            For Each st In source.Styles
                If FindStyle(st.Name) Is Nothing Then
                    Styles.Add(New WParagraphStyle With {.Name = st.Name, .StyleId = st.StyleId, .CharacterFormat = st.CharacterFormat.Clone()})
                ElseIf (options And ImportOptions.UseDestinationStyles) = 0 Then
                    FindStyle(st.Name).CharacterFormat = st.CharacterFormat.Clone()
                End If
            Next
            For Each s In source.Sections
                Sections.Add(CType(s.Clone(), WSection))
            Next
        End Sub

        Public Sub ImportContent(source As WordDocument)
            ImportContent(source, ImportOptions.UseDestinationStyles)
        End Sub

        Private Function FindStyle(name As String) As Style
            Return Styles.FindByName(name)
        End Function

        Public Sub Close()
        End Sub

        Public Overrides Function Clone() As Entity
            Dim d As New WordDocument()
            d.Styles.Clear()
            d.ImportContent(Me, ImportOptions.KeepSourceFormatting)
            Return d
        End Function
    End Class
End Namespace
