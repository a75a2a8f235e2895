' Edits a window record through the form's panels. It shows one schedule as a two-row, 24-column
' grid of raised or lowered states that the user can toggle. It creates the documents, summer and
' associations tab controls on first use. It builds two one-row grids of pane widths and heights,
' in which the last cell always takes what is left of the clear opening. It also applies the quick
' size links and creates missing glazing records when a glass is chosen. Edits set the shared flag
' pModificato, and the pane grids are created only by chkFinestraComplessa_CheckedChanged; the
' other pane methods test them for Nothing or rely on that creation having happened. Option
' Compare Text makes the = and Select Case string comparisons below case-insensitive.
Option Compare Text

Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports WW

Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

#Region "Griglia Scheduling"

    Private Sub Schedule_Mostra(ByVal id As Integer)

        'mostra lo scheduling selezionato

        On Error Resume Next


        ' Only the first entry of ListaCalcolo feeds the fields and the grid; any further entries
        ' of pSchedTot(id) are not shown here. Under On Error Resume Next, a bad id or a missing
        ' entry skips each failing line and leaves that control with its old value.
        dataStart.Value = pSchedTot(id).Dal
        dataEnd.Value = pSchedTot(id).Al
        txtSchedule_Nome.Text = pSchedTot(id).Name
        txtSchedule_TauON.Text = pSchedTot(id).ListaCalcolo(0).TauON
        txtSchedule_TauOFF.Text = pSchedTot(id).ListaCalcolo(0).TauOFF
        chkTau.Checked = pSchedTot(id).ListaCalcolo(0).CalcoloAutomaticoTau
        cmbSchedule_ControlloSchermature.SelectedIndex = pSchedTot(id).ListaCalcolo(0).Controllo
        txtISoglia_min.Text = pSchedTot(id).ListaCalcolo(0).IControlloMin
        txtISoglia_max.Text = pSchedTot(id).ListaCalcolo(0).IControlloMax
        txtTimeShift.Text = pSchedTot(id).ListaCalcolo(0).IControlloH

        ' Column i is hour slot i of Presenza(1, i). Grid row 1 shows the Schermo flag and row 2
        ' the ChiusuraOscurante flag: False is shown as TESTO_Alzata and True as TESTO_Abbassata,
        ' each with its colour.
        For i As Integer = 1 To 24

            'riempie il grid con i dati attuali
            If pSchedTot(id).ListaCalcolo(0).Presenza(1, i).Schermo = False Then
                gridSchedule(1, i).Text = TESTO_Alzata
                gridSchedule(1, i).BackColor = COLORE_Alzata
            Else
                gridSchedule(1, i).Text = TESTO_Abbassata
                gridSchedule(1, i).BackColor = COLORE_Abbassata
            End If
            If pSchedTot(id).ListaCalcolo(0).Presenza(1, i).ChiusuraOscurante = False Then
                gridSchedule(2, i).Text = TESTO_Alzata
                gridSchedule(2, i).BackColor = COLORE_Alzata
            Else
                gridSchedule(2, i).Text = TESTO_Abbassata
                gridSchedule(2, i).BackColor = COLORE_Abbassata
            End If

        Next


        ' Both rows are shown again first, so the hiding left over from a previous schedule does
        ' not carry over. Row 1 is then hidden when movable shading is excluded or when Controllo
        ' is not 0. Row 2 is hidden when dark closures are excluded.
        gridSchedule.HideRows.SetRange(1, 2, False)
        If chkSenzaSchermatureMobili.Checked OrElse pSchedTot(id).ListaCalcolo(0).Controllo <> 0 Then gridSchedule.HideRows.SetRange(1, 1, True)
        If chkSenzaChiusureOscuranti.Checked Then gridSchedule.HideRows.SetRange(2, 2, True)
        ' Records which schedule is now on screen, for code elsewhere that needs the current
        ' selection.
        pLastSelection = id

        SettaHGriglia(gridSchedule, True, -1)

    End Sub

    Private Sub Su_Giu2(ByVal nrow As Integer, ByVal nCol As Integer)

        'alza abbassa in griglia


        On Error Resume Next

        ' Row 0 and column 0 are the grid headers, so clicks there change nothing.
        If nrow = 0 OrElse nCol = 0 Then Exit Sub

        pModificato = True
        ' Toggles one cell and marks the form modified. Any text other than TESTO_Abbassata,
        ' including an empty cell, becomes TESTO_Abbassata.
        If gridSchedule(nrow, nCol).Text = TESTO_Abbassata Then
            gridSchedule(nrow, nCol).Text = TESTO_Alzata
            gridSchedule(nrow, nCol).BackColor = COLORE_Alzata
        Else
            gridSchedule(nrow, nCol).Text = TESTO_Abbassata
            gridSchedule(nrow, nCol).BackColor = COLORE_Abbassata
        End If

    End Sub
