' Stand-in for TXTextControl.TextControl: the word-processing control, a RichTextBox that keeps fields, tables, sections, pictures and headers/footers, and loads/saves RTF, plain text, simple HTML and .docx (a .doc is written as RTF, which Word reads).
Namespace TXTextControl
    Partial Public Class TextControl
        Inherits System.Windows.Forms.RichTextBox

        Friend ReadOnly Fields As New List(Of TextField)
        Friend ReadOnly SectionList As New List(Of Section)
        Friend ReadOnly TableList As New List(Of Table)
        Friend ReadOnly ImageList As New List(Of Image)
        Private ReadOnly tracked As New List(Of ITracked)
        Friend activeHeaderFooter As HeaderFooter
        Private _zoom As Integer = 100

        Public Event Changed As EventHandler
        Public Event InputPositionChanged As EventHandler
        Public Event ImageRightClicked As EventHandler(Of ImageEventArgs)
        Public Event TextFrameRightClicked As EventHandler(Of TextFrameEventArgs)
        Public Event DocumentLinkClicked As EventHandler(Of DocumentLinkEventArgs)
        Public Event HypertextLinkClicked As EventHandler(Of HypertextLinkEventArgs)
        Public Event HeaderFooterActivated As EventHandler(Of HeaderFooterEventArgs)
        Public Event HeaderFooterDeactivated As EventHandler(Of HeaderFooterEventArgs)
        Public Event TextFieldClicked As EventHandler(Of TextFieldEventArgs)

        Public Sub New()
            HideSelection = False
            AcceptsTab = True
            mSelection = New Selection(Me)
            ApplicationFields = New ApplicationFieldCollection(Me)
            TextFields = New TextFieldCollection(Me)
            Sections = New SectionCollection(Me)
            Tables = New TableCollection(Me)
            Images = New ImageCollection(Me)
            TextChars = New TextCharCollection(Me)
            ResetModel()
        End Sub

        Private mSelection As Selection
        ''' <summary>The control's selection; setting a new Selection(start, length) selects that range.</summary>
        Public Property Selection As Selection
            Get
                Return mSelection
            End Get
            Set(value As Selection)
                If value Is Nothing Then Return
                Me.Select(System.Math.Max(0, System.Math.Min(value.RichiestoStart, TextLength)), System.Math.Max(0, value.RichiestoLength))
            End Set
        End Property
        Public ReadOnly Property ApplicationFields As ApplicationFieldCollection
        Public ReadOnly Property TextFields As TextFieldCollection
        Public ReadOnly Property Sections As SectionCollection
        Public ReadOnly Property Tables As TableCollection
        Public ReadOnly Property Images As ImageCollection
        Public ReadOnly Property TextFrames As New TextFrameCollection()
        Public ReadOnly Property TextChars As TextCharCollection
        Public ReadOnly Property DisplayColors As New DisplayColors()
        Public Property PageMargins As New PageMargins()
        Public Property PageSize As New System.Drawing.SizeF(827, 1169)
        Public Property ViewMode As ViewMode
        Public Property UserNames As String()

        ' The caret as a position; setting it moves the caret there with nothing selected.
        Public Property InputPosition As InputPosition
            Get
                Return New InputPosition(SelectionStart)
            End Get
            Set(value As InputPosition)
                MyBase.Select(System.Math.Max(0, System.Math.Min(value.TextPosition, TextLength)), 0)
                RaiseEvent InputPositionChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property EditMode As EditMode
            Get
                Return If(MyBase.ReadOnly, EditMode.ReadOnly, EditMode.Edit)
            End Get
            Set(value As EditMode)
                MyBase.ReadOnly = value <> EditMode.Edit
            End Set
        End Property
        Public Property DocumentTargetMarkers As Boolean
        Public Property ButtonBar As ButtonBar
        Public Property RulerBar As RulerBar
        Public Property VerticalRulerBar As RulerBar
        Public Property StatusBar As StatusBar

        ''' <summary>The headers and footers of the section holding the caret.</summary>
        Public ReadOnly Property HeadersAndFooters As HeaderFooterCollection
            Get
                Return SectionAt(SelectionStart).HeadersAndFooters
            End Get
        End Property

        ''' <summary>Zoom in percent.</summary>
        Public Shadows Property ZoomFactor As Integer
            Get
                Return _zoom
            End Get
            Set(value As Integer)
                _zoom = value
                If IsHandleCreated AndAlso value > 0 Then MyBase.ZoomFactor = value / 100.0F
            End Set
        End Property

        Public ReadOnly Property CanCopy As Boolean
            Get
                Return SelectionLength > 0
            End Get
        End Property

        Public Shadows ReadOnly Property CanPaste As Boolean
            Get
                Return System.Windows.Forms.Clipboard.ContainsText() OrElse System.Windows.Forms.Clipboard.ContainsData(System.Windows.Forms.DataFormats.Rtf)
            End Get
        End Property

        ''' <summary>Number of pages: one more than the page breaks (form feeds) in the text.</summary>
        Public ReadOnly Property Pages As Integer
            Get
                Return Text.Count(Function(c) c = ChrW(12)) + 1
            End Get
        End Property

        Public Function GetPages() As PageCollection
            Dim list As New List(Of Page)
            Dim t = Text, start = 0
            For i = 0 To t.Length
                If i = t.Length OrElse t(i) = ChrW(12) Then
                    Dim len = If(i = t.Length, i - start, i - start + 1)
                    ' A page break ends its page; the page after it exists even while empty, as Pages counts it.
                    list.Add(New Page(list.Count + 1, start + 1, len, SectionAt(start).Number))
                    start = i + 1
                End If
            Next
            Return New PageCollection(list)
        End Function

