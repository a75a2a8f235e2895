' Builds the charts, grid layouts and radiator edits shown in the results control. Selecting a
' tree node brings one panel to the front and records its grid in pFoglio and its name in
' pNomeFoglio. Resizing the control re-runs sistemaWPannelli to spread the grid columns over the
' new width. aggiornaChartCollettore collects the foglioColl rows that match one guid, resets the
' chart through PreparaGrafico, and then draws one column per row. Radiator counts can change in
' two ways: editing column 3 after btnRadiatori_Modifica makes it editable, or a bulk rescale
' through btnRadiatori_Assegna. In both cases the new count is written back to the matching object
' in pImpianto.collOggetti. Most methods run under On Error Resume Next, so a failing statement is
' skipped and execution goes on.
Imports Syncfusion.Windows.Forms
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Drawing
Imports Syncfusion.ComponentModel
Imports Syncfusion.Styles
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Partial Public Class ctrRisultati
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelCollettori As System.Windows.Forms.Panel
    Friend WithEvents PanelRAD As System.Windows.Forms.Panel
    Friend WithEvents PanelPAN As System.Windows.Forms.Panel
    Friend WithEvents PanelVENT As System.Windows.Forms.Panel
    Friend WithEvents PanelBIL As System.Windows.Forms.Panel

    ''' <summary>
    ''' Grid of the panel chosen in AdvTree1; Node1 does not assign it, so it keeps the grid chosen
    ''' last.
    ''' </summary>
    Private pFoglio As GridControl

    ''' <summary>
    ''' Signature taking an EventArgsImpianti, the same payload type that ListView1_DoubleClick
    ''' raises with VisualizzaElemento.
    ''' </summary>
    Public Delegate Sub VisualizzaElementoEventHandler(ByVal sender As Object, ByVal e As EventArgsImpianti)

    ''' <summary>
    ''' Draws a column chart with one point per foglioColl row whose column-0 Tag equals guid.
    ''' Column 2 gives the label, column 3 the loss and column 4 the flow. leperdite chooses which
    ''' of the two values is plotted. NCollezione indexes pImpianto.collOggetti, which supplies the
    ''' title code, the highlight check and the choice between tagging and untagging pipes.
    ''' </summary>
    Private Sub aggiornaChartCollettore(ByVal NCollezione As Integer, ByVal guid As String, ByVal grafico As ChartControl, Optional ByVal leperdite As Boolean = True)


        On Error Resume Next
        grafico.Text = ""
        Dim titoli() As String
        Dim perdite() As Double
        Dim portate() As Double
        Dim NumElementi As Integer

        ' Rows start at 1 because row 0 is the grid header; RowCount is included.
        For indiceElemento As Integer = 1 To foglioColl.RowCount
            If foglioColl.Item(indiceElemento, 0).Tag = guid Then

                ' The three arrays grow together by one slot per match, so they stay
                ' index-aligned. On the first match they are sized to one slot, NumElementi
                ' becomes 1 and slot 0 is written.
                ReDim Preserve titoli(NumElementi)
                ReDim Preserve perdite(NumElementi)
                ReDim Preserve portate(NumElementi)
                NumElementi += 1
                titoli(NumElementi - 1) = foglioColl.Item(indiceElemento, 2).Text
                perdite(NumElementi - 1) = foglioColl.Item(indiceElemento, 3).CellValue
                portate(NumElementi - 1) = foglioColl.Item(indiceElemento, 4).CellValue
            End If
        Next

        grafico.Visible = False
        ' PreparaGrafico clears old series and labels and sets a -90 label rotation, which the
        ' next line overrides to 0 for this chart.
        Me.PreparaGrafico(grafico)

        grafico.PrimaryXAxis.LabelRotateAngle = 0
        For I As Short = 0 To titoli.Length - 1
            ' Each custom label sits at x = I, the same x that the point for that element gets
            ' below, so labels line up under their columns.
            grafico.PrimaryXAxis.Labels.Add(New ChartAxisLabel(titoli(I), Color.Black, New Font("Segoe ui", 7), I, "", ChartValueType.Custom))
        Next

        Dim serie As ChartSeries = New ChartSeries("Perdite")
        ' Single.MinValue is a sentinel: if no point raises it, the Y maximum is left as it was
        ' (see the check further down).
        Dim maxvalue As Single = Single.MinValue

        For I As Short = 0 To titoli.Length - 1
            If leperdite Then
                ' In DEMO mode the plotted heights are 10, 20, 30 and so on instead of the real
                ' values. Otherwise the real value is rounded to 3 decimals. maxvalue is always
                ' fed from the real array.
                serie.Points.Add(I, IIf(DEMO, 10 * (I + 1), Math.Round(perdite(I), 3)))
                maxvalue = Math.Max(maxvalue, perdite(I))
            Else
                serie.Points.Add(I, IIf(DEMO, 10 * (I + 1), Math.Round(portate(I), 3)))
                maxvalue = Math.Max(maxvalue, portate(I))
            End If
        Next
        ' Per-point styling: the data label shows the Y value as "#,##0.0" and the tooltip shows
        ' the element name. A point is drawn yellow-green only when its name equals column 2 of
        ' the grid's current row and the object's codice equals column 1 of that row. Every other
        ' point is royal blue.
        For I As Integer = 0 To serie.Points.Count - 1
            serie.Styles(I).DisplayText = True
            serie.Styles(I).ToolTip = titoli(I)
            serie.Styles(I).TextOrientation = ChartTextOrientation.UpLeft
            serie.Styles(I).Text = Strings.Format(serie.Points(I).YValues(0), "#,##0.0")
            If titoli(I) = foglioColl(foglioColl.CurrentCell.RowIndex, 2).Text Then
                If pImpianto.collOggetti(NCollezione).codice = foglioColl(foglioColl.CurrentCell.RowIndex, 1).Text Then
                    serie.Styles(I).Interior = New BrushInfo(Color.YellowGreen)
                    serie.Styles(I).Border.Color = Color.Gray
                Else
                    serie.Styles(I).Interior = New BrushInfo(Color.RoyalBlue)
                    serie.Styles(I).Border.Color = Color.Silver
                End If
            Else
                serie.Styles(I).Interior = New BrushInfo(Color.RoyalBlue)
                serie.Styles(I).Border.Color = Color.Silver
            End If
        Next
        serie.Type = ChartSeriesType.Column

        grafico.Series.Add(serie)
        grafico.Title.Font = New Font("Segoe ui", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        If leperdite Then
            ' The title units follow the chosen quantity: mm cda for losses and l/h for flow.
            grafico.Text = "Perdite all'elemento " & pImpianto.collOggetti(NCollezione).codice & " [mm cda]"
        Else
            grafico.Text = "Portata dell'elemento " & pImpianto.collOggetti(NCollezione).codice & " [l/h]"
        End If
        grafico.Font = New Font("Segoe ui", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        grafico.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        If DEMO Then
            grafico.PrimaryYAxis.Title = My.Resources.Valori_dimostrativi
        Else
            If leperdite Then
                grafico.PrimaryYAxis.Title = My.Resources.Perdita_mm_c_a
            Else
                grafico.PrimaryYAxis.Title = My.Resources.Portata_l_h
            End If
        End If
        grafico.PrimaryYAxis.Font = New Font("Segoe ui", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        grafico.PrimaryXAxis.Font = New Font("Segoe ui", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        grafico.Series(0).Style.Interior = New BrushInfo(Color.FromArgb(255, 204, 0))
        grafico.Series(0).Style.Border.Color = Color.FromArgb(255, 204, 0)

        ' The Y axis runs from 0 to 110% of the largest value, in five intervals. For example, a
        ' maximum of 20 gives Range.Max 22 and an interval of 4.4.
        grafico.PrimaryYAxis.Range.Min = 0
        If maxvalue <> Single.MinValue Then
            grafico.PrimaryYAxis.Range.Max = maxvalue * 1.1
        End If
        grafico.PrimaryYAxis.Range.Interval = grafico.PrimaryYAxis.Range.Max / 5
        grafico.PrimaryYAxis.Format = "#,##0.0"
        grafico.PrimaryXAxis.Format = "#,##0.0"
        ' With points at x = 0 to Count-1, a range from -1 to Count leaves one empty slot on each
        ' side of the columns.
        grafico.PrimaryXAxis.Range.Min = -1
        grafico.PrimaryXAxis.Range.Max = serie.Points.Count
        grafico.Redraw(True)
        ' For a collector object the pipes are tagged through pCalcoliImpianto. For any other
        ' object the tags are cleared, so earlier tags do not persist.
        If pImpianto.collOggetti(NCollezione).isCollettore Then
            pCalcoliImpianto.TaggaTubiCollettore(NCollezione)
        Else
            pCalcoliImpianto.DeTaggaTubi()
        End If
        grafico.Visible = True
        Return
    End Sub

    ''' <summary>
    ''' Resets a chart to the common baseline: no series, no custom labels, rotated X labels, solid
    ''' silver grid lines, white background, tooltips on and legend off. If pImpianto has no
    ''' objects, it returns with the chart hidden and nothing cleared.
    ''' </summary>
    Private Sub PreparaGrafico(ByVal grafico As ChartControl)
        On Error Resume Next
        grafico.Visible = False
        If pImpianto.collOggetti.Count = 0 Then Return

        grafico.Series.Clear()
        grafico.PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
        grafico.PrimaryXAxis.Labels.Clear()
        grafico.PrimaryXAxis.LabelRotate = True
        grafico.PrimaryXAxis.LabelRotateAngle = -90

        grafico.PrimaryXAxis.ValueType = Syncfusion.Windows.Forms.Chart.ChartValueType.Double
        grafico.PrimaryXAxis.Range.Min = 0
        grafico.PrimaryXAxis.Title = ""
        grafico.PrimaryXAxis.GridLineType.DashStyle = Drawing2D.DashStyle.Solid
        grafico.PrimaryYAxis.GridLineType.DashStyle = Drawing2D.DashStyle.Solid
        grafico.PrimaryXAxis.GridLineType.ForeColor = Color.Silver
        grafico.PrimaryYAxis.GridLineType.ForeColor = Color.Silver
        grafico.PrimaryXAxis.LineType.DashStyle = Drawing2D.DashStyle.Solid
        grafico.PrimaryYAxis.LineType.DashStyle = Drawing2D.DashStyle.Solid
        grafico.PrimaryYAxis.Range.Min = 0
        grafico.PrimaryYAxis.Title = ""
        grafico.ShowToolTips = True
        grafico.BackColor = Color.White
        grafico.ChartInterior = New BrushInfo(Color.Transparent)
        grafico.BackInterior = New BrushInfo(Color.White)
        grafico.ChartArea.BackInterior = New BrushInfo(Color.White)
        grafico.ColumnWidthMode = Syncfusion.Windows.Forms.Chart.ChartColumnWidthMode.DefaultWidthMode
        grafico.Spacing = 50
        grafico.ShowLegend = False
        grafico.Visible = True
        Return
    End Sub

    ''' <summary>
    ''' Sizes the grid columns from the current control width; it is called on every Resize.
    ''' </summary>
    Private Sub sistemaWPannelli()
        On Error Resume Next
        Dim WW As Integer = 70
        Dim WTitolo As Single = 200
        ' Below 1300 pixels of control width, the foglioPann title column shrinks from 200 to 100.
        If Me.Width < 1300 Then WTitolo = 100

        foglioPann.ColWidths(1) = WTitolo
        foglioPann.ColWidths(2) = WW
        foglioPann.ColWidths(3) = WW
        foglioPann.ColWidths(4) = WW + 10
        foglioPann.ColWidths(5) = WW
        foglioPann.ColWidths(6) = WW
        foglioPann.ColWidths(7) = WW
        foglioPann.ColWidths(8) = WW + 10
        foglioPann.ColWidths(9) = WW
        foglioPann.ColWidths(10) = WW
        foglioPann.ColWidths(11) = WW
        foglioPann.ColWidths(12) = WW
        foglioPann.ColWidths(13) = WW
        foglioPann.ColWidths(14) = WW
        foglioPann.ColWidths(15) = WW
        foglioPann.ColWidths(16) = WW - 10
        foglioPann.ColWidths(17) = WW - 10
        foglioPann.ColWidths(18) = WW
        Dim restowidth As Single
        ' Columns 2–18 add up to 17 × 70 because the +10 and -10 adjustments cancel out, so the
        ' remainder goes to column 19. For example, a 1500-wide grid with a 200 title column and a
        ' 17-pixel scrollbar leaves 1500 − 200 − 1190 − 17 = 93.
        restowidth = Me.foglioPann.Width - WTitolo - (WW * 17) - SystemInformation.VerticalScrollBarWidth
        ' If the columns do not fit, the title column drops to 70 and the remainder is recomputed.
        ' Column 19 is set only for a positive remainder; otherwise it keeps its previous width.
        If restowidth < 0 Then
            WTitolo = 70
            foglioPann.ColWidths(1) = WTitolo
            restowidth = foglioPann.Width - WTitolo - (WW * 16) - SystemInformation.VerticalScrollBarWidth
        End If
        If restowidth > 0 Then foglioPann.ColWidths(19) = restowidth

        Dim Wcolonne As Single
        Wcolonne = 0
        ' In foglioRad, columns 10–13, 16 and 17 take the chHead width and the other columns from
        ' 2 to 17 take 73. Wcolonne sums them so column 1 can take what is left.
        For col As Integer = 2 To 17
            If (col >= 10 And col <= 13) Or col = 16 Or col = 17 Then
                foglioRad.ColWidths(col) = chHead
            Else
                foglioRad.ColWidths(col) = 73
            End If
            Wcolonne += foglioRad.ColWidths(col)
        Next
        ' The notes column 18 widens to 300 only when the control is wider than 1600.
        If Me.Size.Width > 1600 Then
            foglioRad.ColWidths(18) = 300
        Else
            foglioRad.ColWidths(18) = 100
        End If
        Wcolonne += foglioRad.ColWidths(18)
        Wcolonne = Me.foglioRad.Width - Wcolonne - SystemInformation.VerticalScrollBarWidth
        ' A remainder under 120 is raised to 150, not to 120. For example, 100 becomes 150 while
        ' 130 stays 130.
        If Wcolonne < 120 Then Wcolonne = 150

        foglioRad.ColWidths(1) = Wcolonne
        Me.foglioRad.VScrollBehavior = GridScrollbarMode.Enabled
        Me.foglioRad.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right

        foglioVentil.ColWidths(1) = 300
        foglioVentil.ColWidths(2) = 70
        foglioVentil.ColWidths(3) = 70
        foglioVentil.ColWidths(4) = 70
        foglioVentil.ColWidths(5) = 70
        foglioVentil.ColWidths(6) = 70
        foglioVentil.ColWidths(7) = 70
        foglioVentil.ColWidths(8) = 70
        foglioVentil.ColWidths(9) = 70
        foglioVentil.ColWidths(10) = 70
        foglioVentil.ColWidths(11) = 70
        foglioVentil.ColWidths(12) = 70
        ' Columns 1–12 use 300 + 11 × 70 = 1070 = 370 + 700, so column 13 fills the rest of the
        ' grid width. Horizontal scrolling is then turned off.
        foglioVentil.ColWidths(13) = foglioVentil.Width - 370 - 700 - SystemInformation.VerticalScrollBarWidth
        foglioVentil.HScrollBehavior = GridScrollbarMode.Disabled
    End Sub

    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        ' Cleared first, so Node1 and any unlisted node leave the sheet name empty.
        pNomeFoglio = ""
        Select Case e.Node.Name
            Case "Node1"
                PanelMain.BringToFront()
            Case "Node2"
                PanelRAD.BringToFront()
                pNomeFoglio = "Radiatori"
                pFoglio = foglioRad
            Case "Node3"
                PanelPAN.BringToFront()
                pNomeFoglio = "Pannelli radianti"
                pFoglio = foglioPann
            Case "Node4"
                PanelVENT.BringToFront()
                pNomeFoglio = "Ventilconvettori"
                pFoglio = foglioVentil
            Case "Node5"
                PanelBIL.BringToFront()
                pNomeFoglio = "Collettori"
                pFoglio = foglioColl
                ' Only the collectors sheet is re-arranged each time it is shown.
                Me.SistemaFoglioCollettori()


        End Select
    End Sub

    ''' <summary>
    ''' Shared Paint handler for the four result panels. A panel whose Tag is "0" gets "Nessun
    ''' elemento presente" drawn at its centre. sender is used late-bound.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelRAD.Paint, PanelPAN.Paint, PanelVENT.Paint, PanelBIL.Paint
        On Error Resume Next
        If sender.tag = "0" Then
            Dim format As New System.Drawing.StringFormat

            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center

            Dim point As New System.Drawing.PointF(sender.width / 2, sender.height / 2)
            e.Graphics.DrawString("Nessun elemento presente", Me.Font, Brushes.Silver, point, format)
        Else
        End If
    End Sub


    Private Sub PanelCollettori_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelCollettori.Paint
        ' Draws a silver vertical line along the panel's left edge.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, PanelCollettori.Height)
    End Sub

    ''' <summary>
    ''' The selected item's Tag holds an index into pImpianto.collOggetti. The handler calls
    ''' Seleziona(False, ""), marks that one object Selezionato, and raises VisualizzaElemento with
    ''' the same index.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        On Error Resume Next
        If Me.ListView1.SelectedItems.Count = 0 Then Return

        Dim NCollezione As Integer = Me.ListView1.SelectedItems(0).Tag
        pImpianto.Seleziona(False, "")
        pImpianto.collOggetti.Item(NCollezione).Selezionato = True
        RaiseEvent VisualizzaElemento(Me, New EventArgsImpianti(NCollezione))
    End Sub

    Private Sub ctrRisultati_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.sistemaWPannelli()
    End Sub

    ''' <summary>
    ''' Wired to foglioPann. The Select also maps foglioRad and foglioVentil to their last, notes
    ''' column: 19, 18 and 13, the same columns sized last in sistemaWPannelli. For an unmatched
    ''' sender, ColNomi stays 0.
    ''' </summary>
    Private Sub GridControlPannelli_CellClick(ByVal sender As Object, ByVal e As GridCellClickEventArgs) Handles foglioPann.CellClick
        On Error Resume Next
        Dim g As GridControl = sender
        Dim ColNomi As Integer
        Select Case True
            Case sender Is foglioPann
                ColNomi = 19
            Case sender Is foglioRad
                ColNomi = 18
            Case sender Is foglioVentil
                ColNomi = 13
        End Select

        If e.ColIndex = ColNomi Then
            If g.Item(e.RowIndex, ColNomi).Text = "" Then Return

            Dim Messaggio As String = g.Item(e.RowIndex, ColNomi).Text
            ' Clicking a non-empty notes cell shows its full text in an information box.
            If Messaggio <> "" Then MsgBox(Messaggio, MsgBoxStyle.Information, My.Resources.ATTENZIONE)
        End If
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, each radiator row is rescaled. A row counts only when its column-1
    ''' Tag is non-empty and is found in pImpianto.collOggetti. The object gets the new count as
    ''' numElementi and PassoImposto, and ImponiPasso is set True.
    ''' </summary>
    Private Sub btnRadiatori_Assegna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRadiatori_Assegna.Click
        On Error Resume Next
        Dim mess As MsgBoxResult = MsgBox("Vuoi impostare automaticamente il numero di elementi?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.ATTENZIONE)
        If mess = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim tag As String
        For row As Integer = 1 To foglioRad.RowCount
            tag = ""
            tag = foglioRad.Item(row, 1).Tag
            If tag <> "" Then
                Dim rad As clRadiatore = pImpianto.collOggetti.Find(tag)
                If rad Is Nothing Then Continue For

                Dim pot As Single
                Dim plano As Single = 0
                Dim num As Single = 0
                ' Column 8 holds text like "80 %". If CSng fails, plano keeps the 0 from its
                ' initializer, so the row is skipped by the next check.
                plano = CSng(foglioRad.Item(row, 8).Text.Replace(" %", ""))
                num = CSng(foglioRad.Item(row, 3).CellValue)
                If plano = 0 Or num = 0 Then Continue For

                ' New count = ceil(count × 100 / percentage), with a minimum of 1. For example, 8
                ' elements at "80 %" give 10. Column 8 is then rewritten as percentage × new count /
                ' old count, rounded to a whole number ("100 %" here).
                pot = Math.Ceiling((num * 100) / plano)
                If pot = 0 Then pot = 1
                rad.PassoImposto = pot
                rad.ImponiPasso = True
                rad.numElementi = pot
                foglioRad.Item(row, 3).CellValue = pot
                foglioRad.Item(row, 8).CellValue = ((plano * pot) / num).ToString("0") & " %"
            End If
        Next
    End Sub

    Private Sub btnRadiatori_Modifica_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRadiatori_Modifica.CheckedChanged
        On Error Resume Next
        ' Checked: column 3 becomes a TextBox on each row whose column-1 Tag is non-empty, so its
        ' element count can be typed in.
        If btnRadiatori_Modifica.Checked Then
            Dim tag As String
            For row As Integer = 1 To foglioRad.RowCount
                tag = ""
                tag = foglioRad.Item(row, 1).Tag
                If tag <> "" Then
                    foglioRad.Item(row, 3).CellType = "TextBox"
                End If
            Next
        Else
            ' Switching off resets the grid's Standard base style and each radiator row's column-3
            ' cell to Static.
            foglioRad.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
            For row As Integer = 1 To foglioRad.RowCount
                If foglioRad.Item(row, 1).Tag <> "" Then
                    foglioRad.Item(row, 3).CellType = "Static"
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Runs after a cell edit ends and acts only on column 3 of a row whose column-1 Tag maps to an
    ''' object. It stores the editor text as the integer element count. It then sets PassoImposto
    ''' and ImponiPasso, as btnRadiatori_Assegna does.
    ''' </summary>
    Private Sub GridControlRadiatori_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles foglioRad.CurrentCellEditingComplete
        On Error Resume Next
        Dim col As Integer = foglioRad.CurrentCell.ColIndex
        Dim row As Integer = foglioRad.CurrentCell.RowIndex
        If col = 3 Then
            Dim tags As String = ""
            tags = foglioRad.Item(row, 1).Tag
            If tags <> "" Then
                Dim rad As clRadiatore = pImpianto.collOggetti.Find(tags)
                If rad Is Nothing Then Exit Sub

                ' Clearing first means the Err.Number check below sees only the conversion's
                ' failure, not errors skipped earlier under Resume Next.
                Err.Clear()
                rad.numElementi = CType(foglioRad.CurrentCell.Renderer.ControlText, Integer)
                ' If the text is not a valid integer, the cell is restored to the object's current
                ' count and the object is not changed further.
                If Err.Number <> 0 Then
                    foglioRad.Item(row, 3).CellValue = rad.numElementi
                    Exit Sub
                End If
                rad.PassoImposto = CType(rad.numElementi, Single)
                rad.ImponiPasso = True
            End If
        End If

    End Sub

End Class
End Namespace