#End Region

#Region "Controlli"

    Private Sub Interfaccia_CreaDocumentiAssociati()

        ' Esegue l'inserimento dinamico dell'ImageLinker

        On Error Resume Next

        ' The control is built once; later calls return here, so the tab keeps the same instance
        ' and its state.
        If CtrDocs1 IsNot Nothing Then Exit Sub

        CtrDocs1 = New ctrDocs()
        CtrDocs1.BackColor = System.Drawing.Color.White
        ' Starts with IdElemento 0 and NomeDB Nothing; the control is bound to a real element
        ' later by other code.
        CtrDocs1.Elemento = Termolog.Archivi.Elementi.Documenti.E_ELEMENTO.E_FINESTRE
        CtrDocs1.IdElemento = 0
        CtrDocs1.Name = "CtrDocs1"
        CtrDocs1.NomeDB = Nothing
        CtrDocs1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPageDocumenti.Controls.Add(CtrDocs1)

    End Sub

    Private Sub Interfaccia_CreaEstivo()

        On Error Resume Next

        ' Same one-time creation as the documents control. CreateControl forces the handle before
        ' the properties are set, and Reset runs only after the control sits in the tab page.
        If ctrFinestreEstivo1 IsNot Nothing Then Exit Sub

        ctrFinestreEstivo1 = New ctrFinestreEstivo()
        ctrFinestreEstivo1.CreateControl()
        ctrFinestreEstivo1.BackColor = System.Drawing.Color.White
        ctrFinestreEstivo1.Name = "ctrFinestreEstivo1"
        ctrFinestreEstivo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPageEstivo.Controls.Add(ctrFinestreEstivo1)

        ctrFinestreEstivo1.Reset()

    End Sub

    Private Sub ctrFinestreEstivo1_Modificato() Handles ctrFinestreEstivo1.Modificato

        ' Any change raised by the summer control marks the window as modified.
        pModificato = True
    End Sub

    Private Sub Interfaccia_CreaAssociazioni()

        On Error Resume Next

        If ctrFinestreAssociazioni1 IsNot Nothing Then Exit Sub

        ctrFinestreAssociazioni1 = New ctrFinestreAssociazioni()
        ctrFinestreAssociazioni1.CreateControl()
        ctrFinestreAssociazioni1.BackColor = System.Drawing.Color.White
        ctrFinestreAssociazioni1.Name = "ctrFinestreAssociazioni1"
        ctrFinestreAssociazioni1.Dock = System.Windows.Forms.DockStyle.Left
        ' Docked to the left at a fixed width of 505, so the rest of the tab page stays free for
        ' other content.
        ctrFinestreAssociazioni1.Width = 505


        Me.TabPageDispersioniAssociate.Controls.Add(ctrFinestreAssociazioni1)

        ctrFinestreAssociazioni1.Reset()

    End Sub

    Private Sub ctrFinestreAssociazioni1_Modificato() Handles ctrFinestreAssociazioni1.Modificato

        ' An association change marks the form modified and redraws the geometry picture.
        pModificato = True
        PictureGeometria.Refresh()
    End Sub

    ''' <summary>
    ''' Runs before the tab actually changes, so the associations are written while their page is
    ''' still current. It needs ctrFinestreAssociazioni1 to exist, because this handler has no error
    ''' trap.
    ''' </summary>
    Private Sub TabControl1_Deselecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles TabControl1.Deselecting

        'se lascio TabpageDispDispersioniAssociate allora serio

        If TabControl1.SelectedTab Is TabPageDispersioniAssociate Then ctrFinestreAssociazioni1.registraAssociazioni()


    End Sub

    Private Sub btnDocumenti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDocumenti.Click

        On Error Resume Next
        ' The TabPageDocumenti object is kept when it is removed, so the same page with its
        ' controls can be added back when the button is checked again.
        If (btnDocumenti.Checked = True) Then
            TabControl1.TabPages.Add(TabPageDocumenti)
            TabControl1.SelectedTab = TabPageDocumenti
        Else
            TabControl1.TabPages.Remove(TabPageDocumenti)
        End If

    End Sub

#End Region

#Region "Specchiature"

    Private Sub ImpostaSerramentoAsimmetrico()

        'Imposta il serramento come finestra complessa in funzione del numero delle scorie verticali diverso da 0

        On Error Resume Next

        ' The complex-window option can only be enabled when there is at least one horizontal or
        ' vertical division.
        Dim b As Boolean = CBool(cmbNDivOrizz.Value > 0 OrElse cmbNDivVert.Value > 0)
        chkFinestraComplessa.Enabled = b

        If pGrigliaPanesLarghezze IsNot Nothing Then
            pGrigliaPanesLarghezze.Visible = CBool(cmbNDivVert.Value > 0)
            pLabelPanesLarghezze.Visible = CBool(cmbNDivVert.Value > 0)
            ' A grid has one cell per pane, which is divisions + 1. For example, 2 vertical
            ' divisions give 3 width cells. After the column count changes, the last cell is
            ' recomputed from the cells before it.
            pGrigliaPanesLarghezze.ColCount = cmbNDivVert.Value + 1
            Panes_AggiustaLarghezze()
        End If

        If pGrigliaPanesAltezze IsNot Nothing Then
            pGrigliaPanesAltezze.Visible = CBool(cmbNDivOrizz.Value > 0)
            pLabelPanesAltezze.Visible = CBool(cmbNDivOrizz.Value > 0)
            pGrigliaPanesAltezze.ColCount = cmbNDivOrizz.Value + 1
            Panes_AggiustaAltezze()
        End If

        ' Column widths and borders are reapplied because the column count may have just changed.
        Panes_ImpostaResizeColonne()

    End Sub

    Private Sub chkFinestraComplessa_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFinestraComplessa.CheckedChanged

        On Error Resume Next



        If chkFinestraComplessa.Checked Then

            ' The grids and labels are built only on the first check, while the panel is still
            ' empty. Later checks reuse them and only update visibility and values.
            If PanelPanesGriglia.Controls.Count = 0 Then
                pLabelPanesLarghezze = New Label
                pLabelPanesLarghezze.CreateControl()
                pLabelPanesLarghezze.Text = "Larghezza specchiature (a partire da sinistra) [cm]"
                pLabelPanesLarghezze.Font = TERMOLOG.Strumenti.Programma.fontNuovo
                pLabelPanesLarghezze.Dock = DockStyle.Top
                pLabelPanesLarghezze.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)

                pGrigliaPanesLarghezze = New GridControl
                pGrigliaPanesLarghezze.CreateControl()
                pGrigliaPanesLarghezze.Dock = DockStyle.Top
                pGrigliaPanesLarghezze.ColCount = cmbNDivVert.Value + 1
                pGrigliaPanesLarghezze.Height = 25
                pGrigliaPanesLarghezze.DefaultRowHeight = 20
                pGrigliaPanesLarghezze.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
                ' The grid has one data row (RowCount = 1) of centred numeric cells, with no row
                ' or column headers.
                pGrigliaPanesLarghezze.RowStyles(1).CellValue = 0
                pGrigliaPanesLarghezze.RowStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
                pGrigliaPanesLarghezze.RowStyles(1).VerticalAlignment = GridVerticalAlignment.Middle

                pGrigliaPanesLarghezze.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
                pGrigliaPanesLarghezze.EnterKeyBehavior = GridDirectionType.Down
                pGrigliaPanesLarghezze.Properties.ColHeaders = False
                pGrigliaPanesLarghezze.Properties.RowHeaders = False
                pGrigliaPanesLarghezze.Properties.GridLineColor = System.Drawing.Color.FromArgb(220, 220, 220)
                pGrigliaPanesLarghezze.Properties.BackgroundColor = Color.White
                pGrigliaPanesLarghezze.DefaultGridBorderStyle = GridBorderStyle.None
                ' Both grids share the same handlers. Inserting or removing columns resets them to
                ' an even split, and finishing an edit recomputes the last cell.
                ' Panes_EditingComplete tells the two grids apart by sender.
                AddHandler pGrigliaPanesLarghezze.ColsInserted, AddressOf Panes_AggiuntaColonna
                AddHandler pGrigliaPanesLarghezze.ColsRemoved, AddressOf Panes_RimossaColonna

                AddHandler pGrigliaPanesLarghezze.CurrentCellEditingComplete, AddressOf Panes_EditingComplete

                pGrigliaPanesLarghezze.RowCount = 1


                pGrigliaPanesLarghezze.RowStyles(1).Borders.Top = bordoGrigioChiaro
                pGrigliaPanesLarghezze(1, 1).Borders.Left = bordoGrigioChiaro

                pLabelPanesAltezze = New Label
                pLabelPanesAltezze.CreateControl()
                pLabelPanesAltezze.Text = "Altezza specchiature (a partire dall'alto) [cm]"
                pLabelPanesAltezze.Font = TERMOLOG.Strumenti.Programma.fontNuovo
                pLabelPanesAltezze.Dock = DockStyle.Top
                pLabelPanesAltezze.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)

                pGrigliaPanesAltezze = New GridControl
                pGrigliaPanesAltezze.CreateControl()
                pGrigliaPanesAltezze.Dock = DockStyle.Top
                pGrigliaPanesAltezze.ColCount = cmbNDivOrizz.Value + 1



                pGrigliaPanesAltezze.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
                pGrigliaPanesAltezze.Height = 25
                pGrigliaPanesAltezze.DefaultRowHeight = 20
                pGrigliaPanesAltezze.RowStyles(1).CellValue = 0
                pGrigliaPanesAltezze.RowStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
                pGrigliaPanesAltezze.RowStyles(1).VerticalAlignment = GridVerticalAlignment.Middle
                pGrigliaPanesAltezze.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
                pGrigliaPanesAltezze.EnterKeyBehavior = GridDirectionType.Down
                pGrigliaPanesAltezze.Properties.ColHeaders = False
                pGrigliaPanesAltezze.Properties.RowHeaders = False
                pGrigliaPanesAltezze.Properties.GridLineColor = System.Drawing.Color.FromArgb(220, 220, 220)
                pGrigliaPanesAltezze.Properties.BackgroundColor = Color.White
                pGrigliaPanesAltezze.DefaultGridBorderStyle = GridBorderStyle.None
                AddHandler pGrigliaPanesAltezze.ColsInserted, AddressOf Panes_AggiuntaColonna
                AddHandler pGrigliaPanesAltezze.ColsRemoved, AddressOf Panes_RimossaColonna

                AddHandler pGrigliaPanesAltezze.CurrentCellEditingComplete, AddressOf Panes_EditingComplete

                pGrigliaPanesAltezze.RowCount = 1

                pGrigliaPanesAltezze.RowStyles(1).Borders.Top = bordoGrigioChiaro
                pGrigliaPanesAltezze(1, 1).Borders.Left = bordoGrigioChiaro


                ' Each label is added after its grid, so with top docking the label sits above its
                ' grid. The heights block, added last, ends up above the widths block.
                PanelPanesGriglia.Controls.Add(pGrigliaPanesLarghezze)
                PanelPanesGriglia.Controls.Add(pLabelPanesLarghezze)

                PanelPanesGriglia.Controls.Add(pGrigliaPanesAltezze)
                PanelPanesGriglia.Controls.Add(pLabelPanesAltezze)
                PanelPanesGriglia.AutoSize = True
                ' Fills both new grids with an even split of the clear opening before they are
                ' first shown.
                Panes_ValoriCorretti(pGrigliaPanesAltezze)
                Panes_ValoriCorretti(pGrigliaPanesLarghezze)

            End If

            pGrigliaPanesLarghezze.Visible = (cmbNDivVert.Value > 0)
            pLabelPanesLarghezze.Visible = (cmbNDivVert.Value > 0)

            pGrigliaPanesAltezze.Visible = (cmbNDivOrizz.Value > 0)
            pLabelPanesAltezze.Visible = (cmbNDivOrizz.Value > 0)

            Panes_ImpostaResizeColonne()
            Panes_AggiustaLarghezze()
            Panes_AggiustaAltezze()

        End If

        ' The panel is shown only when the option is checked and at least one division exists.
        ' Unchecking hides it but keeps the grids for later use.
        PanelPanesGriglia.Visible = chkFinestraComplessa.Checked And (cmbNDivVert.Value > 0 Or cmbNDivOrizz.Value > 0)

        ' Recomputes the geometry from the form every time the option changes. It passes True only
        ' when the tag of LinkLabelPrimoSecondo_GEOMETRIA equals 1.
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))


    End Sub

    Private Sub Panes_AggiuntaColonna(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridRangeInsertedEventArgs)

        Panes_ValoriCorretti(sender)
    End Sub

    Private Sub Panes_RimossaColonna(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridRangeRemovedEventArgs)

        Panes_ValoriCorretti(sender)
    End Sub

    Private Sub Panes_EditingComplete(ByVal sender As Object, ByVal e As EventArgs)

        On Error Resume Next

        If sender Is pGrigliaPanesAltezze Then
            Panes_AggiustaAltezze()
        Else
            Panes_AggiustaLarghezze()
        End If

        PictureGeometria.Refresh()

    End Sub

    Private Sub Panes_ValoriCorretti(ByVal sender As Object)

        On Error Resume Next

        ' A grid whose Tag is "A" is left untouched, which keeps its current values.
        If sender.tag = "A" Then Exit Sub

        Dim grid As GridControl
        Dim larghezze As Integer
        Dim larghezzaPanes As Integer


        grid = sender

        ' Clear length = total size − both frame sides − divider thickness × number of dividers.
        ' The width grid uses width, right and left sides and vertical dividers; any other sender
        ' uses height, bottom and top and horizontal dividers.
        If sender Is pGrigliaPanesLarghezze Then
            larghezze = txtLarghezza.Text
            larghezze = larghezze - CInt(txtSpessLatDestro.Text)
            larghezze = larghezze - CInt(txtSpessLatSinistro.Text)
            larghezze = larghezze - CInt(txtSpessDivVert.Text) * cmbNDivVert.Value
        Else
            larghezze = txtAltezza.Text
            larghezze = larghezze - CInt(txtSpessInf.Text)
            larghezze = larghezze - CInt(txtSpessSup.Text)
            larghezze = larghezze - CInt(txtSpessDivOrizz.Text) * cmbNDivOrizz.Value
        End If

        ' gradiente keeps the full clear length, while larghezze becomes the share per pane.
        ' Assigning the Double quotient to an Integer rounds it. Example: width 120, sides 5 and
        ' 5, two dividers of 6 gives 98; 98 / 3 = 32.67, which is stored as 33.
        Dim gradiente = larghezze

        If grid.ColCount > 0 Then
            larghezze = larghezze / grid.ColCount
        End If

        'controlliamo le larghezze

        For i As Integer = 1 To grid.ColCount

            ' Every cell but the last gets the rounded share and stays editable. The last cell
            ' gets clear length minus the sum of the earlier cells and is made Static and grey, so
            ' rounding never breaks the total. In the example the cells are 33, 33 and 98 − 66 =
            ' 32.
            If i < grid.ColCount Then
                grid(1, i).CellValue = larghezze
                grid(1, i).CellType = "TextBox"
                grid(1, i).BackColor = Color.White
            Else
                grid(1, i).CellValue = gradiente - larghezzaPanes
                grid(1, i).CellType = "Static"
                grid(1, i).BackColor = Color.WhiteSmoke
            End If

            ' The running sum is added after the cell is written, so at the last column it holds
            ' only the earlier cells.
            larghezzaPanes = larghezzaPanes + larghezze

        Next


    End Sub

    Private Sub Panes_AggiustaLarghezze()

        On Error Resume Next

        Dim larghezzaFinestra As Integer
        Dim larghezzaPanes As Integer

        ' Same clear-width formula as Panes_ValoriCorretti, so both methods agree on the total to
        ' split.
        larghezzaFinestra = txtLarghezza.Text
        larghezzaFinestra = larghezzaFinestra - CInt(txtSpessLatDestro.Text)
        larghezzaFinestra = larghezzaFinestra - CInt(txtSpessLatSinistro.Text)
        larghezzaFinestra = larghezzaFinestra - CInt(txtSpessDivVert.Text) * cmbNDivVert.Value

        For i As Integer = 1 To pGrigliaPanesLarghezze.ColCount
            ' Sums only the editable cells, skipping the last (derived) cell and any non-numeric
            ' text.
            If IsNumeric(pGrigliaPanesLarghezze(1, i).Text) And (i < pGrigliaPanesLarghezze.ColCount) Then
                larghezzaPanes += pGrigliaPanesLarghezze(1, i).CellValue
            End If
        Next

        ' The last pane must keep at least 1 cm. Example: clear 98 with entries 40 and 50 leaves 8
        ' for the last cell. Entries 40 and 60 leave −2, so the whole row falls back to the even
        ' split 33, 33, 32.
        If larghezzaFinestra - larghezzaPanes >= 1 Then
            pGrigliaPanesLarghezze(1, pGrigliaPanesLarghezze.ColCount).CellValue = larghezzaFinestra - larghezzaPanes
        Else
            Panes_ValoriCorretti(pGrigliaPanesLarghezze)
        End If

    End Sub

    Private Sub Panes_AggiustaAltezze()

        On Error Resume Next

        Dim altezzaFinestra As Integer
        Dim altezzaPanes As Integer

        ' Mirror of Panes_AggiustaLarghezze for heights: the height minus bottom, top and
        ' horizontal dividers is shared out among the height cells.
        altezzaFinestra = txtAltezza.Text
        altezzaFinestra = altezzaFinestra - CInt(txtSpessInf.Text)
        altezzaFinestra = altezzaFinestra - CInt(txtSpessSup.Text)
        altezzaFinestra = altezzaFinestra - CInt(txtSpessDivOrizz.Text) * cmbNDivOrizz.Value

        For i As Integer = 1 To pGrigliaPanesAltezze.ColCount
            If IsNumeric(pGrigliaPanesAltezze(1, i).Text) And (i < pGrigliaPanesAltezze.ColCount) Then
                altezzaPanes += pGrigliaPanesAltezze(1, i).CellValue
            End If
        Next

        ' Same rule as for widths: a remainder under 1 resets the heights to an even split.
        If altezzaFinestra - altezzaPanes >= 1 Then
            pGrigliaPanesAltezze(1, pGrigliaPanesAltezze.ColCount).CellValue = altezzaFinestra - altezzaPanes
        Else
            Panes_ValoriCorretti(pGrigliaPanesAltezze)
        End If

    End Sub

    Private Sub Panes_ImpostaResizeColonne()

        On Error Resume Next

        If pGrigliaPanesLarghezze IsNot Nothing Then
            ' Every column gets a width of 60. Each top border is reset before being set again, so
            ' cells added by a new column count get the same light grey line as the old ones.
            pGrigliaPanesLarghezze.SetColWidth(1, pGrigliaPanesLarghezze.ColCount, 60)

            For i As Integer = 1 To pGrigliaPanesLarghezze.ColCount
                pGrigliaPanesLarghezze(1, i).Borders.ResetTop()
                pGrigliaPanesLarghezze(1, i).Borders.Top = bordoGrigioChiaro
            Next
        End If

        If pGrigliaPanesAltezze IsNot Nothing Then
            pGrigliaPanesAltezze.SetColWidth(1, pGrigliaPanesAltezze.ColCount, 60)

            For i As Integer = 1 To pGrigliaPanesAltezze.ColCount
                pGrigliaPanesAltezze(1, i).Borders.ResetTop()
                pGrigliaPanesAltezze(1, i).Borders.Top = bordoGrigioChiaro
            Next
        End If
    End Sub

#End Region

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked,
       LinkLabel2.LinkClicked, LinkLabel3.LinkClicked, LinkLabel4.LinkClicked, LinkLabel5.LinkClicked,
       LinkLabel6.LinkClicked, LinkLabel7.LinkClicked, LinkLabel8.LinkClicked, LinkLabel9.LinkClicked,
       LinkLabel10.LinkClicked, LinkLabel11.LinkClicked, LinkLabel12.LinkClicked, LinkLabel13.LinkClicked,
       LinkLabel14.LinkClicked, LinkLabel15.LinkClicked

        On Error Resume Next
        ' The link text holds width and height separated by "x". For example "120x140" puts 120
        ' into width and 140 into height. A text without "x" fails on the second line, which is
        ' skipped by the error trap.
        txtLarghezza.Text = sender.text.split("x")(0)
        txtAltezza.Text = sender.text.split("x")(1)

    End Sub

    Private Sub cmbNomeOpaca_Vetro_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cmbNomeOpaca_Vetro.SelectionChangeCommitted

        On Error Resume Next

        ' Entries that start with "-----" are list separators and cannot be selected as glass.
        If cmbNomeOpaca_Vetro.Text.StartsWith("-----") Then Exit Sub

        Dim pVetro As New Opaca(progettoCorrente, foldertemp)
        pVetro.fast = False
        pVetro.RetrieveFromDescrizione(nomeDb, cmbNomeOpaca_Vetro.Text, False, Nothing)
        ' Id 0 means no stored layer structure has this description, so one is created from the
        ' name text instead.
        If pVetro.Id = 0 Then


            'AGGIUNGIAMO ALLA LISTA LE NUOVE STRATIGRAFIE CHE CONTENGANO UN VETRO

            Dim nVetri As Integer = 1
            Dim tipoGas = Opaca.E_GAS.Aria

            Select Case cmbNomeOpaca_Vetro.Text.ToLower

                Case "vetro singolo"

                Case "vetro doppio (4-12-4) aria", "vetro doppio (4-12-4) argon", "vetro doppio (4-12-4) aria BE", "vetro doppio (4-12-4) argon BE"

                Case "vetro triplo (4-12-4-12-4) aria", "vetro triplo (4-12-4-12-4) argon", "vetro triplo (4-12-4-12-4) aria BE", "vetro triplo (4-12-4-12-4) argon BE"

            End Select

            ' The name decides the build. "doppio" gives 2 panes, "triplo" gives 3, otherwise 1.
            ' "argon" switches the gas from air. A trailing "be" sets BE. For example, "vetro
            ' triplo (4-12-4-12-4) argon BE" gives 3 panes, Argon and BE True.
            Dim BE As Boolean = cmbNomeOpaca_Vetro.Text.ToLower.EndsWith("be")

            If cmbNomeOpaca_Vetro.Text.ToLower.Contains("doppio") Then nVetri = 2
            If cmbNomeOpaca_Vetro.Text.ToLower.Contains("triplo") Then nVetri = 3
            If cmbNomeOpaca_Vetro.Text.ToLower.Contains("argon") Then tipoGas = Opaca.E_GAS.Argon
            Dim out As String = cmbNomeOpaca_Vetro.Text

            ' A result greater than 0 counts as success. Only then is the combo refilled, and the
            ' selection moves to the entry whose text equals out.
            If Opaca.CreaVetro(nomeDb, out, nVetri, 4, tipoGas, 12, BE) > 0 Then

                'aggiunge gli elementi trasparenti alla combo e seleziona l'ultimo

                riempicomboElementiTrasparenti()

                'seleziona l'elemento appena creato
                For i = cmbNomeOpaca_Vetro.Items.Count - 1 To 0 Step -1
                    ' The search runs from the end of the list and stops at the first match, so
                    ' among equal names the one lowest in the list is chosen. Under Option Compare
                    ' Text the match ignores case.
                    If cmbNomeOpaca_Vetro.Items(i) = out Then
                        cmbNomeOpaca_Vetro.SelectedIndex = i
                        Exit For
                    End If
                Next

            End If
        End If

    End Sub

End Class
