' Builds and drives parts of the window editor: the summer-profile and associations panels, and
' two one-row grids that split the clear width and height of a divided window into panes. The pane
' grids are created the first time the complex-window box is checked; the other methods test them
' for Nothing before use. In each grid the user edits every cell but the last, and the last cell
' is recalculated as the remainder of the span. Other handlers fill sizes from preset links,
' create a missing standard glass, copy glass settings to other windows in the database, load path
' suggestions in the background and import schedules. Option Compare Text makes the "=" string
' comparisons below case-insensitive.
Option Compare Text

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi.InfoProprietaComponente

Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Diagram
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm


    ''' <summary>
    ''' Creates the summer control only once: the Nothing check turns later calls into no-ops. With
    ''' On Error Resume Next, a failing step is skipped and the steps after it still run.
    ''' </summary>
    Private Sub Interfaccia_CreaEstivo()

        On Error Resume Next

        If Not ctrFinestreEstivo1 Is Nothing Then Exit Sub

        ' The control fills pnlProfiloUso and is brought to the front so it covers any other
        ' fill-docked sibling; Reset runs only after it is parented and sized.
        ctrFinestreEstivo1 = New ctrFinestreEstivo
        ctrFinestreEstivo1.CreateControl()
        ctrFinestreEstivo1.BackColor = Color.White
        ctrFinestreEstivo1.Name = "ctrFinestreEstivo1"
        ctrFinestreEstivo1.Dock = DockStyle.Fill

        pnlProfiloUso.Controls.Add(ctrFinestreEstivo1)
        ctrFinestreEstivo1.BringToFront()

        ctrFinestreEstivo1.Reset()
    End Sub
    ''' <summary>
    ''' Any change in the summer panel marks the whole form as modified.
    ''' </summary>
    Private Sub ctrFinestreEstivo1_Modificato() Handles ctrFinestreEstivo1.Modificato
        pModificato = True
    End Sub
    ''' <summary>
    ''' Same one-time creation as Interfaccia_CreaEstivo, but the control is docked left at a fixed
    ''' 505 px and shares PanelDisegnoGeometria_Paint as its Paint handler; the Contains check stops
    ''' a second Add to pnlCassoPonti.
    ''' </summary>
    Private Sub Interfaccia_CreaAssociazioni()

        On Error Resume Next

        If Not ctrFinestreAssociazioni1 Is Nothing Then Exit Sub

        ctrFinestreAssociazioni1 = New ctrFinestreAssociazioni
        ctrFinestreAssociazioni1.CreateControl()
        ctrFinestreAssociazioni1.BackColor = Color.White
        ctrFinestreAssociazioni1.Name = "ctrFinestreAssociazioni1"
        ctrFinestreAssociazioni1.Dock = DockStyle.Left
        ctrFinestreAssociazioni1.Width = 505
        ctrFinestreAssociazioni1.Padding = New Padding(1)
        AddHandler ctrFinestreAssociazioni1.Paint, AddressOf PanelDisegnoGeometria_Paint
        disattivaScrollSuComboBox(ctrFinestreAssociazioni1)
        If Not pnlCassoPonti.Controls.Contains(ctrFinestreAssociazioni1) Then
            pnlCassoPonti.Controls.Add(ctrFinestreAssociazioni1)
        End If
        ctrFinestreAssociazioni1.Reset()
    End Sub
    ''' <summary>
    ''' Besides marking the form modified, redraws the geometry picture so it shows the changed
    ''' associations.
    ''' </summary>
    Private Sub ctrFinestreAssociazioni1_Modificato() Handles ctrFinestreAssociazioni1.Modificato
        pModificato = True
        PictureGeometria.Refresh()
    End Sub
    ''' <summary>
    ''' Rebuilds the pane grids after the division counts change. Splitting a complex window needs
    ''' at least one divider, so the checkbox is enabled only then. Each grid gets one column more
    ''' than its divider count, its remainder cell is recomputed, and it is made taller when a
    ''' horizontal scrollbar appears so the row stays visible.
    ''' </summary>
    Private Sub ImpostaSerramentoAsimmetrico()
        On Error Resume Next

        Me.chkFinestraComplessa.Enabled = cmbNDivOrizz.Value > 0 OrElse cmbNDivVert.Value > 0

        If Not pGrigliaPanesLarghezze Is Nothing Then

            pGrigliaPanesLarghezze.Visible = True
            pLabelPanesLarghezze.Visible = True
            ' n vertical dividers give n+1 pane widths, e.g. 2 dividers give 3 columns.
            pGrigliaPanesLarghezze.ColCount = cmbNDivVert.Value + 1

            Panes_AggiustaLarghezze()
            If pGrigliaPanesLarghezze.HScroll = True Then
                pGrigliaPanesLarghezze.Height = 35
            Else
                pGrigliaPanesLarghezze.Height = 25
            End If

        End If

        If Not pGrigliaPanesAltezze Is Nothing Then

            pGrigliaPanesAltezze.Visible = True
            pLabelPanesAltezze.Visible = True
            pGrigliaPanesAltezze.ColCount = cmbNDivOrizz.Value + 1

            Panes_AggiustaAltezze()
            If pGrigliaPanesAltezze.HScroll = True Then
                pGrigliaPanesAltezze.Height = 35
            Else
                pGrigliaPanesAltezze.Height = 25
            End If

        End If
        ' Runs after ColCount changes, so newly added columns get the same 60 px width and top
        ' border as the old ones.
        Panes_ImpostaResizeColonne()
    End Sub


    ''' <summary>
    ''' The first check builds both label and grid pairs; an empty PanelPanesGriglia is the test for
    ''' "not built yet". Each later check only shows them and recomputes the remainders. In every
    ''' case the panel follows the checkbox and the geometry is recalculated, so unchecking also
    ''' updates the drawing.
    ''' </summary>
    Private Sub chkFinestraComplessa_CheckedChanged(sender As Object, e As EventArgs) Handles chkFinestraComplessa.CheckedChanged
        On Error Resume Next

        If chkFinestraComplessa.Checked Then

            If PanelPanesGriglia.Controls.Count = 0 Then
                pLabelPanesLarghezze = New System.Windows.Forms.Label
                pLabelPanesLarghezze.CreateControl()
                pLabelPanesLarghezze.Text = "Larghezza specchiature (a partire da sinistra) [cm]"
                pLabelPanesLarghezze.Font = TERMOLOG.Strumenti.Programma.fontNuovo
                pLabelPanesLarghezze.Dock = DockStyle.Top
                pLabelPanesLarghezze.Padding = New Padding(0, 3, 0, 3)
                pLabelPanesLarghezze.Margin = New Padding(0, 0, 0, 0)
                pGrigliaPanesLarghezze = New Syncfusion.Windows.Forms.Grid.GridControl
                pGrigliaPanesLarghezze.CreateControl()
                pGrigliaPanesLarghezze.Dock = DockStyle.Top
                pGrigliaPanesLarghezze.ColCount = cmbNDivVert.Value + 1
                pGrigliaPanesLarghezze.Height = 25
                pGrigliaPanesLarghezze.DefaultRowHeight = 20
                pGrigliaPanesLarghezze.Padding = New Padding(3, 3, 0, 3)
                ' Gives every cell of row 1 a default value of 0 until Panes_ValoriCorretti fills
                ' real values.
                pGrigliaPanesLarghezze.RowStyles(1).CellValue = 0
                pGrigliaPanesLarghezze.RowStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
                pGrigliaPanesLarghezze.RowStyles(1).VerticalAlignment = GridVerticalAlignment.Middle
                pGrigliaPanesLarghezze.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
                pGrigliaPanesLarghezze.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NextCell
                pGrigliaPanesLarghezze.Properties.ColHeaders = False
                pGrigliaPanesLarghezze.Properties.RowHeaders = False
                pGrigliaPanesLarghezze.Properties.GridLineColor = Color.FromArgb(220, 220, 220)
                pGrigliaPanesLarghezze.Properties.BackgroundColor = Color.White
                pGrigliaPanesLarghezze.DefaultGridBorderStyle = GridBorderStyle.None
                ' Adding or removing columns resets the grid to an even split; finishing a cell
                ' edit only recomputes the last cell.
                AddHandler pGrigliaPanesLarghezze.ColsInserted, AddressOf Panes_AggiuntaColonna
                AddHandler pGrigliaPanesLarghezze.ColsRemoved, AddressOf Panes_RimossaColonna
                AddHandler pGrigliaPanesLarghezze.CurrentCellEditingComplete, AddressOf Panes_EditingComplete
                ' A single row: cell (1, c) holds the size of pane c.
                pGrigliaPanesLarghezze.RowCount = 1
                pGrigliaPanesLarghezze.RowStyles(1).Borders.Top = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
                pGrigliaPanesLarghezze(1, 1).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro


                pLabelPanesAltezze = New System.Windows.Forms.Label
                pLabelPanesAltezze.CreateControl()
                pLabelPanesAltezze.Text = "Altezza specchiature (a partire dall'alto) [cm]"
                pLabelPanesAltezze.Font = TERMOLOG.Strumenti.Programma.fontNuovo
                pLabelPanesAltezze.Dock = DockStyle.Top
                pLabelPanesAltezze.Padding = New Padding(0, 3, 0, 3)
                pLabelPanesAltezze.Margin = New Padding(0, 0, 0, 0)
                pGrigliaPanesAltezze = New Syncfusion.Windows.Forms.Grid.GridControl
                pGrigliaPanesAltezze.CreateControl()
                pGrigliaPanesAltezze.Dock = DockStyle.Top
                pGrigliaPanesAltezze.ColCount = cmbNDivOrizz.Value + 1
                pGrigliaPanesAltezze.Padding = New Padding(3, 3, 0, 3)
                pGrigliaPanesAltezze.Height = 25
                pGrigliaPanesAltezze.DefaultRowHeight = 20
                pGrigliaPanesAltezze.RowStyles(1).CellValue = 0
                pGrigliaPanesAltezze.RowStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
                pGrigliaPanesAltezze.RowStyles(1).VerticalAlignment = GridVerticalAlignment.Middle
                pGrigliaPanesAltezze.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
                pGrigliaPanesAltezze.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NextCell
                pGrigliaPanesAltezze.Properties.ColHeaders = False
                pGrigliaPanesAltezze.Properties.RowHeaders = False
                pGrigliaPanesAltezze.Properties.GridLineColor = Color.FromArgb(220, 220, 220)
                pGrigliaPanesAltezze.Properties.BackgroundColor = Color.White
                pGrigliaPanesAltezze.DefaultGridBorderStyle = GridBorderStyle.None
                AddHandler pGrigliaPanesAltezze.ColsInserted, AddressOf Panes_AggiuntaColonna
                AddHandler pGrigliaPanesAltezze.ColsRemoved, AddressOf Panes_RimossaColonna
                AddHandler pGrigliaPanesAltezze.CurrentCellEditingComplete, AddressOf Panes_EditingComplete
                pGrigliaPanesAltezze.RowCount = 1
                pGrigliaPanesAltezze.RowStyles(1).Borders.Top = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
                pGrigliaPanesAltezze(1, 1).Borders.Left = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro

                ' Each label is added after its grid so that, with Dock Top, it lays out above
                ' that grid.
                PanelPanesGriglia.Controls.Add(pGrigliaPanesLarghezze)
                PanelPanesGriglia.Controls.Add(pLabelPanesLarghezze)
                PanelPanesGriglia.Controls.Add(pGrigliaPanesAltezze)
                PanelPanesGriglia.Controls.Add(pLabelPanesAltezze)
                PanelPanesGriglia.AutoSize = True
                ' Fills both new grids with an even split before they are first shown.
                Panes_ValoriCorretti(pGrigliaPanesAltezze)
                Panes_ValoriCorretti(pGrigliaPanesLarghezze)

            End If
            pGrigliaPanesLarghezze.Visible = True
            pLabelPanesLarghezze.Visible = True
            pGrigliaPanesAltezze.Visible = True
            pLabelPanesAltezze.Visible = True
            Panes_ImpostaResizeColonne()
            Panes_AggiustaLarghezze()
            Panes_AggiustaAltezze()
        End If
        PanelPanesGriglia.Visible = chkFinestraComplessa.Checked
        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
    End Sub
    ''' <summary>
    ''' A changed column count makes the old values meaningless, so the split restarts evenly.
    ''' </summary>
    Private Sub Panes_AggiuntaColonna(sender As Object, e As GridRangeInsertedEventArgs)
        Panes_ValoriCorretti(sender)

    End Sub
    Private Sub Panes_RimossaColonna(sender As Object, e As GridRangeRemovedEventArgs)
        Panes_ValoriCorretti(sender)
    End Sub

    ''' <summary>
    ''' Any sender other than the heights grid is treated as the widths grid.
    ''' </summary>
    Private Sub Panes_EditingComplete(sender As Object, e As EventArgs)
        On Error Resume Next
        If sender Is pGrigliaPanesAltezze Then
            Panes_AggiustaAltezze()
        Else
            Panes_AggiustaLarghezze()
        End If
        PictureGeometria.Refresh()
    End Sub
    ''' <summary>
    ''' Spreads the clear span evenly over the grid's columns. The span is the overall size minus
    ''' both frame sides minus one divider thickness per divider. The first ColCount-1 cells get the
    ''' even share and stay editable; the last cell is grey, read-only and holds span minus their
    ''' sum, so the cells always add up to the span. Example: width 200, sides 10 and 10, one
    ''' divider of 5 gives span 175; with 2 columns, 175/2 = 87.5 rounds to 88, so the cells are 88
    ''' and 87. A grid whose Tag equals "A" is left untouched.
    ''' </summary>
    Private Sub Panes_ValoriCorretti(sender As Object)
        On Error Resume Next
        If sender.tag = "A" Then Exit Sub

        Dim g As Syncfusion.Windows.Forms.Grid.GridControl = sender

        Dim tot As Integer, somma As Integer
        If sender Is pGrigliaPanesLarghezze Then
            tot = CInt(txtLarghezza.Text)
            tot -= CInt(txtSpessLatDestro.Text)
            tot -= CInt(txtSpessLatSinistro.Text)
            tot -= CInt(txtSpessDivVert.Text) * cmbNDivVert.Value
        Else
            tot = CInt(txtAltezza.Text)
            tot -= CInt(txtSpessInf.Text)
            tot -= CInt(txtSpessSup.Text)
            tot -= CInt(txtSpessDivOrizz.Text) * cmbNDivOrizz.Value
        End If
        Dim totOriginale As Integer = tot
        ' "/" gives a Double, and assigning it to the Integer rounds it. With no columns the
        ' division is skipped and the loop below does nothing.
        If g.ColCount > 0 Then tot = tot / g.ColCount
        somma = 0

        For c As Integer = 1 To g.ColCount
            If c < g.ColCount Then
                g(1, c).CellValue = tot
                g(1, c).CellType = "TextBox"
                g(1, c).BackColor = Color.White
            Else
                g(1, c).CellValue = totOriginale - somma
                g(1, c).CellType = "Static"
                g(1, c).BackColor = Color.WhiteSmoke
            End If
            ' somma is the total of the cells already written, so when the last cell is reached it
            ' holds the sum of all the editable ones.
            somma += tot
        Next
    End Sub
    ''' <summary>
    ''' Puts into the last width cell the span minus the editable cells, using the same span formula
    ''' as Panes_ValoriCorretti. Cells with non-numeric text count as 0. If the result is below 1,
    ''' the typed widths fill or exceed the span, and the whole grid resets to an even split.
    ''' Example: span 175 with 2 columns: typing 100 gives 75; typing 180 gives -5, so the grid
    ''' resets to 88 and 87.
    ''' </summary>
    Private Sub Panes_AggiustaLarghezze()
        On Error Resume Next
        Dim tot As Integer = CInt(txtLarghezza.Text)
        tot -= CInt(txtSpessLatDestro.Text)
        tot -= CInt(txtSpessLatSinistro.Text)
        tot -= CInt(txtSpessDivVert.Text) * cmbNDivVert.Value
        Dim somma As Integer
        For c As Integer = 1 To pGrigliaPanesLarghezze.ColCount

            If IsNumeric(pGrigliaPanesLarghezze(1, c).Text) And c < pGrigliaPanesLarghezze.ColCount Then
                somma += pGrigliaPanesLarghezze(1, c).CellValue
            End If
        Next
        If tot - somma >= 1 Then
            pGrigliaPanesLarghezze(1, pGrigliaPanesLarghezze.ColCount).CellValue = tot - somma
        Else
            Panes_ValoriCorretti(pGrigliaPanesLarghezze)
        End If
    End Sub
    ''' <summary>
    ''' Height version of Panes_AggiustaLarghezze: the span is the height minus the bottom and top
    ''' frames and the horizontal dividers, and the same rule applies when the remainder is below 1.
    ''' </summary>
    Private Sub Panes_AggiustaAltezze()
        On Error Resume Next
        Dim tot As Integer = CInt(txtAltezza.Text)
        tot -= CInt(txtSpessInf.Text)
        tot -= CInt(txtSpessSup.Text)
        tot -= CInt(txtSpessDivOrizz.Text) * cmbNDivOrizz.Value
        Dim somma As Integer
        For c As Integer = 1 To pGrigliaPanesAltezze.ColCount
            If IsNumeric(pGrigliaPanesAltezze(1, c).Text) And c < pGrigliaPanesAltezze.ColCount Then
                somma += pGrigliaPanesAltezze(1, c).CellValue
            End If
        Next
        If tot - somma >= 1 Then
            pGrigliaPanesAltezze(1, pGrigliaPanesAltezze.ColCount).CellValue = tot - somma
        Else
            Panes_ValoriCorretti(pGrigliaPanesAltezze)
        End If
    End Sub
    ''' <summary>
    ''' Gives every column 60 px and sets again the light grey top border on each cell, including
    ''' the columns just added by a ColCount change.
    ''' </summary>
    Private Sub Panes_ImpostaResizeColonne()
        On Error Resume Next
        If Not pGrigliaPanesLarghezze Is Nothing Then
            pGrigliaPanesLarghezze.SetColWidth(1, pGrigliaPanesLarghezze.ColCount, 60)
            For c As Integer = 1 To pGrigliaPanesLarghezze.ColCount
                pGrigliaPanesLarghezze(1, c).Borders.ResetTop()
                pGrigliaPanesLarghezze(1, c).Borders.Top = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
            Next
        End If
        If Not pGrigliaPanesAltezze Is Nothing Then
            pGrigliaPanesAltezze.SetColWidth(1, pGrigliaPanesAltezze.ColCount, 60)
            For c As Integer = 1 To pGrigliaPanesAltezze.ColCount
                pGrigliaPanesAltezze(1, c).Borders.ResetTop()
                pGrigliaPanesAltezze(1, c).Borders.Top = TERMOLOG.Strumenti.Griglia.bordoGrigioChiaro
            Next
        End If
    End Sub
    ''' <summary>
    ''' One handler for all fifteen preset links: the link text is "width x height", e.g. "120x150"
    ''' sets 120 and 150. Text without an "x" fails on index 1, so the width box gets the whole text
    ''' and the height box keeps its value.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked, LinkLabel3.LinkClicked, LinkLabel4.LinkClicked, LinkLabel5.LinkClicked, LinkLabel6.LinkClicked, LinkLabel7.LinkClicked, LinkLabel8.LinkClicked, LinkLabel9.LinkClicked, LinkLabel10.LinkClicked, LinkLabel11.LinkClicked, LinkLabel12.LinkClicked, LinkLabel13.LinkClicked, LinkLabel14.LinkClicked, LinkLabel15.LinkClicked
        On Error Resume Next

        txtLarghezza.Text = sender.text.split("x")(0)
        txtAltezza.Text = sender.text.split("x")(1)
    End Sub
    ''' <summary>
    ''' Entries starting with "-----" are separators and are ignored. If the chosen name has no
    ''' record (Id 0), a standard glass is created under that name. When creation returns a positive
    ''' value the combo is refilled, and the new entry is searched for from the end and selected
    ''' again.
    ''' </summary>
    Private Sub cmbNomeOpaca_Vetro_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbNomeOpaca_Vetro.SelectionChangeCommitted
        On Error Resume Next
        If cmbNomeOpaca_Vetro.Text.StartsWith("-----") Then Exit Sub
        Dim op As New Opaca(progettoCorrente, foldertemp)
        op.fast = False
        op.RetrieveFromDescrizione(nomeDb, cmbNomeOpaca_Vetro.Text)

        If op.Id = 0 Then
            Dim nomeVetro As String = cmbNomeOpaca_Vetro.Text
            If Opaca.CreaVetroStandard(nomeDb, nomeVetro) > 0 Then
                Me.riempicomboElementiTrasparenti()
                For x As Integer = cmbNomeOpaca_Vetro.Items.Count - 1 To 0 Step -1
                    If cmbNomeOpaca_Vetro.Items(x) = nomeVetro Then
                        cmbNomeOpaca_Vetro.SelectedIndex = x
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current glass settings to other windows the user picks. The current structure is
    ''' saved first, and nothing happens if saving fails or LavoroSuArchivio is set. Each selected
    ''' window is loaded through one shared write connection, its glass fields are overwritten from
    ''' this form, then it is fully recalculated and written back.
    ''' </summary>
    Private Sub btnCopiaSupVetrata_Click(sender As Object, e As EventArgs) Handles btnCopiaSupVetrata.Click
        On Error Resume Next
        If Struttura_Registra() = False Then Exit Sub

        If LavoroSuArchivio Then Exit Sub

        Dim frm As New frm_Finestra_ScegloDaElenco

        If frm.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            Dim lista As List(Of Integer) = frm.Attive()
            If lista.Count > 0 Then
                Dim d As Integer
                Dim _db As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDb)

                ' Project structures are indexed from 1 to gb_numStrutture; only those of type
                ' FINESTRA whose id the user selected are changed.
                For s As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
                    If ClGlobal.prog.IstanzaProprieta.gb_Strutture(s).Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                        Continue For
                    End If

                    d = CInt(ClGlobal.prog.IstanzaProprieta.gb_Strutture(s).id)
                    If Not lista.Contains(d) Then
                        Continue For
                    End If


                    ' The window being edited is skipped, since its values already come from this
                    ' form.
                    If IDStruttura = d Then
                        Continue For
                    End If

                    Dim elemento As Finestra = New Finestra(nomeDb, progettoCorrente, foldertemp)
                    elemento.RetrieveFromId(nomeDb, d, _db)
                    If elemento.Id > 0 Then
                        elemento.primoVetro.Ug = CDbl(txtUg.Value)
                        elemento.primoVetro.NomeOpaca_Vetro = cmbNomeOpaca_Vetro.Text
                        elemento.Epsilon = CDbl(txtEpsilon.Text)
                        elemento.primoVetro.indexProprieta = cmbProprieta_Vetro.SelectedIndex
                        elemento.primoVetro.indexMaterialeTelaio = cmbMaterialeTelaio_Vetro.SelectedIndex
                        elemento.primoVetro.indexDistanziatore = cmbDistanziatore_Vetro.SelectedIndex
                        elemento.primoCoeffTrasmSolare = DaFormAIstanza_COEFF_TRASM_SOLARE()
                        ' An empty psi field is stored as -1.
                        If Not txtPsi_g.Value Is Nothing Then
                            elemento.primoVetro.psiG = CDbl(txtPsi_g.Value)
                        Else
                            elemento.primoVetro.psiG = -1
                        End If

                        elemento.Calcolo_Completo()
                        elemento.writeOnDB(_db)
                    End If


                Next

                ' The connection is closed only after every selected window has been written.
                _db.Close()

            End If
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the list of known paths off the UI thread. If GetPercorsi fails, Result stays unset
    ''' and the completion handler does nothing.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        e.Result = clCollezioneFinestre.GetPercorsi(nomeDb)
    End Sub

    ''' <summary>
    ''' Turns the loaded paths into suggest-and-append autocomplete for txtPercorso, which is used
    ''' here as a ComboBox.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        If e.Result IsNot Nothing Then
            Dim source As New AutoCompleteStringCollection
            Dim lista As List(Of String) = e.Result
            source.AddRange(lista.ToArray)
            CType(txtPercorso, ComboBox).AutoCompleteCustomSource = source
            CType(txtPercorso, ComboBox).AutoCompleteMode = AutoCompleteMode.SuggestAppend
            CType(txtPercorso, ComboBox).AutoCompleteSource = AutoCompleteSource.CustomSource
        End If
    End Sub

    ''' <summary>
    ''' Replaces this window's schedules with those of another window: the dialog excludes the
    ''' current id, and after OK the existing schedules are deleted before the chosen ones are
    ''' copied to istanzaFinestra.Id and shown.
    ''' </summary>
    Private Sub btnImportaDa_Click(sender As Object, e As EventArgs) Handles btnImportaDa.Click
        On Error Resume Next
        Dim listaSchedulingsEsistenti As New frm_Finestra_Schedulings
        listaSchedulingsEsistenti.idDaEscludere = Me.IDStruttura
        If listaSchedulingsEsistenti.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Schedule_Elimina(Me.IDStruttura)
            Schedule_Duplica(listaSchedulingsEsistenti.idDaCopiare, Me.istanzaFinestra.Id)
            Schedule_MostraTutti()
        End If
    End Sub

    Private Sub TabControlAdvMain_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub TabControlAdvMain_SelectedIndexChanging(sender As Object, args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs)


    End Sub


End Class
