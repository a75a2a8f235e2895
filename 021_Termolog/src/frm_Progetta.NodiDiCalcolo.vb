' Builds the read-only node grid for the layer sheet `foglio` and drives the material preview
' panel around it. `generaNodiDiCalcolo` writes a leading boundary row, then splits each computed
' layer into `Num_Cn` sub-node rows derived from its F₀ value, and finishes with a closing
' boundary row. The two boundary rows are coloured by flags gathered during the scan. The preview
' side keeps `ButtonItem1`/`ButtonItem2` mutually exclusive, then `DisegnaAnteprima` loads the 2D
' or 3D drawing and calls `AnteprimaMateriali`, which creates the pattern boxes once and repaints
' them. Pattern boxes and colour pickers start drag-and-drop with pipe-separated strings, and the
' navigation buttons save pending edits before moving to another structure.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    Private Sub generaNodiDiCalcolo()
        ' With Resume Next, a failing statement is skipped rather than ending the method. The
        ' `Err.Clear`/`Err.Number` check around the F₀ formula relies on this.
        On Error Resume Next
        GridControlNodi.BeginUpdate()

        ' Columns are 1 node number, 2 layer letter, 3 layer name, 4 thickness, 5 F₀, 6 Ncn, 7 h,
        ' 8 k. Column 3 later takes grid width minus 380, which is the sum of the other fixed
        ' widths: 50+20+90+50+30+70+70.
        GridControlNodi.ColCount = 8
        Strumenti.Griglia.initGriglia(GridControlNodi, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
        Strumenti.Griglia.PulisciGriglia(GridControlNodi)
        Strumenti.Griglia.GrigliaDefaultAlignRight(GridControlNodi)

        GridControlNodi.Properties.RowHeaders = False
        GridControlNodi.DefaultRowHeight = 24
        GridControlNodi.NumberedRowHeaders = False

        GridControlNodi.RowCount = 0


        GridControlNodi(0, 1).Text = "Nodi"
        GridControlNodi.ColWidths.SetSize(1, 50)
        GridControlNodi(0, 2).Text = " "
        GridControlNodi.ColWidths.SetSize(2, 20)
        GridControlNodi.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        GridControlNodi(0, 3).Text = "Strati"
        GridControlNodi.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Left
        GridControlNodi(0, 4).Text = "Spessore [mm]"
        GridControlNodi.ColWidths.SetSize(4, 90)
        GridControlNodi(0, 5).Text = "F₀"
        GridControlNodi.ColWidths.SetSize(5, 50)
        GridControlNodi(0, 6).Text = "Ncn"
        GridControlNodi.ColWidths.SetSize(6, 30)
        GridControlNodi(0, 7).Text = "h [W/m²K]"
        GridControlNodi.ColWidths.SetSize(7, 70)
        GridControlNodi(0, 8).Text = "k [J/m²K]"
        GridControlNodi.ColWidths.SetSize(8, 70)
        GridControlNodi.ColWidths.SetSize(3, GridControlNodi.Width - 380)


        ' With no sheet or an empty sheet, the grid keeps its headers and no rows.
        If foglio Is Nothing = True Or foglio.RowCount = 0 Then
            GridControlNodi.EndUpdate()
            Exit Sub
        End If

        ' `AlibiVettiBai` picks the first boundary row's colour and `siFineVettiato` the last
        ' one's. Both are set only from sheet rows whose column 9 is "0". The first such row sets
        ' `AlibiVettiBai` (red if its name contains "interna", else blue). Each later one
        ' overwrites `siFineVettiato`, so the last of them wins.
        Dim AlibiVettiBai As Boolean = True
        Dim siFineVettiato As Boolean = False
        Dim isPrimoInterno As Boolean = True

        ' Despite their names, the first list feeds grid column 8 ("k") and the second feeds
        ' column 7 ("h"). The third list only collects zeros plus a final value.
        Dim vettValoreTemperatureInizio As New List(Of Double)
        Dim vettValoreConduttanzaInizio As New List(Of Double)
        Dim vettValoreCapacitaInizio As New List(Of Double)
        Dim contatoreNodi As Integer = 0
        Dim ValorePrecedenteConduttanza As Double = 0
        vettValoreTemperatureInizio.Clear()
        vettValoreConduttanzaInizio.Clear()
        vettValoreCapacitaInizio.Clear()
        ' The value 0.8 is appended to the third list after the scan only when the combo reads
        ' "esterno" in any letter case; otherwise 0 is appended.
        If cmbDisperdeVerso.Text.ToLower = "esterno" Then ValorePrecedenteConduttanza = 0.8
        Dim ConduttanzaPrecedente As Double = 0
        Dim PrecedentePasso As Integer = 1
        Dim indiceStratoCorrente As Char
        Dim coloreDispari As Color
        Dim colorePari As Color

        ' The leading 0 gives the first boundary row its column 8 value.
        vettValoreTemperatureInizio.Add(0)

        vettValoreCapacitaInizio.Add(0)

        Dim i As Integer
        ' The first boundary row shows zeros and "-" for h. Its colour is applied after the scan,
        ' once `AlibiVettiBai` is known.
        GridControlNodi.RowCount += 1
        coloreDispari = Color.FromArgb(30, 255, 0, 0)
        colorePari = Color.FromArgb(30, 0, 0, 255)
        GridControlNodi.Item(GridControlNodi.RowCount, 1).Text = ""
        GridControlNodi.Item(GridControlNodi.RowCount, 1).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 2).Text = ""
        GridControlNodi.Item(GridControlNodi.RowCount, 2).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 3).Text = ""
        GridControlNodi.Item(GridControlNodi.RowCount, 3).CellType = "Static"

        GridControlNodi.Item(GridControlNodi.RowCount, 4).Text = "0"

        GridControlNodi.Item(GridControlNodi.RowCount, 4).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 5).Text = "0"

        GridControlNodi.Item(GridControlNodi.RowCount, 5).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 6).Text = "0"

        GridControlNodi.Item(GridControlNodi.RowCount, 6).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 7).Text = "-"

        GridControlNodi.Item(GridControlNodi.RowCount, 7).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 8).Text = vettValoreTemperatureInizio.Last.ToString

        GridControlNodi.Item(GridControlNodi.RowCount, 8).CellType = "Static"
        For i = 1 To foglio.RowCount
            ' Rows with an empty name are ignored completely and are not counted in
            ' `contatoreNodi`.
            If foglio.Item(i, 1).CellValue = "" Then
                Continue For
            End If
            ' Rows with "0" in column 9 produce no grid row. They only update the boundary colour
            ' flags and the counter.
            If foglio.Item(i, 9).CellValue = "0" Then
                If foglio.Item(i, 1).Text.ToLower.Contains("interna") Then
                    If isPrimoInterno Then
                        AlibiVettiBai = True
                        isPrimoInterno = False
                    Else
                        siFineVettiato = True
                    End If
                Else
                    If isPrimoInterno Then
                        AlibiVettiBai = False
                        isPrimoInterno = False
                    Else
                        siFineVettiato = False
                    End If
                End If
                contatoreNodi += 1
                Continue For
            End If
            Dim F0 As Double

            Err.Clear()
            ' F₀ = col8·3600 / (col23·col25·1000 · (thickness_mm/1000)²). Example: col8=1,
            ' col23=1000, col25=1, thickness 100 gives 3600 / (1000000·0.01) = 0.36.
            F0 = (foglio.Item(i, 8).CellValue * 3600) / ((foglio.Item(i, 23).CellValue * foglio.Item(i, 25).CellValue * 1000) * ((foglio.Item(i, 2).CellValue / 1000) ^ 2))
            ' If evaluating F₀ raised an error, or column 24 is not numeric, the layer is reported
            ' and skipped. It gets no rows and consumes no letter, because the letter is assigned
            ' later.
            If Err.Number <> 0 OrElse Not IsNumeric(foglio.Item(i, 24).CellValue) Then
                MessageBox.Show("Lo strato " & foglio.Item(i, 1).Text & " ha valori mancanti o non numerici: i suoi nodi non sono stati calcolati.")
                Continue For
            End If

            Dim Num_Cn As Double

            ' Continuing the example, sqrt(0.5/0.36 + 0.999999) ≈ 1.546, which rounds to 2
            ' sub-nodes. For F₀=0.5 the result is sqrt(1.999999) ≈ 1.414, which gives 1. Smaller
            ' F₀ gives more sub-nodes, never fewer than 1. Math.Round uses banker's rounding here.
            Num_Cn = Math.Round(Math.Max(1, Math.Sqrt(0.5 / F0 + 0.999999)))


            ' Each computed layer gets the next letter, starting from "A", because the default
            ' Char is Nothing.
            indiceStratoCorrente = dammiProssimaLettera(indiceStratoCorrente)

            ' `Num_Cn` is a Double, and the loop bound is converted to Integer.
            For k As Integer = 0 To Num_Cn - 1
                ' Column 8 value = col25·col23·thickness/Ncn, so a layer's total is split evenly
                ' across its sub-nodes.
                vettValoreTemperatureInizio.Add(foglio.Item(i, 25).CellValue * foglio.Item(i, 23).CellValue * (foglio.Item(i, 2).CellValue / Num_Cn))
                ' Inverts half of the previous sub-node's share of column 24 plus half of the
                ' current share. Example: col24=0.2 and Ncn=2 on the first layer gives 1/(0 +
                ' 0.05) = 20 for the first sub-node. The second sub-node, whose previous values
                ' now belong to the same layer, gets 1/(0.05 + 0.05) = 10.
                vettValoreConduttanzaInizio.Add(1 / (ConduttanzaPrecedente / PrecedentePasso / 2 + ((foglio.Item(i, 24).CellValue / Num_Cn) / 2)))
                vettValoreCapacitaInizio.Add(0)
                ' These are updated per sub-node, so the next node (or the next layer's first
                ' node) pairs with this one.
                ConduttanzaPrecedente = foglio.Item(i, 24).CellValue
                PrecedentePasso = Num_Cn

                GridControlNodi.RowCount += 1
                GridControlNodi.Item(GridControlNodi.RowCount, 1).Text = ""
                GridControlNodi.Item(GridControlNodi.RowCount, 1).CellType = "Static"
                GridControlNodi.Item(GridControlNodi.RowCount, 2).Text = indiceStratoCorrente
                GridControlNodi.Item(GridControlNodi.RowCount, 2).CellType = "Static"
                GridControlNodi.Item(GridControlNodi.RowCount, 3).Text = foglio.Item(i, 1).Text
                GridControlNodi.Item(GridControlNodi.RowCount, 3).CellType = "Static"
                GridControlNodi.Item(GridControlNodi.RowCount, 4).Text = foglio.Item(i, 2).Text
                GridControlNodi.Item(GridControlNodi.RowCount, 4).CellType = "Static"
                GridControlNodi.Item(GridControlNodi.RowCount, 5).Text = F0.ToString("N2")
                GridControlNodi.Item(GridControlNodi.RowCount, 5).CellType = "Static"
                GridControlNodi.Item(GridControlNodi.RowCount, 6).Text = Num_Cn.ToString
                GridControlNodi.Item(GridControlNodi.RowCount, 6).CellType = "Static"
                GridControlNodi.Item(GridControlNodi.RowCount, 7).Text = vettValoreConduttanzaInizio.Last.ToString("N3")
                GridControlNodi.Item(GridControlNodi.RowCount, 7).CellType = "Static"
                GridControlNodi.Item(GridControlNodi.RowCount, 8).Text = vettValoreTemperatureInizio.Last.ToString("N3")
                GridControlNodi.Item(GridControlNodi.RowCount, 8).CellType = "Static"
            Next

            contatoreNodi += 1

        Next
        ' The closing boundary uses only half of the last sub-node's share. If no layer was
        ' computed, the divisor is 0 and the Double result is positive infinity.
        vettValoreTemperatureInizio.Add(0)
        vettValoreConduttanzaInizio.Add(1 / ((ConduttanzaPrecedente / PrecedentePasso / 2)))

        vettValoreCapacitaInizio.Add(ValorePrecedenteConduttanza)

        GridControlNodi.RowCount += 1
        GridControlNodi.Item(GridControlNodi.RowCount, 1).Text = ""

        ' The closing row is red when `siFineVettiato` is set, otherwise blue. Colours are
        ' 30-alpha tints.
        GridControlNodi.Item(GridControlNodi.RowCount, 1).BackColor = CType(IIf(siFineVettiato, coloreDispari, colorePari), Color)
        GridControlNodi.Item(GridControlNodi.RowCount, 1).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 2).Text = ""

        GridControlNodi.Item(GridControlNodi.RowCount, 2).BackColor = CType(IIf(siFineVettiato, coloreDispari, colorePari), Color)
        GridControlNodi.Item(GridControlNodi.RowCount, 2).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 3).Text = ""

        GridControlNodi.Item(GridControlNodi.RowCount, 3).BackColor = CType(IIf(siFineVettiato, coloreDispari, colorePari), Color)
        GridControlNodi.Item(GridControlNodi.RowCount, 3).CellType = "Static"

        GridControlNodi.Item(GridControlNodi.RowCount, 4).Text = "0"

        GridControlNodi.Item(GridControlNodi.RowCount, 4).BackColor = CType(IIf(siFineVettiato, coloreDispari, colorePari), Color)
        GridControlNodi.Item(GridControlNodi.RowCount, 4).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 5).Text = "0"

        GridControlNodi.Item(GridControlNodi.RowCount, 5).BackColor = CType(IIf(siFineVettiato, coloreDispari, colorePari), Color)
        GridControlNodi.Item(GridControlNodi.RowCount, 5).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 6).Text = "0"

        GridControlNodi.Item(GridControlNodi.RowCount, 6).BackColor = CType(IIf(siFineVettiato, coloreDispari, colorePari), Color)
        GridControlNodi.Item(GridControlNodi.RowCount, 6).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 7).Text = vettValoreConduttanzaInizio.Last.ToString("N3")

        GridControlNodi.Item(GridControlNodi.RowCount, 7).BackColor = CType(IIf(siFineVettiato, coloreDispari, colorePari), Color)
        GridControlNodi.Item(GridControlNodi.RowCount, 7).CellType = "Static"
        GridControlNodi.Item(GridControlNodi.RowCount, 8).Text = vettValoreTemperatureInizio.Last.ToString("N3")

        GridControlNodi.Item(GridControlNodi.RowCount, 8).BackColor = CType(IIf(siFineVettiato, coloreDispari, colorePari), Color)
        GridControlNodi.Item(GridControlNodi.RowCount, 8).CellType = "Static"

        ' The first row is coloured only now, because its flag depends on the whole scan. With no
        ' "0" row, `AlibiVettiBai` stays True and the row is red.
        GridControlNodi.Item(1, 1).BackColor = CType(IIf(AlibiVettiBai, coloreDispari, colorePari), Color)
        GridControlNodi.Item(1, 2).BackColor = CType(IIf(AlibiVettiBai, coloreDispari, colorePari), Color)
        GridControlNodi.Item(1, 3).BackColor = CType(IIf(AlibiVettiBai, coloreDispari, colorePari), Color)
        GridControlNodi.Item(1, 4).BackColor = CType(IIf(AlibiVettiBai, coloreDispari, colorePari), Color)
        GridControlNodi.Item(1, 5).BackColor = CType(IIf(AlibiVettiBai, coloreDispari, colorePari), Color)
        GridControlNodi.Item(1, 6).BackColor = CType(IIf(AlibiVettiBai, coloreDispari, colorePari), Color)
        GridControlNodi.Item(1, 7).BackColor = CType(IIf(AlibiVettiBai, coloreDispari, colorePari), Color)
        GridControlNodi.Item(1, 8).BackColor = CType(IIf(AlibiVettiBai, coloreDispari, colorePari), Color)

        ' Column 1 is numbered in reverse. With 5 rows, row 1 shows "5" and row 5 shows "1".
        For i = 1 To GridControlNodi.RowCount

            GridControlNodi.Item(i, 1).Text = (GridControlNodi.RowCount - (i - 1)).ToString
        Next
        GridControlNodi.EndUpdate()
    End Sub
    ''' <summary>
    ''' Returns "A" for the default Char; otherwise returns the character whose code is one higher.
    ''' </summary>
    Private Function dammiProssimaLettera(ByVal lettera As Char) As Char
        If lettera = Nothing Then
            Return "A"
        Else
            Return Chr(Asc(lettera) + 1)
        End If
    End Function
    ''' <summary>
    ''' Marks Delete and Cancel as handled so the grid does not act on them.
    ''' </summary>
    Private Sub GridControlNodi_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridControlNodi.KeyDown

        If e.KeyCode = Keys.Cancel Or e.KeyCode = Keys.Delete Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Draws a silver line along the panel's top and right edges.
    ''' </summary>
    Private Sub PanelRetini_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelRetini.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, PanelRetini.Width - 1, 0)
        e.Graphics.DrawLine(Pens.Silver, PanelRetini.Width - 1, 0, PanelRetini.Width - 1, PanelRetini.Height - 1)

    End Sub
    ''' <summary>
    ''' Both buttons share this handler. Setting the other button's Tag to "A" before unchecking it
    ''' makes the re-entrant `CheckedChanged` call exit at once. Only the outer call then redraws
    ''' the preview.
    ''' </summary>
    Private Sub ButtonItem1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonItem1.CheckedChanged, ButtonItem2.CheckedChanged
        On Error Resume Next
        If sender.tag = "A" Then Exit Sub
        If sender Is ButtonItem1 Then
            If ButtonItem1.Checked Then
                ButtonItem2.Tag = "A"
                ButtonItem2.Checked = False
                ButtonItem2.Tag = ""
            End If
        End If
        If sender Is ButtonItem2 Then
            If ButtonItem2.Checked Then
                ButtonItem1.Tag = "A"
                ButtonItem1.Checked = False
                ButtonItem1.Tag = ""
            End If
        End If
        DisegnaAnteprima()
    End Sub
    ''' <summary>
    ''' Does nothing until `p_DisegnoOpaca` exists. The interface is rebuilt and read before either
    ''' control loads `p_Struttura`. `ButtonItem2` selects the 3D control, anything else the 2D one.
    ''' </summary>
    Private Sub DisegnaAnteprima()
        On Error Resume Next
        If p_DisegnoOpaca Is Nothing Then Exit Sub

        Anteprima_CreaInterfaccia()
        LeggiInterfaccia()
        If ButtonItem2.Checked = True Then
            ctrDisegnoOpaca3D1.Struttura = p_Struttura
            ctrDisegnoOpaca3D1.New_Load(nomeDb)
        Else
            ctrDisegnoOpaca1.New_Load(p_Struttura, nomeDb)
        End If
        AnteprimaMateriali()
    End Sub

    ''' <summary>
    ''' Builds 21 extra pattern boxes the first time, while the panel holds one control. Then each
    ''' call repaints every box with the current colours.
    ''' </summary>
    Private Sub AnteprimaMateriali()
        On Error Resume Next


        Dim DisegnaMat As New Archivi.Draw.DrawMateriale

        Dim xC As Single = PictureBox1.ClientRectangle.Width / 2
        Dim ColoreText As Integer = ColorPickerButton1.SelectedColor.ToArgb
        Dim ColoreSfondo As Integer = ColorPickerButton2.SelectedColor.ToArgb
        If PanelRetini.Controls.Count = 1 Then
            Dim posX As Single = PictureBox1.Left
            Dim posY As Single = PictureBox1.Top + PictureBox1.Height + 5
            ' Created boxes are stacked 4 px apart. From the 14th on they are 15 px tall. Each
            ' shares `PictureBox1`'s drag and border handlers.
            For i = 1 To 21
                Dim pb As New PictureBox
                pb.CreateControl()
                PanelRetini.Controls.Add(pb)
                pb.Cursor = Cursors.Hand
                pb.Size = PictureBox1.Size
                If i >= 14 Then pb.Height = 15
                pb.Location = New Point(posX, posY)
                If i <= 14 Then
                    pb.Name = "materiale|8|" & i.ToString & "|" & ColoreText.ToString & "|" & ColoreSfondo.ToString
                Else
                    pb.Name = "materiale|" + (i - 15).ToString + "|1" & "|" & ColoreText.ToString & "|" & ColoreSfondo.ToString
                End If

                AddHandler pb.MouseMove, AddressOf PictureBox1_MouseMove
                AddHandler pb.Paint, AddressOf PictureBox1_Paint
                ToolTip1.SetToolTip(pb, "Clicca e trascina sullo strato")
                posY += pb.Height + 4
            Next
        End If

        ' Controls are visited in the order they were added. Indexes 0–13 use pattern 8 with
        ' variant i+1. Index 14 is drawn "solido", 15 "trasparente", and the rest plain, with
        ' first value i−14.
        For i = 0 To PanelRetini.Controls.Count - 1
            Dim pb As PictureBox = PanelRetini.Controls(i)
            DisegnaMat = New Archivi.Draw.DrawMateriale
            If i <= 13 Then
                DisegnaMat.Materiale_DisegnaRiempimento(pb, xC, ColoreSfondo, ColoreText, 8, i + 1, "")
                ' The name is rewritten on every repaint, so the drag data carries the current
                ' text and background colours as ARGB integers.
                pb.Name = "materiale|8|" & (i + 1).ToString & "|" & ColoreText.ToString & "|" & ColoreSfondo.ToString
            Else
                If i = 14 Then
                    DisegnaMat.Materiale_DisegnaRiempimento(pb, xC, ColoreSfondo, Color.Silver.ToArgb, i - 14, 1, "solido")
                ElseIf i = 15 Then
                    DisegnaMat.Materiale_DisegnaRiempimento(pb, xC, Color.White.ToArgb, Color.Silver.ToArgb, i - 14, 1, "trasparente")
                Else
                    DisegnaMat.Materiale_DisegnaRiempimento(pb, xC, Color.White.ToArgb, ColoreText, i - 14, 1, "")
                End If
                pb.Name = "materiale|" + (i - 14).ToString + "|1" & "|" & ColoreText.ToString & "|" & ColoreSfondo.ToString
            End If

        Next
    End Sub
    ''' <summary>
    ''' Refreshes the material relation from `FolderTemp`, then reloads the material list.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click
        On Error Resume Next
        Archivi.frm_Materiale.AggiornaMaterialiRelazione(FolderTemp)
        Materiali_Carica()

    End Sub

    ''' <summary>
    ''' Shared by `ButtonItem3` and `ButtonItem4`. Unsaved changes are written before the ID changes
    ''' so they are not lost. Whether `ButtonItem4` was the sender is passed to `getNextID` as its
    ''' last argument.
    ''' </summary>
    Private Sub ButtonItem3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem3.Click, ButtonItem4.Click

        If IDStruttura = 0 Then Exit Sub
        If pModificato Then
            Struttura_Registra()
        End If

        IDStruttura = Archivi.Elementi.clCollezioneOpache.getNextID(nomeDb, IDStruttura, Nothing, sender Is ButtonItem4)


        Struttura_Mostra()
        ' `p_EsciCalcolo` is True only while the tab handler runs for the newly shown structure.
        p_EsciCalcolo = True
        Me.TabControl1_SelectedIndexChanged(Me.TabControlAdvMain, New System.EventArgs)
        p_EsciCalcolo = False
    End Sub
    ''' <summary>
    ''' Also attached to the generated boxes. A left-button drag sends the sender's Name string,
    ''' "materiale|…|…|text|background".
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            sender.DoDragDrop(sender.Name, DragDropEffects.Copy)
        End If
    End Sub
    ''' <summary>
    ''' A drag sends "colore|ARGB" from the first picker and "sfondo|ARGB" from the second.
    ''' </summary>
    Private Sub ColorPickerButton1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ColorPickerButton1.MouseMove, ColorPickerButton2.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If sender Is ColorPickerButton1 Then
                ColorPickerButton1.DoDragDrop("colore|" + ColorPickerButton1.SelectedColor.ToArgb.ToString, DragDropEffects.All)
            Else
                ColorPickerButton2.DoDragDrop("sfondo|" + ColorPickerButton2.SelectedColor.ToArgb.ToString, DragDropEffects.All)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws a one-pixel black border inside the box.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.DrawRectangle(Pens.Black, 0, 0, sender.width - 1, sender.height - 1)
    End Sub

    ''' <summary>
    ''' A new colour repaints the pattern boxes and updates their drag names.
    ''' </summary>
    Private Sub ColorPickerButton1_SelectedColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorPickerButton1.SelectedColorChanged, ColorPickerButton2.SelectedColorChanged
        AnteprimaMateriali()
    End Sub


End Class
