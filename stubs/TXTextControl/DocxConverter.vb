' Part of the TXTextControl stand-in: moves a TextControl's content to and from .docx (runs with font, size, style and colour; MERGEFIELDs as application fields; tables; page and section breaks; pictures; headers/footers) and to/from simple HTML.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace TXTextControl
    Friend NotInheritable Class DocxConverter
        Private Sub New()
        End Sub

#Region "Load"
        Public Shared Sub Load(tc As TextControl, stream As System.IO.Stream, settings As LoadSettings)
            Using pkg = WordprocessingDocument.Open(stream, False)
                Dim body = pkg.MainDocumentPart.Document.Body
                Dim els = body.ChildElements.ToList()
                For i = 0 To els.Count - 1
                    Dim el = els(i)
                    If TypeOf el Is W.Paragraph Then
                        Dim xp = CType(el, W.Paragraph)
                        ReadParagraph(tc, xp, settings)
                        Dim sp = xp.ParagraphProperties?.SectionProperties
                        If sp IsNot Nothing AndAlso i < els.Count - 1 Then
                            tc.SectionList.Last().Format.Landscape = IsLandscape(sp)
                            Append(tc, vbFormFeed, Nothing, System.Drawing.Color.Empty)
                            tc.AddSection(tc.TextLength)
                        ElseIf i < els.Count - 1 AndAlso Not TypeOf els(i + 1) Is W.SectionProperties AndAlso Not tc.Text.EndsWith(vbFormFeed) Then
                            Append(tc, vbLf, Nothing, System.Drawing.Color.Empty)
                        End If
                    ElseIf TypeOf el Is W.Table Then
                        Dim start = tc.TextLength
                        Dim campi As New List(Of Tuple(Of String, Integer, Integer))
                        Dim sb As New System.Text.StringBuilder()
                        For Each r In el.Elements(Of W.TableRow)()
                            If sb.Length > 0 Then sb.Append(vbLf)
                            Dim primaCella = True
                            For Each c In r.Elements(Of W.TableCell)()
                                If Not primaCella Then sb.Append(vbTab)
                                primaCella = False
                                Dim primoPar = True
                                For Each p In c.Elements(Of W.Paragraph)()
                                    If Not primoPar Then sb.Append(" ")
                                    primoPar = False
                                    CellText(p, sb, campi)
                                Next
                            Next
                        Next
                        Dim text = sb.ToString()
                        Append(tc, text, Nothing, System.Drawing.Color.Empty)
                        For Each f In campi
                            AddField(tc, f.Item1, start + f.Item2, f.Item3, tc.Font, System.Drawing.Color.Empty, settings)
                        Next
                        Dim t As New Table(tc, start, text.Length, tc.TableList.Count + 10)
                        tc.TableList.Add(t)
                        tc.TrackItem(t)
                        If i < els.Count - 1 Then Append(tc, vbLf, Nothing, System.Drawing.Color.Empty)
                    ElseIf TypeOf el Is W.SectionProperties Then
                        tc.SectionList.Last().Format.Landscape = IsLandscape(CType(el, W.SectionProperties))
                        ReadHeadersFooters(tc, pkg.MainDocumentPart, CType(el, W.SectionProperties))
                    End If
                Next
                tc.Fields.Sort(Function(a, b) a.Start.CompareTo(b.Start))
            End Using
        End Sub

        Private Shared Function IsLandscape(sp As W.SectionProperties) As Boolean
            Dim o = sp.GetFirstChild(Of W.PageSize)()?.Orient
            Return o IsNot Nothing AndAlso o.Value = W.PageOrientationValues.Landscape
        End Function

        Private Shared Sub ReadHeadersFooters(tc As TextControl, main As MainDocumentPart, sp As W.SectionProperties)
            Dim sec = tc.SectionList(0)
            For Each r In sp.Elements(Of W.FooterReference)().Where(Function(x) x.Type Is Nothing OrElse x.Type.Value = W.HeaderFooterValues.Default)
                Dim part = TryCast(main.GetPartById(r.Id), FooterPart)
                If part IsNot Nothing Then ReadHf(sec, HeaderFooterType.Footer, part.Footer)
            Next
            For Each r In sp.Elements(Of W.HeaderReference)().Where(Function(x) x.Type Is Nothing OrElse x.Type.Value = W.HeaderFooterValues.Default)
                Dim part = TryCast(main.GetPartById(r.Id), HeaderPart)
                If part IsNot Nothing Then ReadHf(sec, HeaderFooterType.Header, part.Header)
            Next
        End Sub

        Private Shared Sub ReadHf(sec As Section, kind As HeaderFooterType, root As OpenXmlElement)
            sec.HeadersAndFooters.Add(kind)
            Dim hf = sec.HeadersAndFooters.GetItem(kind)
            Dim first = True
            For Each p In root.Elements(Of W.Paragraph)()
                If Not first Then hf.Parts.Add(vbLf)
                first = False
                Dim code As String = Nothing
                For Each el In p.Descendants()
                    If TypeOf el Is W.FieldCode Then
                        code = el.InnerText.Trim().ToUpperInvariant()
                    ElseIf TypeOf el Is W.FieldChar AndAlso CType(el, W.FieldChar).FieldCharType.Value = W.FieldCharValues.End Then
                        If code IsNot Nothing AndAlso code.StartsWith("PAGE") Then hf.PageNumberFields.Add(New PageNumberField())
                        If code IsNot Nothing AndAlso code.StartsWith("NUMPAGES") Then hf.PageNumberFields.Add(New PageNumberField() With {.ShowNumberOfPages = True})
                        code = Nothing
                    ElseIf TypeOf el Is W.Text AndAlso code Is Nothing Then
                        hf.Parts.Add(el.InnerText)
                    ElseIf TypeOf el Is W.SimpleField Then
                        Dim ins = CType(el, W.SimpleField).Instruction?.Value?.Trim().ToUpperInvariant()
                        If ins IsNot Nothing AndAlso ins.StartsWith("PAGE") Then hf.PageNumberFields.Add(New PageNumberField())
                        If ins IsNot Nothing AndAlso ins.StartsWith("NUMPAGES") Then hf.PageNumberFields.Add(New PageNumberField() With {.ShowNumberOfPages = True})
                    End If
                Next
            Next
        End Sub

        Private Shared Sub ReadParagraph(tc As TextControl, xp As W.Paragraph, settings As LoadSettings)
            Dim paraStart = tc.TextLength
            Dim inField = False, inResult = False, code As New System.Text.StringBuilder(), fieldStart = 0
            ' runs and simple fields (w:fldSimple) in document order; a simple field's own runs are its shown text
            For Each el In xp.Descendants().Where(Function(x) (TypeOf x Is W.Run AndAlso Not x.Ancestors(Of W.SimpleField)().Any()) OrElse TypeOf x Is W.SimpleField).ToList()
                If TypeOf el Is W.SimpleField Then
                    Dim sf = CType(el, W.SimpleField)
                    Dim s = tc.TextLength
                    Append(tc, sf.InnerText, tc.Font, System.Drawing.Color.Empty)
                    AddField(tc, sf.Instruction?.Value, s, tc.TextLength - s, tc.Font, System.Drawing.Color.Empty, settings)
                    Continue For
                End If
                Dim r = CType(el, W.Run)
                Dim rp = r.RunProperties
                Dim font = FontOf(rp, tc.Font)
                Dim col = ColorOf(rp)
                For Each c In r.ChildElements
                    If TypeOf c Is W.FieldChar Then
                        Dim k = CType(c, W.FieldChar).FieldCharType.Value
                        If k = W.FieldCharValues.Begin Then
                            inField = True : inResult = False : code.Clear() : fieldStart = tc.TextLength
                        ElseIf k = W.FieldCharValues.Separate Then
                            inResult = True
                        ElseIf k = W.FieldCharValues.End AndAlso inField Then
                            AddField(tc, code.ToString(), fieldStart, tc.TextLength - fieldStart, font, col, settings)
                            inField = False : inResult = False
                        End If
                    ElseIf TypeOf c Is W.FieldCode Then
                        code.Append(c.InnerText)
                    ElseIf inField AndAlso Not inResult Then
                        Continue For
                    ElseIf TypeOf c Is W.Text Then
                        Append(tc, c.InnerText, font, col)
                    ElseIf TypeOf c Is W.TabChar Then
                        Append(tc, vbTab, font, col)
                    ElseIf TypeOf c Is W.Break Then
                        Dim bt = CType(c, W.Break).Type
                        Append(tc, If(bt IsNot Nothing AndAlso bt.Value = W.BreakValues.Page, vbFormFeed, vbVerticalTab), font, col)
                    End If
                Next
            Next
            Dim jc = xp.ParagraphProperties?.Justification?.Val
            If jc IsNot Nothing AndAlso tc.TextLength > paraStart Then
                tc.Select(paraStart, tc.TextLength - paraStart)
                tc.SelectionAlignment = If(jc.Value = W.JustificationValues.Center, System.Windows.Forms.HorizontalAlignment.Center, If(jc.Value = W.JustificationValues.Right OrElse jc.Value = W.JustificationValues.End, System.Windows.Forms.HorizontalAlignment.Right, System.Windows.Forms.HorizontalAlignment.Left))
            End If
        End Sub

        ''' <summary>A table cell's paragraph: its shown text (field codes left out) into sb, each field as (code, offset in sb, length).</summary>
        Private Shared Sub CellText(xp As W.Paragraph, sb As System.Text.StringBuilder, campi As List(Of Tuple(Of String, Integer, Integer)))
            Dim inField = False, inResult = False, code As New System.Text.StringBuilder(), fieldStart = 0
            For Each el In xp.Descendants()
                If TypeOf el Is W.SimpleField Then
                    Dim sf = CType(el, W.SimpleField)
                    campi.Add(Tuple.Create(sf.Instruction?.Value, sb.Length, sf.InnerText.Length))
                ElseIf TypeOf el Is W.FieldChar Then
                    Dim k = CType(el, W.FieldChar).FieldCharType.Value
                    If k = W.FieldCharValues.Begin Then
                        inField = True : inResult = False : code.Clear() : fieldStart = sb.Length
                    ElseIf k = W.FieldCharValues.Separate Then
                        inResult = True
                    ElseIf k = W.FieldCharValues.End AndAlso inField Then
                        campi.Add(Tuple.Create(code.ToString(), fieldStart, sb.Length - fieldStart))
                        inField = False : inResult = False
                    End If
                ElseIf TypeOf el Is W.FieldCode Then
                    code.Append(el.InnerText)
                ElseIf TypeOf el Is W.Text AndAlso (Not inField OrElse inResult) Then
                    sb.Append(el.InnerText)
                End If
            Next
        End Sub

        ''' <summary>A MERGEFIELD (or form field) becomes an application field over its shown text; «name» is shown when the result was empty.</summary>
        Private Shared Sub AddField(tc As TextControl, code As String, start As Integer, length As Integer, font As System.Drawing.Font, col As System.Drawing.Color, settings As LoadSettings)
            Dim words = If(code, "").Trim().Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length = 0 Then Return
            Dim kind = words(0).ToUpperInvariant()
            If settings.ApplicationFieldFormat = ApplicationFieldFormat.None Then Return
            If kind <> "MERGEFIELD" AndAlso Not kind.StartsWith("FORM") Then Return
            Dim pars = words.Skip(1).Select(Function(w) w.Trim(""""c)).ToArray()
            If length = 0 AndAlso pars.Length > 0 Then
                tc.Select(start, 0)
                Append(tc, "«" & pars(0) & "»", font, col, start)
                length = pars(0).Length + 2
            End If
            Dim f As New ApplicationField(kind, If(pars.Length > 0, pars(0), ""), pars) With {.Owner = tc}
            Dim t = CType(f, ITracked)
            t.RangeStart = start
            t.RangeLength = length
            tc.Fields.Add(f)
            tc.TrackItem(f)
        End Sub

        Private Shared Sub Append(tc As TextControl, text As String, font As System.Drawing.Font, col As System.Drawing.Color, Optional at As Integer = -1)
            tc.Select(If(at < 0, tc.TextLength, at), 0)
            If font IsNot Nothing Then tc.SelectionFont = font
            tc.SelectionColor = If(col.IsEmpty, System.Drawing.Color.Black, col)
            tc.SelectedText = text
        End Sub

        Private Shared Function FontOf(rp As W.RunProperties, baseFont As System.Drawing.Font) As System.Drawing.Font
            Dim name = If(rp?.RunFonts?.Ascii?.Value, baseFont.Name)
            Dim size = baseFont.SizeInPoints
            Dim sz = rp?.FontSize?.Val?.Value
            Dim v As Single
            If sz IsNot Nothing AndAlso Single.TryParse(sz, v) Then size = v / 2
            Dim style = System.Drawing.FontStyle.Regular
            If rp?.Bold IsNot Nothing AndAlso (rp.Bold.Val Is Nothing OrElse rp.Bold.Val.Value) Then style = style Or System.Drawing.FontStyle.Bold
            If rp?.Italic IsNot Nothing AndAlso (rp.Italic.Val Is Nothing OrElse rp.Italic.Val.Value) Then style = style Or System.Drawing.FontStyle.Italic
            If rp?.Underline?.Val IsNot Nothing AndAlso rp.Underline.Val.Value <> W.UnderlineValues.None Then style = style Or System.Drawing.FontStyle.Underline
            Try
                Return New System.Drawing.Font(name, size, style, System.Drawing.GraphicsUnit.Point)
            Catch
                Return baseFont
            End Try
        End Function

        Private Shared Function ColorOf(rp As W.RunProperties) As System.Drawing.Color
            Dim hex = rp?.Color?.Val?.Value
            Dim v As Integer
            If hex Is Nothing OrElse hex.Length <> 6 OrElse Not Integer.TryParse(hex, System.Globalization.NumberStyles.HexNumber, Nothing, v) Then Return System.Drawing.Color.Empty
            Return System.Drawing.Color.FromArgb((v >> 16) And 255, (v >> 8) And 255, v And 255)
        End Function
#End Region

#Region "Save"
        Public Shared Sub Save(tc As TextControl, stream As System.IO.Stream)
            Dim text = tc.Text
            Using pkg = WordprocessingDocument.Create(stream, WordprocessingDocumentType.Document)
                Dim main = pkg.AddMainDocumentPart()
                Dim body As New W.Body()
                Dim para As New W.Paragraph()
                Dim paraStart = 0
                Dim imageNo = 0
                Dim i = 0
                While i < text.Length
                    Dim tb = tc.TableList.FirstOrDefault(Function(t) t.Start = i AndAlso t.Length > 0)
                    If tb IsNot Nothing Then
                        If para.HasChildren Then body.Append(Finish(tc, para, paraStart))
                        body.Append(WriteTable(tc, tb))
                        i = tb.Start + tb.Length
                        If i < text.Length AndAlso text(i) = ChrW(10) Then i += 1
                        para = New W.Paragraph() : paraStart = i
                        Continue While
                    End If
                    Dim f = tc.Fields.OfType(Of ApplicationField).FirstOrDefault(Function(x) x.Start = i AndAlso x.Length > 0)
                    If f IsNot Nothing Then
                        Dim rp = RunPropsAt(tc, i)
                        Dim instr = " " & f.TypeName & " " & String.Join(" ", If(f.Parameters.Length > 0, f.Parameters, {f.Name})) & " "
                        para.Append(RunOf(rp, New W.FieldChar With {.FieldCharType = W.FieldCharValues.Begin}))
                        para.Append(RunOf(rp, New W.FieldCode(instr) With {.Space = SpaceProcessingModeValues.Preserve}))
                        para.Append(RunOf(rp, New W.FieldChar With {.FieldCharType = W.FieldCharValues.Separate}))
                        para.Append(RunOf(rp, New W.Text(Clean(f.Text)) With {.Space = SpaceProcessingModeValues.Preserve}))
                        para.Append(RunOf(rp, New W.FieldChar With {.FieldCharType = W.FieldCharValues.End}))
                        i += f.Length
                        Continue While
                    End If
                    Dim ch = text(i)
                    If ch = ChrW(10) Then
                        body.Append(Finish(tc, para, paraStart))
                        para = New W.Paragraph() : paraStart = i + 1
                        i += 1
                        Continue While
                    End If
                    If ch = ChrW(12) Then
                        Dim sec = tc.SectionList.FirstOrDefault(Function(s) s.Start = i + 1)
                        If sec IsNot Nothing Then
                            Dim prev = tc.SectionAt(i)
                            para = Finish(tc, para, paraStart)
                            para.ParagraphProperties = If(para.ParagraphProperties, New W.ParagraphProperties())
                            para.ParagraphProperties.Append(SectionProps(prev, main))
                        Else
                            para.Append(New W.Run(New W.Break With {.Type = W.BreakValues.Page}))
                            para = Finish(tc, para, paraStart)
                        End If
                        body.Append(para)
                        para = New W.Paragraph() : paraStart = i + 1
                        i += 1
                        Continue While
                    End If
                    If ch = ChrW(&HFFFC) Then
                        Dim img = tc.ImageList.FirstOrDefault(Function(x) x.Start = i)
                        If img IsNot Nothing AndAlso img.Picture IsNot Nothing Then
                            imageNo += 1
                            para.Append(PictureRun(main, img, imageNo))
                        End If
                        i += 1
                        Continue While
                    End If
                    ' A run: characters up to the next special one that share the format of the first.
                    Dim j = i + 1
                    Dim stopAt = NextStop(tc, text, i)
                    Dim rpI = RunPropsAt(tc, i)
                    Dim key = If(rpI Is Nothing, "", rpI.OuterXml)
                    While j < stopAt
                        Dim rpJ = RunPropsAt(tc, j)
                        If If(rpJ Is Nothing, "", rpJ.OuterXml) <> key Then Exit While
                        j += 1
                    End While
                    Dim run As New W.Run()
                    If rpI IsNot Nothing Then run.Append(rpI)
                    Dim piece = text.Substring(i, j - i)
                    Dim parts = piece.Split(ChrW(9))
                    For k = 0 To parts.Length - 1
                        If k > 0 Then run.Append(New W.TabChar())
                        Dim lines = parts(k).Split(ChrW(11))
                        For m = 0 To lines.Length - 1
                            If m > 0 Then run.Append(New W.Break())
                            If lines(m) <> "" Then run.Append(New W.Text(Clean(lines(m))) With {.Space = SpaceProcessingModeValues.Preserve})
                        Next
                    Next
                    para.Append(run)
                    i = j
                End While
                body.Append(Finish(tc, para, paraStart))
                body.Append(SectionProps(tc.SectionList.Last(), main))
                main.Document = New W.Document(body)
                main.Document.Save()
            End Using
        End Sub

        ''' <summary>Where the run starting at i must stop at the latest: the next line/page break, picture, field or table.</summary>
        Private Shared Function NextStop(tc As TextControl, text As String, i As Integer) As Integer
            Dim s = text.IndexOfAny({ChrW(10), ChrW(12), ChrW(&HFFFC)}, i)
            If s < 0 Then s = text.Length
            For Each f In tc.Fields
                If f.Start > i AndAlso f.Start < s Then s = f.Start
            Next
            For Each t In tc.TableList
                If t.Start > i AndAlso t.Start < s Then s = t.Start
            Next
            Return s
        End Function

        Private Shared Function Finish(tc As TextControl, para As W.Paragraph, paraStart As Integer) As W.Paragraph
            If paraStart < tc.TextLength Then
                tc.Select(paraStart, 0)
                Dim a = System.Windows.Forms.HorizontalAlignment.Left
                Try
                    a = tc.SelectionAlignment
                Catch ex As NullReferenceException
                    ' Mono's RichTextBox can fail here on some lines; left is kept.
                End Try
                If a <> System.Windows.Forms.HorizontalAlignment.Left Then
                    para.PrependChild(New W.ParagraphProperties(New W.Justification With {.Val = If(a = System.Windows.Forms.HorizontalAlignment.Center, W.JustificationValues.Center, W.JustificationValues.Right)}))
                End If
            End If
            Return para
        End Function

        ''' <summary>Text without the control characters XML cannot hold.</summary>
        Private Shared Function Clean(s As String) As String
            Return New String(s.Where(Function(c) c >= " "c OrElse c = ChrW(9)).ToArray())
        End Function

        Private Shared Function RunOf(rp As W.RunProperties, child As OpenXmlElement) As W.Run
            Dim r As New W.Run()
            If rp IsNot Nothing Then r.Append(rp.CloneNode(True))
            r.Append(child)
            Return r
        End Function

        Private Shared Function RunPropsAt(tc As TextControl, i As Integer) As W.RunProperties
            tc.Select(i, 1)
            Dim f = If(tc.SelectionFont, tc.Font)
            Dim c = tc.SelectionColor
            Dim rp As New W.RunProperties(New W.RunFonts With {.Ascii = f.Name, .HighAnsi = f.Name})
            If f.Bold Then rp.Append(New W.Bold())
            If f.Italic Then rp.Append(New W.Italic())
            If Not c.IsEmpty AndAlso c.ToArgb() <> System.Drawing.Color.Black.ToArgb() Then rp.Append(New W.Color With {.Val = c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")})
            rp.Append(New W.FontSize With {.Val = CStr(CInt(f.SizeInPoints * 2))})
            If f.Underline Then rp.Append(New W.Underline With {.Val = W.UnderlineValues.Single})
            Return rp
        End Function

        Private Shared Function WriteTable(tc As TextControl, t As Table) As W.Table
            Dim grid = t.Grid()
            Dim cols = grid.Max(Function(r) r.Length)
            Dim width = 9000 \ System.Math.Max(1, cols)
            Dim border = Function() New W.TableBorders(New W.TopBorder With {.Val = W.BorderValues.Single, .Size = 4UI}, New W.LeftBorder With {.Val = W.BorderValues.Single, .Size = 4UI}, New W.BottomBorder With {.Val = W.BorderValues.Single, .Size = 4UI}, New W.RightBorder With {.Val = W.BorderValues.Single, .Size = 4UI}, New W.InsideHorizontalBorder With {.Val = W.BorderValues.Single, .Size = 4UI}, New W.InsideVerticalBorder With {.Val = W.BorderValues.Single, .Size = 4UI})
            Dim xt As New W.Table(New W.TableProperties(border()), New W.TableGrid(Enumerable.Range(0, cols).Select(Function(k) New W.GridColumn With {.Width = CStr(width)})))
            For r = 0 To grid.Count - 1
                Dim tr As New W.TableRow()
                For c = 0 To cols - 1
                    Dim txt = If(c < grid(r).Length, grid(r)(c), "")
                    Dim p As New W.Paragraph()
                    If txt <> "" Then
                        Dim cell = t.Cells.GetItem(r + 1, c + 1)
                        p.Append(RunOf(RunPropsAt(tc, cell.Start), New W.Text(Clean(txt)) With {.Space = SpaceProcessingModeValues.Preserve}))
                    End If
                    Dim tp As New W.TableCellProperties(New W.TableCellWidth With {.Width = CStr(width), .Type = W.TableWidthUnitValues.Dxa})
                    Dim fmt = t.FormatOf(r + 1, c + 1)
                    tp.Append(New W.TableCellVerticalAlignment With {.Val = If(fmt.VerticalAlignment = VerticalAlignment.Center, W.TableVerticalAlignmentValues.Center, If(fmt.VerticalAlignment = VerticalAlignment.Bottom, W.TableVerticalAlignmentValues.Bottom, W.TableVerticalAlignmentValues.Top))})
                    tr.Append(New W.TableCell(tp, p))
                Next
                xt.Append(tr)
            Next
            Return xt
        End Function

        Private Shared Function SectionProps(sec As Section, main As MainDocumentPart) As W.SectionProperties
            Dim sp As New W.SectionProperties()
            For Each hf As HeaderFooter In sec.HeadersAndFooters
                If hf.Type = HeaderFooterType.Header Then
                    Dim part = main.AddNewPart(Of HeaderPart)()
                    part.Header = New W.Header(HfParagraph(hf))
                    sp.Append(New W.HeaderReference With {.Type = W.HeaderFooterValues.Default, .Id = main.GetIdOfPart(part)})
                ElseIf hf.Type = HeaderFooterType.Footer Then
                    Dim part = main.AddNewPart(Of FooterPart)()
                    part.Footer = New W.Footer(HfParagraph(hf))
                    sp.Append(New W.FooterReference With {.Type = W.HeaderFooterValues.Default, .Id = main.GetIdOfPart(part)})
                End If
            Next
            If sec.Format.Landscape Then
                sp.Append(New W.PageSize With {.Width = 16838UI, .Height = 11906UI, .Orient = W.PageOrientationValues.Landscape})
            Else
                sp.Append(New W.PageSize With {.Width = 11906UI, .Height = 16838UI})
            End If
            sp.Append(New W.PageMargin With {.Top = 1134, .Bottom = 1134, .Left = 1134UI, .Right = 1134UI, .Header = 708UI, .Footer = 708UI, .Gutter = 0UI})
            Return sp
        End Function

        Private Shared Function HfParagraph(hf As HeaderFooter) As W.Paragraph
            Dim rp = New W.RunProperties(New W.RunFonts With {.Ascii = hf.FontName, .HighAnsi = hf.FontName}, New W.FontSize With {.Val = CStr(hf.FontSize \ 10)})
            Dim p As New W.Paragraph(New W.ParagraphProperties(New W.Justification With {.Val = If(hf.Alignment = HorizontalAlignment.Center, W.JustificationValues.Center, If(hf.Alignment = HorizontalAlignment.Right, W.JustificationValues.Right, W.JustificationValues.Left))}))
            For Each part In hf.Parts
                If TypeOf part Is PageNumberField Then
                    p.Append(New W.SimpleField(New W.Run(rp.CloneNode(True), New W.Text("1"))) With {.Instruction = If(CType(part, PageNumberField).ShowNumberOfPages, " NUMPAGES ", " PAGE ")})
                Else
                    Dim lines = CStr(part).Replace(vbCrLf, vbLf).Split(ChrW(10))
                    For k = 0 To lines.Length - 1
                        If k > 0 Then p.Append(New W.Run(New W.Break()))
                        p.Append(New W.Run(rp.CloneNode(True), New W.Text(lines(k)) With {.Space = SpaceProcessingModeValues.Preserve}))
                    Next
                End If
            Next
            Return p
        End Function

        ''' <summary>An inline picture run (PNG), sized from the picture and its scaling.</summary>
        Private Shared Function PictureRun(main As MainDocumentPart, img As Image, n As Integer) As W.Run
            Dim part = main.AddImagePart(ImagePartType.Png)
            Using ms As New System.IO.MemoryStream()
                img.Picture.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                ms.Position = 0
                part.FeedData(ms)
            End Using
            Dim dpi = If(img.Picture.HorizontalResolution > 0, img.Picture.HorizontalResolution, 96.0F)
            Dim cx = CLng(img.Picture.Width / dpi * 914400 * img.HorizontalScaling / 100)
            Dim cy = CLng(img.Picture.Height / dpi * 914400 * img.VerticalScaling / 100)
            Dim xml = String.Format("<w:drawing xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main""><wp:inline xmlns:wp=""http://schemas.openxmlformats.org/drawingml/2006/wordprocessingDrawing""><wp:extent cx=""{0}"" cy=""{1}""/><wp:docPr id=""{2}"" name=""Picture {2}""/><a:graphic xmlns:a=""http://schemas.openxmlformats.org/drawingml/2006/main""><a:graphicData uri=""http://schemas.openxmlformats.org/drawingml/2006/picture""><pic:pic xmlns:pic=""http://schemas.openxmlformats.org/drawingml/2006/picture""><pic:nvPicPr><pic:cNvPr id=""{2}"" name=""image{2}.png""/><pic:cNvPicPr/></pic:nvPicPr><pic:blipFill><a:blip r:embed=""{3}"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""/><a:stretch><a:fillRect/></a:stretch></pic:blipFill><pic:spPr><a:xfrm><a:off x=""0"" y=""0""/><a:ext cx=""{0}"" cy=""{1}""/></a:xfrm><a:prstGeom prst=""rect""><a:avLst/></a:prstGeom></pic:spPr></pic:pic></a:graphicData></a:graphic></wp:inline></w:drawing>", cx, cy, n, main.GetIdOfPart(part))
            Return New W.Run(New W.Drawing(xml))
        End Function
#End Region

#Region "HTML"
        ''' <summary>The text of an HTML page: tags dropped, block ends and &lt;br&gt; as line breaks, entities decoded.</summary>
        Public Shared Function HtmlToText(html As String) As String
            Dim s = System.Text.RegularExpressions.Regex.Replace(html, "<(script|style|head)[^>]*>.*?</\1>", "", System.Text.RegularExpressions.RegexOptions.Singleline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            s = System.Text.RegularExpressions.Regex.Replace(s, "\s+", " ")
            s = System.Text.RegularExpressions.Regex.Replace(s, "<br\s*/?>|</(p|div|h[1-6]|li|tr)>", vbLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            s = System.Text.RegularExpressions.Regex.Replace(s, "</t[dh]>", vbTab, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            s = System.Text.RegularExpressions.Regex.Replace(s, "<[^>]+>", "")
            s = System.Net.WebUtility.HtmlDecode(s)
            Return String.Join(vbLf, s.Split(ChrW(10)).Select(Function(l) l.Trim())).Trim(ChrW(10))
        End Function

        ''' <summary>The document as an HTML page: a paragraph per line, bold/italic/colour kept per character run.</summary>
        Public Shared Function ToHtml(tc As TextControl) As String
            Dim sb As New System.Text.StringBuilder("<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""utf-8""></head><body>" & vbLf)
            Dim text = tc.Text.Replace(ChrW(&HFFFC), "")
            Dim pos = 0
            For Each line In text.Split(ChrW(10))
                sb.Append("<p>")
                Dim i = 0
                While i < line.Length
                    Dim rp = RunPropsAt(tc, pos + i)
                    Dim j = i + 1
                    While j < line.Length AndAlso RunPropsAt(tc, pos + j).OuterXml = rp.OuterXml
                        j += 1
                    End While
                    Dim piece = System.Net.WebUtility.HtmlEncode(line.Substring(i, j - i)).Replace(ChrW(12), "</p><p style=""page-break-before:always"">")
                    Dim style = "font-family:'" & rp.RunFonts.Ascii.Value & "';font-size:" & (CInt(rp.FontSize.Val.Value) / 2).ToString(System.Globalization.CultureInfo.InvariantCulture) & "pt"
                    If rp.Color IsNot Nothing Then style &= ";color:#" & rp.Color.Val.Value
                    If rp.Bold IsNot Nothing Then style &= ";font-weight:bold"
                    If rp.Italic IsNot Nothing Then style &= ";font-style:italic"
                    sb.Append("<span style=""").Append(style).Append(""">").Append(piece).Append("</span>")
                    i = j
                End While
                sb.Append("</p>").Append(vbLf)
                pos += line.Length + 1
            Next
            sb.Append("</body></html>")
            Return sb.ToString()
        End Function
#End Region
    End Class
End Namespace
