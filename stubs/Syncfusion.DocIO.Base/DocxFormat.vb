' Part of the Syncfusion.DocIO.Base stand-in: reads and writes the document model as .docx with DocumentFormat.OpenXml (text, runs, fields, breaks, tables, styles, sections, headers and footers; pictures and lists are not kept).
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Syncfusion.DocIO.DLS
    Friend NotInheritable Class DocxFormat
        Private Sub New()
        End Sub

#Region "Load"
        Public Shared Sub Load(doc As WordDocument, stream As System.IO.Stream)
            ' RTF (as the TX stand-in writes a .doc) is read as DocIO opens it, here as its paragraphs of text.
            If stream.ReadByte() = AscW("{"c) Then
                stream.Position = 0
                Using rtb As New System.Windows.Forms.RichTextBox With {.Rtf = New System.IO.StreamReader(stream, System.Text.Encoding.GetEncoding(1252)).ReadToEnd()}
                    Dim s = doc.AddSection()
                    For Each riga In rtb.Lines
                        s.AddParagraph().AppendText(riga)
                    Next
                End Using
                Return
            End If
            stream.Position = 0
            Using pkg = WordprocessingDocument.Open(stream, False)
                Dim main = pkg.MainDocumentPart
                doc.Styles.Clear()
                If main.StyleDefinitionsPart IsNot Nothing Then
                    For Each st In main.StyleDefinitionsPart.Styles.Elements(Of W.Style)()
                        Dim s As New WParagraphStyle With {.StyleId = st.StyleId?.Value, .Name = If(st.StyleName?.Val?.Value, st.StyleId?.Value)}
                        ReadRunProps(st.StyleRunProperties, s.CharacterFormat)
                        doc.Styles.Add(s)
                    Next
                End If
                If doc.Styles.FindByName("Normal") Is Nothing Then doc.Styles.Add(New WParagraphStyle With {.Name = "Normal", .StyleId = "Normal"})
                Dim sec = doc.AddSection()
                For Each el In main.Document.Body.ChildElements
                    If TypeOf el Is W.SectionProperties Then
                        ReadSection(sec, CType(el, W.SectionProperties), main)
                    Else
                        ReadBlock(el, sec.Body, doc, main)
                        Dim sp = TryCast(el, W.Paragraph)?.ParagraphProperties?.SectionProperties
                        If sp IsNot Nothing Then
                            ReadSection(sec, sp, main)
                            sec = doc.AddSection()
                        End If
                    End If
                Next
                If sec.Body.ChildEntities.Count = 0 AndAlso doc.Sections.Count > 1 AndAlso main.Document.Body.Elements(Of W.SectionProperties).Any() = False Then doc.Sections.Remove(sec)
            End Using
        End Sub

        Private Shared Sub ReadSection(sec As WSection, sp As W.SectionProperties, main As MainDocumentPart)
            Dim t = sp.GetFirstChild(Of W.SectionType)()?.Val
            If t IsNot Nothing Then
                Select Case t.Value
                    Case W.SectionMarkValues.Continuous : sec.BreakCode = SectionBreakCode.NoBreak
                    Case W.SectionMarkValues.EvenPage : sec.BreakCode = SectionBreakCode.EvenPage
                    Case W.SectionMarkValues.OddPage : sec.BreakCode = SectionBreakCode.Oddpage
                    Case W.SectionMarkValues.NextColumn : sec.BreakCode = SectionBreakCode.NewColumn
                End Select
            End If
            Dim pn = sp.GetFirstChild(Of W.PageNumberType)()
            If pn?.Start IsNot Nothing Then
                sec.PageSetup.RestartPageNumbering = True
                sec.PageSetup.PageStartingNumber = pn.Start.Value
            End If
            Dim keep = sp.CloneNode(True)
            keep.RemoveAllChildren(Of W.HeaderReference)()
            keep.RemoveAllChildren(Of W.FooterReference)()
            keep.RemoveAllChildren(Of W.SectionType)()
            keep.RemoveAllChildren(Of W.PageNumberType)()
            sec.PageSetup.RawSectionProperties = keep.OuterXml
            For Each fr In sp.Elements(Of W.FooterReference)()
                If fr.Type Is Nothing OrElse fr.Type.Value = W.HeaderFooterValues.Default Then
                    Dim part = TryCast(main.GetPartById(fr.Id), FooterPart)
                    If part IsNot Nothing Then ReadBody(part.Footer.ChildElements, sec.HeadersFooters.Footer, sec.Document, main)
                End If
            Next
            For Each hr In sp.Elements(Of W.HeaderReference)()
                If hr.Type Is Nothing OrElse hr.Type.Value = W.HeaderFooterValues.Default Then
                    Dim part = TryCast(main.GetPartById(hr.Id), HeaderPart)
                    If part IsNot Nothing Then ReadBody(part.Header.ChildElements, sec.HeadersFooters.Header, sec.Document, main)
                End If
            Next
        End Sub

        Private Shared Sub ReadBody(els As IEnumerable(Of OpenXmlElement), body As WTextBody, doc As WordDocument, main As MainDocumentPart)
            For Each el In els
                ReadBlock(el, body, doc, main)
            Next
        End Sub

        Private Shared Sub ReadBlock(el As OpenXmlElement, body As WTextBody, doc As WordDocument, main As MainDocumentPart)
            If TypeOf el Is W.Paragraph Then
                body.ChildEntities.Add(ReadParagraph(CType(el, W.Paragraph), doc))
            ElseIf TypeOf el Is W.Table Then
                Dim t As New WTable()
                body.ChildEntities.Add(t)
                For Each tr In el.Elements(Of W.TableRow)()
                    Dim r = t.AddRow(False, False)
                    Dim h = tr.TableRowProperties?.GetFirstChild(Of W.TableRowHeight)()
                    If h?.Val IsNot Nothing Then
                        r.Height = h.Val.Value / 20.0F
                        r.HeightType = If(h.HeightType IsNot Nothing AndAlso h.HeightType.Value = W.HeightRuleValues.Exact, TableRowHeightType.Exactly, TableRowHeightType.AtLeast)
                    End If
                    For Each tc In tr.Elements(Of W.TableCell)()
                        Dim c = r.AddCell()
                        Dim tp = tc.TableCellProperties
                        Dim cw = tp?.TableCellWidth?.Width?.Value
                        Dim wv As Single
                        If cw IsNot Nothing AndAlso Single.TryParse(cw, wv) Then c.Width = wv / 20.0F
                        Dim fill = tp?.Shading?.Fill?.Value
                        If fill IsNot Nothing AndAlso fill.Length = 6 Then c.CellFormat.BackColor = HexColor(fill)
                        Dim tb = tp?.TableCellBorders
                        If tb IsNot Nothing Then
                            ReadBorder(tb.TopBorder, c.CellFormat.Borders.Top) : ReadBorder(tb.BottomBorder, c.CellFormat.Borders.Bottom)
                            ReadBorder(tb.LeftBorder, c.CellFormat.Borders.Left) : ReadBorder(tb.RightBorder, c.CellFormat.Borders.Right)
                        End If
                        Dim va = tp?.TableCellVerticalAlignment?.Val
                        If va IsNot Nothing Then c.CellFormat.VerticalAlignment = If(va.Value = W.TableVerticalAlignmentValues.Center, VerticalAlignment.Middle, If(va.Value = W.TableVerticalAlignmentValues.Bottom, VerticalAlignment.Bottom, VerticalAlignment.Top))
                        ReadBody(tc.Elements().Where(Function(x) Not TypeOf x Is W.TableCellProperties), c, doc, main)
                    Next
                Next
            ElseIf TypeOf el Is W.SdtBlock Then
                Dim b As New BlockContentControl()
                body.ChildEntities.Add(b)
                Dim content = CType(el, W.SdtBlock).SdtContentBlock
                If content IsNot Nothing Then ReadBody(content.ChildElements, b.TextBody, doc, main)
            End If
        End Sub

        Private Shared Sub ReadBorder(x As W.BorderType, b As Border)
            If x?.Val Is Nothing Then Return
            Dim v = x.Val.Value
            b.BorderType = If(v = W.BorderValues.Nil OrElse v = W.BorderValues.None, BorderStyle.None, If(v = W.BorderValues.Double, BorderStyle.Double, If(v = W.BorderValues.Dotted, BorderStyle.Dot, BorderStyle.Single)))
            If x.Color?.Value IsNot Nothing AndAlso x.Color.Value.Length = 6 Then b.Color = HexColor(x.Color.Value)
            If x.Size IsNot Nothing Then b.LineWidth = x.Size.Value / 8.0F
        End Sub

        Private Shared Function ReadParagraph(xp As W.Paragraph, doc As WordDocument) As WParagraph
            Dim p As New WParagraph()
            Dim pp = xp.ParagraphProperties
            If pp?.ParagraphStyleId?.Val IsNot Nothing Then
                Dim st = If(doc?.Styles.FindById(pp.ParagraphStyleId.Val.Value), Nothing)
                p.StyleName = If(st IsNot Nothing, st.Name, pp.ParagraphStyleId.Val.Value)
            End If
            Dim jc = pp?.Justification?.Val
            If jc IsNot Nothing Then
                Select Case jc.Value
                    Case W.JustificationValues.Center : p.ParagraphFormat.HorizontalAlignment = HorizontalAlignment.Center
                    Case W.JustificationValues.Right, W.JustificationValues.End : p.ParagraphFormat.HorizontalAlignment = HorizontalAlignment.Right
                    Case W.JustificationValues.Both : p.ParagraphFormat.HorizontalAlignment = HorizontalAlignment.Justify
                End Select
            End If
            If pp?.Tabs IsNot Nothing Then
                For Each tb In pp.Tabs.Elements(Of W.TabStop)()
                    Dim j = If(tb.Val IsNot Nothing AndAlso tb.Val.Value = W.TabStopValues.Right, TabJustification.Right, If(tb.Val IsNot Nothing AndAlso tb.Val.Value = W.TabStopValues.Center, TabJustification.Centered, TabJustification.Left))
                    p.ParagraphFormat.Tabs.AddTab(If(tb.Position?.Value, 0) / 20.0F, j, TabLeader.NoLeader)
                Next
            End If
            Dim field As WField = Nothing, inResult = False, code As New System.Text.StringBuilder()
            ReadRuns(xp.ChildElements, p, field, inResult, code)
            Return p
        End Function

        Private Shared Sub ReadRuns(els As IEnumerable(Of OpenXmlElement), p As WParagraph, ByRef field As WField, ByRef inResult As Boolean, code As System.Text.StringBuilder)
            For Each el In els
                If TypeOf el Is W.Run Then
                    Dim fmt As New WCharacterFormat()
                    ReadRunProps(CType(el, W.Run).RunProperties, fmt)
                    For Each c In el.ChildElements
                        If TypeOf c Is W.FieldChar Then
                            Dim k = CType(c, W.FieldChar).FieldCharType.Value
                            If k = W.FieldCharValues.Begin Then
                                code.Clear() : inResult = False
                                field = New WField With {.CharacterFormat = fmt}
                            ElseIf k = W.FieldCharValues.Separate AndAlso field IsNot Nothing Then
                                field = MakeField(code.ToString(), fmt)
                                inResult = True
                            ElseIf k = W.FieldCharValues.End AndAlso field IsNot Nothing Then
                                If Not inResult Then field = MakeField(code.ToString(), fmt)
                                p.Items.Add(field)
                                field = Nothing : inResult = False
                            End If
                        ElseIf TypeOf c Is W.FieldCode Then
                            code.Append(c.InnerText)
                        ElseIf field IsNot Nothing Then
                            If inResult Then field.Text &= TextOf(c)
                        ElseIf TypeOf c Is W.Text OrElse TypeOf c Is W.TabChar Then
                            p.Items.Add(New WTextRange With {.Text = TextOf(c), .CharacterFormat = fmt.Clone()})
                        ElseIf TypeOf c Is W.Break Then
                            Dim bt = CType(c, W.Break).Type
                            p.Items.Add(New Break(If(bt Is Nothing, BreakType.LineBreak, If(bt.Value = W.BreakValues.Page, BreakType.PageBreak, If(bt.Value = W.BreakValues.Column, BreakType.ColumnBreak, BreakType.LineBreak)))))
                        End If
                    Next
                ElseIf TypeOf el Is W.SimpleField Then
                    Dim sf = CType(el, W.SimpleField)
                    Dim f = MakeField(sf.Instruction?.Value, New WCharacterFormat())
                    f.Text = sf.InnerText
                    p.Items.Add(f)
                ElseIf TypeOf el Is W.Hyperlink OrElse TypeOf el Is W.SdtRun OrElse TypeOf el Is W.SdtContentRun OrElse TypeOf el Is W.InsertedRun Then
                    ReadRuns(el.ChildElements, p, field, inResult, code)
                End If
            Next
        End Sub

        Private Shared Function TextOf(c As OpenXmlElement) As String
            If TypeOf c Is W.TabChar Then Return vbTab
            If TypeOf c Is W.Text Then Return c.InnerText
            Return ""
        End Function

        Private Shared Function MakeField(code As String, fmt As WCharacterFormat) As WField
            code = If(code, "")
            Dim words = code.Trim().Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim kind = If(words.Length > 0, words(0).ToUpperInvariant(), "")
            Dim f As WField
            If kind = "MERGEFIELD" Then
                f = New WMergeField With {.FieldName = If(words.Length > 1, words(1).Trim(""""c), "")}
            Else
                f = New WField With {.FieldName = kind, .FieldType = If(kind = "PAGE", Syncfusion.DocIO.FieldType.FieldPage, If(kind = "NUMPAGES", Syncfusion.DocIO.FieldType.FieldNumPages, If(kind = "DATE", Syncfusion.DocIO.FieldType.FieldDate, Syncfusion.DocIO.FieldType.FieldUnknown)))}
            End If
            f.FieldCode = code
            f.CharacterFormat = fmt.Clone()
            Return f
        End Function

        Private Shared Sub ReadRunProps(rp As OpenXmlElement, fmt As WCharacterFormat)
            If rp Is Nothing Then Return
            Dim b = rp.GetFirstChild(Of W.Bold)()
            If b IsNot Nothing Then fmt.Bold = b.Val Is Nothing OrElse b.Val.Value
            Dim i = rp.GetFirstChild(Of W.Italic)()
            If i IsNot Nothing Then fmt.Italic = i.Val Is Nothing OrElse i.Val.Value
            Dim u = rp.GetFirstChild(Of W.Underline)()
            If u?.Val IsNot Nothing Then fmt.Underline = u.Val.Value <> W.UnderlineValues.None
            Dim sz = rp.GetFirstChild(Of W.FontSize)()?.Val?.Value
            Dim szv As Single
            If sz IsNot Nothing AndAlso Single.TryParse(sz, szv) Then fmt.FontSize = szv / 2
            Dim col = rp.GetFirstChild(Of W.Color)()?.Val?.Value
            If col IsNot Nothing AndAlso col.Length = 6 Then fmt.TextColor = HexColor(col)
            Dim fn = rp.GetFirstChild(Of W.RunFonts)()?.Ascii?.Value
            If fn IsNot Nothing Then fmt.FontName = fn
        End Sub

        Private Shared Function HexColor(hex As String) As System.Drawing.Color
            Dim v As Integer
            If Not Integer.TryParse(hex, System.Globalization.NumberStyles.HexNumber, Nothing, v) Then Return System.Drawing.Color.Empty
            Return System.Drawing.Color.FromArgb((v >> 16) And 255, (v >> 8) And 255, v And 255)
        End Function
#End Region

#Region "Save"
        Public Shared Sub Save(doc As WordDocument, stream As System.IO.Stream)
            Using pkg = WordprocessingDocument.Create(stream, WordprocessingDocumentType.Document)
                Dim main = pkg.AddMainDocumentPart()
                Dim styles = main.AddNewPart(Of StyleDefinitionsPart)()
                styles.Styles = New W.Styles()
                For Each s In doc.Styles
                    Dim xs As New W.Style With {.Type = W.StyleValues.Paragraph, .StyleId = If(s.StyleId, s.Name.Replace(" ", ""))}
                    xs.Append(New W.StyleName With {.Val = s.Name})
                    Dim rp = RunProps(s.CharacterFormat)
                    If rp IsNot Nothing Then xs.Append(New W.StyleRunProperties(rp.ChildElements.Select(Function(c) c.CloneNode(True))))
                    styles.Styles.Append(xs)
                Next
                If doc.SaveOptions.MaintainCompatibilityMode Then
                    Dim settings = main.AddNewPart(Of DocumentSettingsPart)()
                    settings.Settings = New W.Settings(New W.Compatibility(New W.CompatibilitySetting With {.Name = W.CompatSettingNameValues.CompatibilityMode, .Uri = "http://schemas.microsoft.com/office/word", .Val = "14"}))
                End If
                Dim body As New W.Body()
                For i = 0 To doc.Sections.Count - 1
                    Dim sec = doc.Sections(i)
                    Dim els = WriteBody(sec.Body, doc).ToList()
                    Dim sp = SectionProps(sec, main, doc, If(i + 1 < doc.Sections.Count, doc.Sections(i + 1).BreakCode, sec.BreakCode))
                    If i < doc.Sections.Count - 1 Then
                        Dim holder As New W.Paragraph(New W.ParagraphProperties(sp))
                        els.Add(holder)
                    End If
                    For Each el In els
                        body.Append(el)
                    Next
                    If i = doc.Sections.Count - 1 Then body.Append(sp)
                Next
                main.Document = New W.Document(body)
                main.Document.Save()
            End Using
        End Sub

        ''' <summary>The properties closing a section; the section break type written is that of the section that follows (as Word reads it).</summary>
        Private Shared Function SectionProps(sec As WSection, main As MainDocumentPart, doc As WordDocument, nextBreak As SectionBreakCode) As W.SectionProperties
            Dim sp As New W.SectionProperties()
            If sec.HeadersFooters.Header.ChildEntities.Count > 0 Then
                Dim hp = main.AddNewPart(Of HeaderPart)()
                hp.Header = New W.Header(WriteBody(sec.HeadersFooters.Header, doc))
                sp.Append(New W.HeaderReference With {.Type = W.HeaderFooterValues.Default, .Id = main.GetIdOfPart(hp)})
            End If
            If sec.HeadersFooters.Footer.ChildEntities.Count > 0 Then
                Dim fp = main.AddNewPart(Of FooterPart)()
                fp.Footer = New W.Footer(WriteBody(sec.HeadersFooters.Footer, doc))
                sp.Append(New W.FooterReference With {.Type = W.HeaderFooterValues.Default, .Id = main.GetIdOfPart(fp)})
            End If
            sp.Append(New W.SectionType With {.Val = If(nextBreak = SectionBreakCode.NoBreak, W.SectionMarkValues.Continuous, If(nextBreak = SectionBreakCode.EvenPage, W.SectionMarkValues.EvenPage, If(nextBreak = SectionBreakCode.Oddpage, W.SectionMarkValues.OddPage, W.SectionMarkValues.NextPage)))})
            If Not String.IsNullOrEmpty(sec.PageSetup.RawSectionProperties) Then
                Dim raw As New W.SectionProperties(sec.PageSetup.RawSectionProperties)
                For Each c In raw.ChildElements.ToList()
                    sp.Append(c.CloneNode(True))
                Next
            Else
                sp.Append(If(sec.PageSetup.Orientation = PageOrientation.Landscape, New W.PageSize With {.Width = 16838UI, .Height = 11906UI, .Orient = W.PageOrientationValues.Landscape}, New W.PageSize With {.Width = 11906UI, .Height = 16838UI}))
                sp.Append(New W.PageMargin With {.Top = 1134, .Bottom = 1134, .Left = 1134UI, .Right = 1134UI, .Header = 708UI, .Footer = 708UI, .Gutter = 0UI})
            End If
            Dim fmt = {"decimal", "upperRoman", "lowerRoman", "upperLetter", "lowerLetter"}(CInt(sec.PageSetup.PageNumberStyle))
            Dim pn As New W.PageNumberType With {.Format = New EnumValue(Of W.NumberFormatValues)(CType([Enum].Parse(GetType(W.NumberFormatValues), fmt, True), W.NumberFormatValues))}
            If sec.PageSetup.RestartPageNumbering Then pn.Start = sec.PageSetup.PageStartingNumber
            Dim afterMargins = sp.GetFirstChild(Of W.PageMargin)()
            If afterMargins IsNot Nothing Then afterMargins.InsertAfterSelf(pn) Else sp.Append(pn)
            Return sp
        End Function

        Private Shared Iterator Function WriteBody(body As WTextBody, doc As WordDocument) As IEnumerable(Of OpenXmlElement)
            ' A body (a cell above all) must end with a paragraph in .docx.
            Dim endsWithParagraph = False
            For Each e In body.ChildEntities
                endsWithParagraph = TypeOf e Is WParagraph
                If TypeOf e Is WParagraph Then
                    Yield WriteParagraph(CType(e, WParagraph), doc)
                ElseIf TypeOf e Is WTable Then
                    Yield WriteTable(CType(e, WTable), doc)
                ElseIf TypeOf e Is BlockContentControl Then
                    Yield New W.SdtBlock(New W.SdtContentBlock(WriteBody(CType(e, BlockContentControl).TextBody, doc)))
                End If
            Next
            If Not endsWithParagraph AndAlso TypeOf body Is WTableCell Then Yield New W.Paragraph()
        End Function

        Private Shared Function WriteTable(t As WTable, doc As WordDocument) As W.Table
            Dim xt As New W.Table(New W.TableProperties(New W.TableLayout With {.Type = If(t.TableFormat.IsAutoResized, W.TableLayoutValues.Autofit, W.TableLayoutValues.Fixed)}))
            Dim tblPr = xt.GetFirstChild(Of W.TableProperties)()
            ' jc, tblInd and tblBorders go before tblLayout in the schema's order.
            Dim tb = t.TableFormat.Borders
            If tb.Top.BorderType <> BorderStyle.None OrElse tb.Horizontal.BorderType <> BorderStyle.None Then
                tblPr.PrependChild(New W.TableBorders(BorderOf(Of W.TopBorder)(tb.Top), BorderOf(Of W.LeftBorder)(tb.Left), BorderOf(Of W.BottomBorder)(tb.Bottom), BorderOf(Of W.RightBorder)(tb.Right), BorderOf(Of W.InsideHorizontalBorder)(If(tb.Horizontal.BorderType = BorderStyle.None, tb.Top, tb.Horizontal)), BorderOf(Of W.InsideVerticalBorder)(If(tb.Vertical.BorderType = BorderStyle.None, tb.Top, tb.Vertical))))
            End If
            If t.IndentFromLeft <> 0 Then tblPr.PrependChild(New W.TableIndentation With {.Width = CInt(t.IndentFromLeft * 20), .Type = W.TableWidthUnitValues.Dxa})
            If t.TableFormat.HorizontalAlignment <> RowAlignment.Left Then tblPr.PrependChild(New W.TableJustification With {.Val = If(t.TableFormat.HorizontalAlignment = RowAlignment.Center, W.TableRowAlignmentValues.Center, W.TableRowAlignmentValues.Right)})
            ' The first row takes the table style's FirstRow look, under the cells' own formats.
            Dim firstRowStyle = t.GetStyle().ConditionalFormattingStyles(ConditionalFormattingType.FirstRow)
            Dim tm = t.TableFormat.Paddings
            If tm.Left >= 0 OrElse tm.Right >= 0 Then
                Dim dm As New W.TableCellMarginDefault()
                If tm.Left >= 0 Then dm.Append(New W.TableCellLeftMargin With {.Width = CShort(tm.Left * 20), .Type = W.TableWidthValues.Dxa})
                If tm.Right >= 0 Then dm.Append(New W.TableCellRightMargin With {.Width = CShort(tm.Right * 20), .Type = W.TableWidthValues.Dxa})
                xt.GetFirstChild(Of W.TableProperties)().Append(dm)
            End If
            Dim grid As New W.TableGrid()
            Dim first = t.Rows.FirstOrDefault()
            If first IsNot Nothing Then
                For Each c In first.Cells
                    grid.Append(New W.GridColumn With {.Width = CStr(CInt(c.Width * 20))})
                Next
            End If
            xt.Append(grid)
            For Each r In t.Rows
                Dim tr As New W.TableRow()
                If r.Height > 0 Then tr.Append(New W.TableRowProperties(New W.TableRowHeight With {.Val = CUInt(r.Height * 20), .HeightType = If(r.HeightType = TableRowHeightType.Exactly, W.HeightRuleValues.Exact, W.HeightRuleValues.AtLeast)}))
                If r.IsHeader Then
                    If tr.GetFirstChild(Of W.TableRowProperties)() Is Nothing Then tr.Append(New W.TableRowProperties())
                    tr.GetFirstChild(Of W.TableRowProperties)().Append(New W.TableHeader())
                End If
                Dim styled = firstRowStyle IsNot Nothing AndAlso r Is t.Rows(0)
                For Each c0 In r.Cells
                    Dim c = If(styled, WithFirstRowStyle(c0, firstRowStyle), c0)
                    Dim tp As New W.TableCellProperties(New W.TableCellWidth With {.Width = CStr(CInt(c.Width * 20)), .Type = W.TableWidthUnitValues.Dxa})
                    Dim f = c.CellFormat
                    tp.Append(New W.TableCellBorders(BorderOf(Of W.TopBorder)(f.Borders.Top), BorderOf(Of W.LeftBorder)(f.Borders.Left), BorderOf(Of W.BottomBorder)(f.Borders.Bottom), BorderOf(Of W.RightBorder)(f.Borders.Right)))
                    If Not f.BackColor.IsEmpty Then tp.Append(New W.Shading With {.Val = W.ShadingPatternValues.Clear, .Color = "auto", .Fill = Hex(f.BackColor)})
                    If Not f.TextWrap Then tp.Append(New W.NoWrap())
                    If f.Paddings.Right >= 0 OrElse f.Paddings.Left >= 0 Then
                        Dim m As New W.TableCellMargin()
                        If f.Paddings.Left >= 0 Then m.Append(New W.LeftMargin With {.Width = CStr(CInt(f.Paddings.Left * 20)), .Type = W.TableWidthUnitValues.Dxa})
                        If f.Paddings.Right >= 0 Then m.Append(New W.RightMargin With {.Width = CStr(CInt(f.Paddings.Right * 20)), .Type = W.TableWidthUnitValues.Dxa})
                        tp.Append(m)
                    End If
                    tp.Append(New W.TableCellVerticalAlignment With {.Val = If(f.VerticalAlignment = VerticalAlignment.Middle, W.TableVerticalAlignmentValues.Center, If(f.VerticalAlignment = VerticalAlignment.Bottom, W.TableVerticalAlignmentValues.Bottom, W.TableVerticalAlignmentValues.Top))})
                    Dim tc As New W.TableCell(tp)
                    For Each el In WriteBody(c, doc)
                        tc.Append(el)
                    Next
                    tr.Append(tc)
                Next
                xt.Append(tr)
            Next
            Return xt
        End Function

        ''' <summary>A copy of the cell with the conditional style's shading, alignment and text look where the cell sets none.</summary>
        Private Shared Function WithFirstRowStyle(c As WTableCell, s As ConditionalFormattingStyle) As WTableCell
            Dim k = CType(c.Clone(), WTableCell)
            If k.CellFormat.BackColor.IsEmpty Then k.CellFormat.BackColor = s.CellProperties.BackColor
            For Each p In k.ChildEntities.OfType(Of WParagraph)()
                If p.ParagraphFormat.HorizontalAlignment = HorizontalAlignment.Left Then p.ParagraphFormat.HorizontalAlignment = s.ParagraphFormat.HorizontalAlignment
                For Each it In p.Items
                    Dim f = it.CharacterFormat
                    If s.CharacterFormat.Bold Then f.Bold = True
                    If s.CharacterFormat.Italic Then f.Italic = True
                    If f.TextColor.IsEmpty Then f.TextColor = s.CharacterFormat.TextColor
                    If f.FontName Is Nothing Then f.FontName = s.CharacterFormat.FontName
                    If f.FontSize = 0 Then f.FontSize = s.CharacterFormat.FontSize
                Next
            Next
            Return k
        End Function

        Private Shared Function BorderOf(Of T As {W.BorderType, New})(b As Border) As T
            Dim x As New T()
            x.Val = If(b.BorderType = BorderStyle.None, W.BorderValues.Nil, If(b.BorderType = BorderStyle.Double, W.BorderValues.Double, If(b.BorderType = BorderStyle.Dot, W.BorderValues.Dotted, W.BorderValues.Single)))
            x.Size = CUInt(System.Math.Max(2, b.LineWidth * 8))
            x.Color = Hex(b.Color)
            Return x
        End Function

        Private Shared Function WriteParagraph(p As WParagraph, doc As WordDocument) As W.Paragraph
            Dim xp As New W.Paragraph()
            Dim pp As New W.ParagraphProperties()
            Dim st = If(doc?.Styles.FindByName(p.StyleName), Nothing)
            If p.StyleName <> "Normal" Then pp.Append(New W.ParagraphStyleId With {.Val = If(st?.StyleId, p.StyleName.Replace(" ", ""))})
            If p.ParagraphFormat.Tabs.Count > 0 Then
                pp.Append(New W.Tabs(p.ParagraphFormat.Tabs.Select(Function(tb) New W.TabStop With {.Position = CInt(tb.Position * 20), .Val = If(tb.Justification = TabJustification.Right, W.TabStopValues.Right, If(tb.Justification = TabJustification.Centered, W.TabStopValues.Center, W.TabStopValues.Left))})))
            End If
            If p.ParagraphFormat.HorizontalAlignment <> HorizontalAlignment.Left Then
                pp.Append(New W.Justification With {.Val = {W.JustificationValues.Left, W.JustificationValues.Center, W.JustificationValues.Right, W.JustificationValues.Both}(CInt(p.ParagraphFormat.HorizontalAlignment))})
            End If
            If pp.HasChildren Then xp.Append(pp)
            For Each it In p.Items
                Dim rp = RunProps(it.CharacterFormat)
                If TypeOf it Is WTextRange Then
                    Dim parts = CType(it, WTextRange).Text.Split(ChrW(9))
                    Dim r As New W.Run()
                    If rp IsNot Nothing Then r.Append(rp)
                    For k = 0 To parts.Length - 1
                        If k > 0 Then r.Append(New W.TabChar())
                        r.Append(New W.Text(parts(k)) With {.Space = SpaceProcessingModeValues.Preserve})
                    Next
                    xp.Append(r)
                ElseIf TypeOf it Is WField Then
                    Dim f = CType(it, WField)
                    xp.Append(RunWith(rp, New W.FieldChar With {.FieldCharType = W.FieldCharValues.Begin}))
                    xp.Append(RunWith(rp, New W.FieldCode(f.FieldCode) With {.Space = SpaceProcessingModeValues.Preserve}))
                    xp.Append(RunWith(rp, New W.FieldChar With {.FieldCharType = W.FieldCharValues.Separate}))
                    xp.Append(RunWith(rp, New W.Text(f.Text) With {.Space = SpaceProcessingModeValues.Preserve}))
                    xp.Append(RunWith(rp, New W.FieldChar With {.FieldCharType = W.FieldCharValues.End}))
                ElseIf TypeOf it Is Break Then
                    Dim bt = CType(it, Break).BreakType
                    xp.Append(New W.Run(If(bt = BreakType.PageBreak, New W.Break With {.Type = W.BreakValues.Page}, If(bt = BreakType.ColumnBreak, New W.Break With {.Type = W.BreakValues.Column}, New W.Break()))))
                End If
            Next
            Return xp
        End Function

        Private Shared Function RunWith(rp As W.RunProperties, child As OpenXmlElement) As W.Run
            Dim r As New W.Run()
            If rp IsNot Nothing Then r.Append(rp.CloneNode(True))
            r.Append(child)
            Return r
        End Function

        Private Shared Function RunProps(f As WCharacterFormat) As W.RunProperties
            Dim rp As New W.RunProperties()
            If f.FontName IsNot Nothing Then rp.Append(New W.RunFonts With {.Ascii = f.FontName, .HighAnsi = f.FontName, .ComplexScript = f.FontName})
            If f.Bold Then rp.Append(New W.Bold())
            If f.Italic Then rp.Append(New W.Italic())
            If Not f.TextColor.IsEmpty Then rp.Append(New W.Color With {.Val = Hex(f.TextColor)})
            If f.FontSize > 0 Then rp.Append(New W.FontSize With {.Val = CStr(CInt(f.FontSize * 2))})
            If f.Underline Then rp.Append(New W.Underline With {.Val = W.UnderlineValues.Single})
            Return If(rp.HasChildren, rp, Nothing)
        End Function

        Private Shared Function Hex(c As System.Drawing.Color) As String
            Return c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")
        End Function
#End Region
    End Class
End Namespace