#Region "Model"
        Private Sub ResetModel()
            Fields.Clear()
            TableList.Clear()
            ImageList.Clear()
            tracked.Clear()
            _targets = Nothing
            SectionList.Clear()
            AddSection(0)
        End Sub

        ''' <summary>Empties the document.</summary>
        Public Sub ResetContents()
            MyBase.Clear()
            ResetModel()
        End Sub

        Friend Function AddSection(start As Integer) As Section
            Dim s = New Section(Me, start)
            Dim at = SectionList.FindIndex(Function(x) x.Start > start)
            If at < 0 Then SectionList.Add(s) Else SectionList.Insert(at, s)
            tracked.Add(s)
            Return s
        End Function

        Friend Function SectionAt(position As Integer) As Section
            Dim found = SectionList(0)
            For Each s In SectionList
                If s.Start <= position Then found = s
            Next
            Return found
        End Function

        Friend Sub TrackItem(t As Object)
            tracked.Add(CType(t, ITracked))
        End Sub

        Friend Sub Untrack(t As Object)
            tracked.Remove(TryCast(t, ITracked))
        End Sub

        Friend Function TextRange(start As Integer, length As Integer) As String
            Dim t = Text
            start = System.Math.Max(0, System.Math.Min(start, t.Length))
            Return t.Substring(start, System.Math.Max(0, System.Math.Min(length, t.Length - start)))
        End Function

        ''' <summary>Replaces a stretch of text, keeping the characters' format of its start, and moves what follows; self (if given) takes the new length.
        ''' An insertion right at the end of a stretch stays outside it, except for grow (a table whose last cell is written).</summary>
        Friend Sub ReplaceRange(start As Integer, length As Integer, newText As String, Optional self As Object = Nothing, Optional grow As Object = Nothing)
            MyBase.Select(start, length)
            SelectedText = newText
            Dim delta = newText.Length - length
            Dim [end] = start + length
            For Each t In tracked
                Dim tEnd = t.RangeStart + t.RangeLength
                If t Is self Then
                    t.RangeLength = newText.Length
                ElseIf t.RangeStart <= start AndAlso [end] <= tEnd AndAlso (start < tEnd OrElse length > 0 OrElse t Is grow) AndAlso Not (length = 0 AndAlso start = t.RangeStart AndAlso t IsNot grow) Then
                    t.RangeLength += delta
                ElseIf t.RangeStart >= [end] Then
                    t.RangeStart += delta
                End If
            Next
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Friend Function InsertField(field As TextField) As Boolean
            If field.Owner IsNot Nothing Then Return False
            Dim txt = field.Text, p = SelectionStart
            ReplaceRange(p, SelectionLength, txt)
            field.Owner = Me
            Dim t = CType(field, ITracked)
            t.RangeStart = p
            t.RangeLength = txt.Length
            Fields.Add(field)
            tracked.Add(field)
            Fields.Sort(Function(a, b) a.Start.CompareTo(b.Start))
            Me.Select(p + txt.Length, 0)
            Return True
        End Function

        Friend Function RemoveField(field As TextField, removeText As Boolean) As Boolean
            If Not Fields.Contains(field) Then Return False
            If removeText Then ReplaceRange(field.Start, field.Length, "")
            Dim keep = field.Text
            Fields.Remove(field)
            tracked.Remove(field)
            field.Owner = Nothing
            field.Text = keep
            Return True
        End Function

        Friend Sub InsertTable(position As Integer, body As String, id As Integer)
            Dim before = If(position > 0 AndAlso Text(position - 1) <> ChrW(10), vbLf, "")
            ReplaceRange(position, 0, before & body & vbLf)
            Dim t As New Table(Me, position + before.Length, body.Length, id)
            TableList.Add(t)
            tracked.Add(t)
        End Sub

        Friend Sub InsertImage(img As Image, position As Integer)
            ReplaceRange(position, 0, ChrW(&HFFFC))
            CType(img, ITracked).RangeStart = position
            ImageList.Add(img)
            tracked.Add(img)
        End Sub

        ''' <summary>Inserts another control's whole content (formatted) in place of the selection, with its fields, tables, pictures and sections.</summary>
        Friend Sub InsertFrom(other As TextControl)
            Dim p = SelectionStart
            Dim otherText = other.Text
            Dim rtf As String = Nothing
            Try
                other.SelectAll()
                rtf = other.SelectedRtf
            Catch
            End Try
            ReplaceRange(p, SelectionLength, "")
            Dim lenBefore = TextLength
            Try
                If String.IsNullOrEmpty(rtf) Then Throw New InvalidOperationException()
                MyBase.Select(p, 0)
                SelectedRtf = rtf
            Catch
                MyBase.Select(p, 0)
                SelectedText = otherText
            End Try
            Dim added = TextLength - lenBefore
            If added <> otherText.Length Then
                ' Formatted paste changed the length (e.g. a trailing line break): fall back to the plain text so positions hold.
                MyBase.Select(p, added)
                SelectedText = otherText
                added = otherText.Length
            End If
            For Each t In tracked
                If t.RangeStart >= p Then t.RangeStart += added
            Next
            For Each f In other.Fields.ToList()
                Dim s = f.Start + p, l = f.Length
                other.Fields.Remove(f)
                f.Owner = Me
                CType(f, ITracked).RangeStart = s
                CType(f, ITracked).RangeLength = l
                Fields.Add(f)
                tracked.Add(f)
            Next
            Fields.Sort(Function(a, b) a.Start.CompareTo(b.Start))
            For Each tb In other.TableList
                Dim t As New Table(Me, tb.Start + p, tb.Length, tb.ID)
                TableList.Add(t)
                tracked.Add(t)
            Next
            For Each im In other.ImageList
                CType(im, ITracked).RangeStart += p
                ImageList.Add(im)
                tracked.Add(im)
            Next
            For Each s In other.SectionList.Skip(1)
                Dim ns = AddSection(s.Start + p)
                ns.Format.Landscape = s.Format.Landscape
            Next
            MyBase.Select(p + added, 0)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Friend Sub ActivateHeaderFooter(hf As HeaderFooter)
            Dim old = activeHeaderFooter
            activeHeaderFooter = hf
            If old IsNot Nothing Then RaiseEvent HeaderFooterDeactivated(Me, New HeaderFooterEventArgs(old))
            If hf IsNot Nothing Then RaiseEvent HeaderFooterActivated(Me, New HeaderFooterEventArgs(hf))
            ShowHeaderFooter(hf)
        End Sub

        ' The header or footer being edited: a captioned box above (headers) or below (footers) the text that takes what is typed.
        Private hfPanel As System.Windows.Forms.Panel
        Private hfLabel As System.Windows.Forms.Label
        Private hfBox As System.Windows.Forms.TextBox
        Private hfRefreshing As Boolean

        Private Sub ShowHeaderFooter(hf As HeaderFooter)
            If hfPanel Is Nothing Then
                hfBox = New System.Windows.Forms.TextBox With {.Multiline = True, .Dock = System.Windows.Forms.DockStyle.Fill}
                hfLabel = New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Left, .Width = 170, .TextAlign = System.Drawing.ContentAlignment.MiddleLeft}
                hfPanel = New System.Windows.Forms.Panel With {.Height = 64, .Visible = False, .BackColor = System.Drawing.SystemColors.Control}
                hfPanel.Controls.Add(hfBox)
                hfPanel.Controls.Add(hfLabel)
                AddHandler hfBox.TextChanged, Sub()
                                                  If activeHeaderFooter IsNot Nothing AndAlso Not hfRefreshing Then activeHeaderFooter.SetTypedText(hfBox.Text.Replace(vbCrLf, vbLf))
                                              End Sub
            End If
            ' Beside the text (docked just before it in its container), so the text's first lines stay in sight.
            Dim holder = If(Parent, CType(Me, System.Windows.Forms.Control))
            If hfPanel.Parent IsNot holder Then
                holder.Controls.Add(hfPanel)
                If holder Is Parent Then holder.Controls.SetChildIndex(hfPanel, holder.Controls.GetChildIndex(Me) + 1)
            End If
            hfPanel.Visible = hf IsNot Nothing
            If hf Is Nothing Then
                Focus()
                Return
            End If
            Dim footer = hf.Type = HeaderFooterType.Footer OrElse hf.Type = HeaderFooterType.FirstPageFooter
            hfPanel.Dock = If(footer, System.Windows.Forms.DockStyle.Bottom, System.Windows.Forms.DockStyle.Top)
            hfLabel.Text = If(footer, "Piè di pagina", "Intestazione") & If(hf.Type = HeaderFooterType.FirstPageHeader OrElse hf.Type = HeaderFooterType.FirstPageFooter, " (prima pagina)", "")
            HeaderFooterChanged(hf)
            hfBox.Focus()
        End Sub

        Friend Sub HeaderFooterChanged(hf As HeaderFooter)
            If hf IsNot activeHeaderFooter OrElse hfBox Is Nothing Then Return
            hfRefreshing = True
            hfBox.Text = hf.GetText().Replace(vbLf, vbCrLf)
            hfBox.Select(hfBox.TextLength, 0)
            hfRefreshing = False
        End Sub
#End Region

#Region "Load and save"
        ''' <summary>Asks for a file (open dialog) and loads it.</summary>
        Public Shadows Sub Load(streamType As StreamType)
            Using dlg As New System.Windows.Forms.OpenFileDialog() With {.Filter = "Documenti|*.docx;*.doc;*.rtf;*.txt;*.htm;*.html|Tutti i file|*.*"}
                If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Load(dlg.FileName, streamType)
            End Using
        End Sub

        ''' <summary>Replaces the document with the file. MSWord and All look at the content: a .docx package, RTF or HTML, else plain text.</summary>
        Public Shadows Sub Load(fileName As String, streamType As StreamType, Optional settings As LoadSettings = Nothing)
            Dim bytes = System.IO.File.ReadAllBytes(fileName)
            Dim kind = Detect(bytes, streamType)
            ResetContents()
            Select Case kind
                Case StreamType.WordprocessingML
                    Using ms As New System.IO.MemoryStream(bytes)
                        DocxConverter.Load(Me, ms, If(settings, New LoadSettings()))
                    End Using
                Case StreamType.RichTextFormat
                    Rtf = System.Text.Encoding.GetEncoding(1252).GetString(bytes)
                Case StreamType.HTMLFormat
                    Text = DocxConverter.HtmlToText(System.Text.Encoding.UTF8.GetString(bytes))
                Case Else
                    Text = DecodeText(bytes)
            End Select
            If settings IsNot Nothing Then settings.PageMargins = PageMargins
            Me.Select(0, 0)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Replaces the document with the content of a string.</summary>
        Public Shadows Sub Load(content As String, stringStreamType As StringStreamType)
            ResetContents()
            Select Case stringStreamType
                Case StringStreamType.RichTextFormat : Rtf = content
                Case StringStreamType.HTMLFormat : Text = DocxConverter.HtmlToText(content)
                Case Else : Text = content
            End Select
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Private Shared Function Detect(bytes As Byte(), asked As StreamType) As StreamType
            Dim isZip = bytes.Length > 3 AndAlso bytes(0) = &H50 AndAlso bytes(1) = &H4B
            Dim head = System.Text.Encoding.ASCII.GetString(bytes, 0, System.Math.Min(bytes.Length, 512)).TrimStart(ChrW(&HFEFF), " "c, ChrW(13), ChrW(10), ChrW(&HEF), ChrW(&HBB), ChrW(&HBF))
            If isZip Then Return StreamType.WordprocessingML
            If head.StartsWith("{\rtf") Then Return StreamType.RichTextFormat
            If head.StartsWith("<") AndAlso head.IndexOf("<html", StringComparison.OrdinalIgnoreCase) >= 0 Then Return StreamType.HTMLFormat
            If bytes.Length > 8 AndAlso bytes(0) = &HD0 AndAlso bytes(1) = &HCF Then Throw New NotSupportedException("Binary Word (.doc) files cannot be read; save them as .docx or .rtf.")
            If asked = StreamType.WordprocessingML Then Throw New System.IO.InvalidDataException("Not a .docx file.")
            Return StreamType.PlainText
        End Function

        Private Shared Function DecodeText(bytes As Byte()) As String
            Try
                Return New System.Text.UTF8Encoding(False, True).GetString(bytes).TrimStart(ChrW(&HFEFF))
            Catch ex As System.Text.DecoderFallbackException
                Return System.Text.Encoding.GetEncoding(1252).GetString(bytes)
            End Try
        End Function

        ''' <summary>Writes the document: .docx for WordprocessingML, RTF for RichTextFormat and MSWord, HTML, plain text, or its text as PDF pages for AdobePDF; All picks by the file's extension.</summary>
        Public Shadows Sub Save(fileName As String, streamType As StreamType)
            If streamType = StreamType.All Then
                Select Case System.IO.Path.GetExtension(fileName).ToLowerInvariant()
                    Case ".docx" : streamType = StreamType.WordprocessingML
                    Case ".rtf", ".doc" : streamType = StreamType.RichTextFormat
                    Case ".htm", ".html" : streamType = StreamType.HTMLFormat
                    Case Else : streamType = StreamType.PlainText
                End Select
            End If
            Select Case streamType
                Case StreamType.WordprocessingML
                    Using fs = System.IO.File.Create(fileName)
                        DocxConverter.Save(Me, fs)
                    End Using
                Case StreamType.RichTextFormat, StreamType.MSWord
                    System.IO.File.WriteAllText(fileName, Rtf, System.Text.Encoding.GetEncoding(1252))
                Case StreamType.HTMLFormat
                    System.IO.File.WriteAllText(fileName, DocxConverter.ToHtml(Me), System.Text.Encoding.UTF8)
                Case StreamType.PlainText, StreamType.PlainAnsiText
                    System.IO.File.WriteAllText(fileName, Text.Replace(ChrW(&HFFFC), "").Replace(vbLf, vbCrLf))
                Case StreamType.AdobePDF
                    SalvaPdf(fileName)
                Case Else
                    Throw New NotSupportedException("Saving as " & streamType.ToString() & " is not available.")
            End Select
        End Sub

        Public Shadows Sub Save(ByRef content As String, stringStreamType As StringStreamType)
            Select Case stringStreamType
                Case StringStreamType.RichTextFormat : content = Rtf
                Case StringStreamType.HTMLFormat : content = DocxConverter.ToHtml(Me)
                Case Else : content = Text
            End Select
        End Sub
#End Region

#Region "Commands"
        ''' <summary>Opens the search dialog (find next, case-insensitive).</summary>
        Public Shadows Sub Find()
            Dim what = Microsoft.VisualBasic.Interaction.InputBox("Trova:", "Trova", SelectedText)
            If String.IsNullOrEmpty(what) Then Return
            Dim at = MyBase.Find(what, System.Math.Min(SelectionStart + SelectionLength, TextLength), System.Windows.Forms.RichTextBoxFinds.None)
            If at < 0 Then at = MyBase.Find(what, 0, System.Windows.Forms.RichTextBoxFinds.None)
            If at >= 0 Then ScrollToCaret()
        End Sub

        Public Sub FontDialog()
            Using d As New System.Windows.Forms.FontDialog() With {.Font = If(SelectionFont, Font), .ShowColor = True, .Color = SelectionColor}
                If d.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    SelectionFont = d.Font
                    SelectionColor = d.Color
                End If
            End Using
        End Sub

        Public Sub ParagraphFormatDialog()
            Dim a = Microsoft.VisualBasic.Interaction.InputBox("Allineamento (0 sinistra, 1 destra, 2 centro):", "Paragrafo", CStr(CInt(Selection.ParagraphFormat.Alignment)))
            Dim v As Integer
            If Integer.TryParse(a, v) Then Selection.ParagraphFormat.Alignment = CType(v, HorizontalAlignment)
        End Sub

        Public Sub ListFormatDialog()
            SelectionBullet = Not SelectionBullet
        End Sub

        Public Sub TableFormatDialog()
        End Sub

        Public Sub TextFrameAttributesDialog()
        End Sub

        Public Sub ImageAttributesDialog()
        End Sub

        Private Function MakePrintDocument(docName As String) As System.Drawing.Printing.PrintDocument
            Dim pd As New System.Drawing.Printing.PrintDocument With {.DocumentName = docName}
            Dim lines As New List(Of String)
            Dim pageTexts As List(Of String) = Nothing
            Dim index = 0
            AddHandler pd.BeginPrint, Sub(s, e)
                                          pageTexts = Text.Replace(ChrW(&HFFFC), "").Split(ChrW(12)).ToList()
                                          index = 0
                                          lines.Clear()
                                      End Sub
            AddHandler pd.PrintPage, Sub(s, e)
                                         Dim area = e.MarginBounds
                                         If lines.Count = 0 AndAlso index < pageTexts.Count Then
                                             lines.AddRange(pageTexts(index).Split(ChrW(10)))
                                             index += 1
                                         End If
                                         Dim y = CSng(area.Top)
                                         Dim f = Font
                                         Dim footer = HeadersAndFooters.GetItem(HeaderFooterType.Footer)
                                         While lines.Count > 0
                                             Dim h = e.Graphics.MeasureString(If(lines(0) = "", " ", lines(0)), f, area.Width).Height
                                             If y + h > area.Bottom AndAlso y > area.Top Then Exit While
                                             e.Graphics.DrawString(lines(0), f, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(area.Left, y, area.Width, h))
                                             y += h
                                             lines.RemoveAt(0)
                                         End While
                                         If footer IsNot Nothing Then e.Graphics.DrawString(footer.GetText(index, pageTexts.Count), f, System.Drawing.Brushes.Black, area.Left, area.Bottom + 4)
                                         e.HasMorePages = lines.Count > 0 OrElse index < pageTexts.Count
                                     End Sub
            Return pd
        End Function

        ''' <summary>Prints the text, a page for each page break, lines wrapped to the margins.</summary>
        Public Sub Print(docName As String)
            Using pd = MakePrintDocument(docName)
                pd.Print()
            End Using
        End Sub

        Public Sub PrintPreview(docName As String)
            Using pd = MakePrintDocument(docName), dlg As New System.Windows.Forms.PrintPreviewDialog() With {.Document = pd}
                dlg.ShowDialog()
            End Using
        End Sub
#End Region

#Region "Events"
        ' A click in the main text leaves the header or footer being edited.
        Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
            If activeHeaderFooter IsNot Nothing Then ActivateHeaderFooter(Nothing)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            RaiseEvent InputPositionChanged(Me, e)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent Changed(Me, e)
        End Sub

        Protected Overrides Sub OnMouseClick(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim p = GetCharIndexFromPosition(e.Location)
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                Dim img = ImageList.FirstOrDefault(Function(i) i.Start = p)
                If img IsNot Nothing Then RaiseEvent ImageRightClicked(Me, New ImageEventArgs(img))
                Return
            End If
            Dim f = Fields.FirstOrDefault(Function(x) p >= x.Start AndAlso p < x.Start + x.Length)
            If f Is Nothing Then Return
            If TypeOf f Is HypertextLink Then
                RaiseEvent HypertextLinkClicked(Me, New HypertextLinkEventArgs(CType(f, HypertextLink)))
            ElseIf TypeOf f Is DocumentLink Then
                RaiseEvent DocumentLinkClicked(Me, New DocumentLinkEventArgs(CType(f, DocumentLink)))
            Else
                RaiseEvent TextFieldClicked(Me, New TextFieldEventArgs(f))
            End If
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If _zoom > 0 AndAlso _zoom <> 100 Then MyBase.ZoomFactor = _zoom / 100.0F
        End Sub
#End Region
        Public Property TextBackColor As System.Drawing.Color
    End Class
End Namespace
