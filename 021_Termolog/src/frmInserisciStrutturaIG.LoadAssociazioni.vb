' Shapes the structure-editing form around the type of the current Struttura, fills a grid of
' opaque structures that it can be linked to, and handles several small input helpers. On load,
' the panels are chosen by Struttura.Tipo. For door, wall, roof, floor, basement and
' ground-contact types, the associations tab is removed and a ctrPontiAssociati control is shown
' in PanelPrincipale instead. Associazioni_Mostra fills GridControl1 from listStruttureOpache,
' reading links and percentages from the pipe-separated strings on Struttura; while it runs, the
' grid Tag is "A", which silences CurrentCellChanged. Associazioni_Valida then either spreads 100%
' evenly over the checked rows or requires the typed percentages to add up to 100.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports TERMOLOG.Archivi
Imports RensaTra
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

#Region "EVENTI"

    ''' <summary>
    ''' Adapts the visible panels and enabled fields to Struttura.Tipo, then decides whether the
    ''' associations grid tab or the hosted ctrPontiAssociati control is used.
    ''' </summary>
    Private Sub frmInserisciStrutturaIG_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' With Resume Next, any failing statement is skipped and setup carries on with the next
        ' one, so one bad control or value does not abort the rest of the load.
        On Error Resume Next
        Me.Mostra()
        MostraIColori()

        ' Btrg fields start disabled; only the COPERTURA/PIANO_INTERRATO branch below may turn
        ' them back on.
        AbilitaBtrg(False)

        chkInvertiAperturaX.Visible = False
        chkInvertiAperturaY.Visible = False
        PanelL.Visible = True
        Dim MostroAltroPannello As Boolean
        ' There is no Case Else, so a type not listed here keeps the defaults set above and also
        ' keeps the associations tab page.
        Select Case Struttura.Tipo
            Case E_TIPO_OGGETTO_DISPERSIONI.APERTURA, E_TIPO_OGGETTO_DISPERSIONI.LUCERNARIO, E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_SOLARE_TERMICO
                PanelFinestra.Visible = True
                PanelL.Visible = False
                txtL.Enabled = True
                txtH.Enabled = True

                ' A skylight has no height from ground or position along the wall, so those two
                ' inputs are locked.
                If Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.LUCERNARIO Then
                    txtFinHDaTerra.Enabled = False
                    txtFinPos.Enabled = False
                End If

                chkNonPorta.Visible = False
                lblNonPorta.Visible = False

                ' Once the tab page is removed, Associazioni_Valida returns True straight away for
                ' this structure.
                TabControlImpianti.TabPages.Remove(TabPagePontiAssociati)

            Case E_TIPO_OGGETTO_DISPERSIONI.PORTA
                PanelFinestra.Visible = True
                PanelL.Visible = False

                ' A door with an empty or zero size gets default values: for example, a blank
                ' width becomes 0.8 and a blank height becomes 2.1.
                If txtL.Text = "" Or txtL.Text = 0 Then txtL.Text = 0.8
                If txtH.Text = "" Or txtH.Text = 0 Then txtH.Text = 2.1

                chkInvertiAperturaX.Visible = True
                chkInvertiAperturaY.Visible = True

                chkNonPorta.Visible = True
                lblNonPorta.Visible = True

                TabControlImpianti.TabPages.Remove(TabPagePontiAssociati)
                ' This flag makes the code after the Select host ctrPontiAssociati in place of the
                ' removed grid tab.
                MostroAltroPannello = True

            Case E_TIPO_OGGETTO_DISPERSIONI.MURO
                PanelMuro.Visible = True
                ' The combo text is upper-cased first, so a difference only in letter case still
                ' matches.
                If cmbDisperdeVerso.Text.ToUpper = "VERSO TERRENO" Then
                    ' Index 1 is forced only when the analytic ground-contact option is off.
                    If Not prog.boolAnalitico_StruttureVersoTerreno Then cmbbtrgAmbienteConfinante_11300.SelectedIndex = 1
                End If

                TabControlImpianti.TabPages.Remove(TabPagePontiAssociati)
                MostroAltroPannello = True

            Case E_TIPO_OGGETTO_DISPERSIONI.COPERTURA, E_TIPO_OGGETTO_DISPERSIONI.PIANO_INTERRATO
                If cmbDisperdeVerso.Text.ToUpper = "VERSO TERRENO" Then
                    ' Btrg inputs are re-enabled only for ground-facing roofs and basements, and
                    ' only when the analytic option is off.
                    If Not prog.boolAnalitico_StruttureVersoTerreno Then
                        AbilitaBtrg(True)

                    End If
                End If

                TabControlImpianti.TabPages.Remove(TabPagePontiAssociati)

                MostroAltroPannello = True


            Case E_TIPO_OGGETTO_DISPERSIONI.SOLAIO

                TabControlImpianti.TabPages.Remove(TabPagePontiAssociati)
                MostroAltroPannello = True

            ' A beam keeps the associations tab and PanelPonti, but the under-bridge height, its
            ' tip box and the probe option are hidden.
            Case E_TIPO_OGGETTO_DISPERSIONI.TRAVE
                PanelPonti.Visible = True
                chkHSottoPonte.Visible = False
                txtHPPonte.Visible = False
                LogicalTipBox2.Visible = False
                chkSonda.Visible = False
            ' The second height is disabled here; chkAltezzaPonte_CheckedChanged likewise enables
            ' txtH2Ponte only for TRAVE.
            Case E_TIPO_OGGETTO_DISPERSIONI.RINFORZO_SETTO_MURARIO
                PanelPonti.Visible = True
                Label20.Enabled = False
                txtH2Ponte.Enabled = False
                chkSonda.Visible = False
            Case E_TIPO_OGGETTO_DISPERSIONI.CONTROTERRA, E_TIPO_OGGETTO_DISPERSIONI.MURO_CONTROTERRA
                TabControlImpianti.TabPages.Remove(TabPagePontiAssociati)

                MostroAltroPannello = True
        End Select

        Me.PanelPrincipale.BorderStyle = BorderStyle.None

        If MostroAltroPannello Then
            Me.PanelPrincipale.BringToFront()
            ' The control is created and docked only once, on the first load that needs it; later
            ' loads reuse it and only refresh its content.
            If ctrPontiAssociati1 Is Nothing Then
                ctrPontiAssociati1 = New IG.ctrPontiAssociati
                ctrPontiAssociati1.CreateControl()
                ctrPontiAssociati1.Dock = DockStyle.Top
                Me.PanelPrincipale.Controls.Add(ctrPontiAssociati1)
                ctrPontiAssociati1.BringToFront()
            End If
            ' Selection is cleared before the control is filled from the current structure.
            ctrPontiAssociati1.NoSelezione()
            ctrPontiAssociati1.Mostra(Struttura)
        End If

        Me.txtBtrg_11300.Text = Struttura.Btrg

        ' Runs after the Btrg text is set, so it works with the stored value.
        AggiornaForm_PonteAssociato_oppure_MaggPonteTermico_oppure_Btrx()
    End Sub

    ''' <summary>
    ''' Codes 46 and 44 are '.' and ','; either one is swapped for the program's decimal separator,
    ''' so both keys type the same symbol.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) = False Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub
#End Region
#Region "GRID Interno/Adiacente"




    ''' <summary>
    ''' Resets and styles GridControl1: a checkbox, code, name, orientation, hidden area and an
    ''' editable percentage column.
    ''' </summary>
    Private Sub initGrid_Associazioni()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(GridControl1, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226))) 'formatto griglia
        Strumenti.Griglia.PulisciGriglia(GridControl1)  'pulisco griglia
        Strumenti.Griglia.GrigliaDefaultAlignRight(GridControl1)


        GridControl1.ListBoxSelectionMode = SelectionMode.One
        GridControl1.NumberedRowHeaders = False 'numerazione righe

        GridControl1.Properties.RowHeaders = False


        GridControl1.ColCount = 6 'NUMERO COLONNE
        ' This row count is provisional; Associazioni_Mostra sets it back to 0 and adds rows one
        ' at a time.
        GridControl1.RowCount = Me.listStruttureOpache.Count ' VARIABILE

        ' Column 5 (area) stays in the grid but is hidden, and Associazioni_LColonne leaves it out
        ' of the width sum.
        GridControl1.HideCols.SetRange(5, 5, True)

        GridControl1.NumberedColHeaders = False
        GridControl1(0, 1).Text = ""
        GridControl1(0, 2).Text = My.Resources.Resources.Codice
        GridControl1(0, 3).Text = My.Resources.Resources.Struttura
        GridControl1(0, 4).Text = "Or."
        GridControl1(0, 5).Text = "A [m" & ChrW(178) & "]"
        GridControl1(0, 6).Text = "%"


        GridControl1.RowStyles(0).Font = New GridFontInfo(Strumenti.Programma.fontNuovoTabelle)

        GridControl1.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
        GridControl1.ColStyles(1).CellType = "CheckBox"
        GridControl1.ColStyles(1).CellValueType = GetType(System.Boolean)
        ' The checkbox stores the strings "True"/"False", and the last argument makes it
        ' three-state.
        GridControl1.ColStyles(1).CheckBoxOptions = New GridCheckBoxCellInfo(True.ToString, False.ToString, "", True)

        GridControl1.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
        GridControl1.ColStyles(2).CellType = "Static"

        GridControl1.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Left
        GridControl1.ColStyles(3).CellType = "Static"

        GridControl1.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Center
        GridControl1.ColStyles(4).CellType = "Static"

        GridControl1.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Right
        GridControl1.ColStyles(5).CellType = "Static"
        GridControl1.ColStyles(5).Format = "#,##0.0"

        ' The percentage column accepts only doubles between 0 and 100; anything else is rejected
        ' with the localized message.
        GridControl1.ColStyles(6).CellType = "TextBox"
        GridControl1.ColStyles(6).HorizontalAlignment = GridHorizontalAlignment.Right
        GridControl1.ColStyles(6).CellValueType = GetType(System.Double)
        GridControl1.ColStyles(6).Format = "#,##0.0"
        GridControl1.ColStyles(6).StrictValueType = True
        GridControl1.ColStyles(6).ValidateValue.Minimum = 0
        GridControl1.ColStyles(6).ValidateValue.Maximum = 100
        GridControl1.ColStyles(6).ValidateValue.ErrorMessage = My.Resources.Resources.E_necessario_inserire_un_valor9


        Associazioni_LColonne()

        GridControl1.Font = Strumenti.Programma.fontNuovoTabelle

        ' Header cells in row 0 are bold and grey for every column, the hidden one included.
        For i = 1 To GridControl1.ColCount
            GridControl1(0, i).Font.Bold = True
            GridControl1(0, i).TextColor = Color.Gray
        Next
        GridControl1.DefaultRowHeight = 20

    End Sub

    ''' <summary>
    ''' Fixes four column widths and gives column 3 the rest; for example, with GridBounds 500 wide,
    ''' 50+70+50+50 = 220 and column 3 gets 500 - 222 = 278.
    ''' </summary>
    Private Sub Associazioni_LColonne()
        On Error Resume Next

        GridControl1.ColWidths(1) = 50
        GridControl1.ColWidths(2) = 70
        GridControl1.ColWidths(4) = 50
        GridControl1.ColWidths(6) = 50


        Dim cWtemp As Single = GridControl1.ColWidths(1) + GridControl1.ColWidths(2) + GridControl1.ColWidths(4) + GridControl1.ColWidths(6)

        GridControl1.ColWidths(3) = CInt(GridControl1.GridBounds.Width - (cWtemp + 2))


    End Sub

    ''' <summary>
    ''' Unhides data rows 1 to RowCount; the header row 0 is not touched.
    ''' </summary>
    Private Sub Associazioni_MostraTutteLeRighe()
        On Error Resume Next
        For i = 1 To GridControl1.RowCount
            GridControl1.HideRows(i) = False 'mostro la struttura
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the grid, with zones that hold linked structures first, a header row per zone and
    ''' local, and one row per structure with its link state and percentage.
    ''' </summary>
    Private Sub Associazioni_Mostra()
        On Error Resume Next
        GridControl1.BeginUpdate()
        initGrid_Associazioni()
        Dim posInserimento As Integer = 1

        ' Tag "A" makes CurrentCellChanged return at once, so filling cells does not toggle
        ' percentage cells or move the cursor.
        GridControl1.Tag = "A"
        GridControl1.RowCount = 0

        ' lastzona and lastLocale start at 0, so the first structure gets a header row unless both
        ' its ids are 0.
        Dim lastzona As Integer
        Dim lastLocale As Integer
        Dim firstCheckedRIG As Integer

        Dim BBorder As New GridBorder(GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Medium)

        Dim listTempStruttureOpache As List(Of Struttura) = New List(Of Struttura)


        'metto prima quelle collegate

        Dim listaIDzoneSU_GIU As List(Of Integer) = New List(Of Integer)

        Dim NumeroStrutturaChecked As Integer
        Dim PercentualeTot As Single

        ' Builds the zone order: a zone with a linked structure moves to the front, and later ones
        ' go ahead of earlier ones. For example, zones 1,2,3 with a link only in zone 3 give
        ' 3,1,2.
        For i = 0 To Me.listStruttureOpache.Count - 1
            If Struttura.GUIDStrutturaAssociata.Contains(Me.listStruttureOpache.Item(i).GUID) Then
                If listaIDzoneSU_GIU.Contains(Me.listStruttureOpache.Item(i).idZona) Then listaIDzoneSU_GIU.Remove(Me.listStruttureOpache.Item(i).idZona)
                listaIDzoneSU_GIU.Insert(0, Me.listStruttureOpache.Item(i).idZona)
            Else
                If Not listaIDzoneSU_GIU.Contains(Me.listStruttureOpache.Item(i).idZona) Then listaIDzoneSU_GIU.Add(Me.listStruttureOpache.Item(i).idZona)
            End If
        Next

        ' Struttura's percentages are read only after this call, so the grid shows whatever state
        ' it leaves.
        Struttura.SistemaPercentualiPonti()

        ' For each zone in order, the whole list is scanned and only that zone's structures are
        ' kept, so a zone's rows stay in list order.
        For IndiceZone_SU As Integer = 0 To listaIDzoneSU_GIU.Count - 1

            For t = 0 To Me.listStruttureOpache.Count - 1
                If Me.listStruttureOpache.Item(t).idZona <> listaIDzoneSU_GIU(IndiceZone_SU) Then Continue For 'prendo per le zone SU

                ' A new header row starts whenever the zone or the local changes from the previous
                ' structure row.
                If lastzona <> Me.listStruttureOpache.Item(t).idZona Or lastLocale <> Me.listStruttureOpache.Item(t).idLocale Then

                    With GridControl1
                        .RowCount += 1

                        ' Tag 0 in column 1 marks a header row and Tag 1 a structure row;
                        ' Associazioni_Valida sums only rows tagged 1.
                        GridControl1(posInserimento, 1).Tag = 0
                        GridControl1(posInserimento, 1).CellType = "Static"


                        GridControl1(posInserimento, 1).Font.Bold = True
                        GridControl1.RowHeights(posInserimento) = .DefaultRowHeight + 4

                        GridControl1(posInserimento, 1).HorizontalAlignment = GridHorizontalAlignment.Left
                        GridControl1(posInserimento, 1).CellValueType = GetType(System.String)
                        GridControl1(posInserimento, 1).Text = String.Format("{0} - {1}", prog.IstanzaProprieta.GetNomeZona(Me.listStruttureOpache(t).idZona), prog.IstanzaProprieta.GetNomeLocale(Me.listStruttureOpache(t).idLocale))

                        GridControl1(posInserimento, 1).BackColor = Color.FromArgb(240, 240, 240)

                        GridControl1(posInserimento, 1).Borders.Bottom = BBorder

                        ' The header text spans all six columns as one covered cell.
                        .CoveredRanges.Add(GridRangeInfo.Cells(posInserimento, 1, posInserimento, 6))

                        GridControl1(posInserimento, 3).Tag = 1
                        posInserimento += 1
                    End With
                End If

                With GridControl1
                    .RowCount += 1

                    GridControl1(posInserimento, 1).Tag = 1
                    ' Contains checks for a substring of the whole pipe-separated string, not for
                    ' one whole element.
                    If Struttura.GUIDStrutturaAssociata.Contains(Me.listStruttureOpache.Item(t).GUID) Then
                        GridControl1(posInserimento, 1).CellValue = True


                        'Ricavo la percentuale corrispondente alla struttura
                        Dim arrayGUID() As String = Struttura.GUIDStrutturaAssociata.Split("|")
                        ' The percentage sits at the same position as the GUID; if no split
                        ' element equals the GUID exactly, index stays 0 and the first percentage
                        ' is used.
                        Dim index As Integer = 0
                        For i = 0 To arrayGUID.Length - 1
                            If arrayGUID(i) = Me.listStruttureOpache.Item(t).GUID Then
                                index = i
                                Exit For
                            End If
                        Next

                        ' For example, GUIDs "a|b" with percentages "60|40" give 40 for structure
                        ' b; Val reads the leading number and takes '.' as the decimal point.
                        GridControl1(posInserimento, 6).CellValue = Val(Struttura.PercStrutturaAssociata.Split("|")(index))
                        GridControl1(posInserimento, 6).CellType = "TextBox"

                        PercentualeTot += GridControl1(posInserimento, 6).CellValue
                        ' The first linked row is kept so the grid can scroll to it after filling.
                        If firstCheckedRIG = 0 Then firstCheckedRIG = posInserimento

                        NumeroStrutturaChecked += 1
                    Else

                        ' An unlinked row shows a blank, read-only percentage cell until its
                        ' checkbox is ticked.
                        GridControl1(posInserimento, 1).CellValue = False
                        GridControl1(posInserimento, 6).Text = ""
                        GridControl1(posInserimento, 6).CellType = "Static"
                    End If

                    ' The structure GUID is kept in the column 2 Tag, so a row can be matched back
                    ' to its structure.
                    GridControl1(posInserimento, 2).Tag = Me.listStruttureOpache.Item(t).GUID
                    GridControl1(posInserimento, 2).Text = Me.listStruttureOpache.Item(t).Codice


                    GridControl1(posInserimento, 3).Text = Me.listStruttureOpache.Item(t).Nome.Trim


                    GridControl1(posInserimento, 4).Text = Me.listStruttureOpache.Item(t).Orientamento
                    ' Column 3 Tag is 2 when the structure is Vicina and 3 otherwise; header rows
                    ' carry 1 here.
                    GridControl1(posInserimento, 3).Tag = IIf(Me.listStruttureOpache.Item(t).Vicina, 2, 3)



                    GridControl1(posInserimento, 2).CellTipText = "Clicca per visualizzare la struttura"
                    GridControl1(posInserimento, 3).CellTipText = GridControl1(posInserimento, 2).CellTipText
                    ' Updated after each structure row, so the next structure is compared with
                    ' this one when deciding on a header.
                    lastzona = Me.listStruttureOpache.Item(t).idZona
                    lastLocale = Me.listStruttureOpache.Item(t).idLocale
                    posInserimento += 1
                End With

            Next
        Next
        Dim b = New GridBorder(GridBorderStyle.Solid, Color.FromArgb(187, 194, 203))
        Dim bS = New GridBorder(GridBorderStyle.Solid, Color.FromArgb(144, 145, 146))

        ' Adds a left border to column 1 of every row, headers included, with a darker one on the
        ' header cell.
        For i = 1 To GridControl1.RowCount
            GridControl1(i, 1).Borders.Left = b
        Next
        GridControl1(0, 1).Borders.Left = bS


        ' Scrolls to the first linked row and puts the current cell on its percentage without
        ' starting an edit.
        If firstCheckedRIG > 0 Then
            GridControl1.TopRowIndex = firstCheckedRIG
            GridControl1.CurrentCell.SetCurrentCellNoActivate(firstCheckedRIG, 6)
        End If
        GridControl1.EndUpdate()
        ' The Tag is cleared only after EndUpdate, so user changes from now on reach
        ' CurrentCellChanged.
        GridControl1.Tag = ""

        ' The tab caption shows the number of linked structures, e.g. "(2)"; when none is linked
        ' the caption is left as it was.
        If NumeroStrutturaChecked > 0 Then
            Dim testoStruttureAssociate As String = ""

            If NumeroStrutturaChecked = 1 Then
                testoStruttureAssociate = My.Resources.Resources.una_struttura
            Else
                testoStruttureAssociate = String.Format(My.Resources.Resources._0_strutture, NumeroStrutturaChecked.ToString)
            End If
            TabPagePontiAssociati.Text = String.Format("({0})", NumeroStrutturaChecked.ToString)
        End If

    End Sub

    ''' <summary>
    ''' In an editing cell, a '.' or ',' that is not the decimal separator is swallowed and the
    ''' separator is added instead.
    ''' </summary>
    Private Sub GridControl1_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridControl1.CurrentCellKeyPress
        If e.KeyChar.Equals(System.Convert.ToChar(".")) Or e.KeyChar.Equals(System.Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                Dim sTextbox As GridTextBoxCellRenderer = _
                CType(GridControl1.CurrentCell.Renderer, _
                GridTextBoxCellRenderer)
                ' The separator is added at the end of the text, whatever the caret position, and
                ' the caret moves to the end.
                sTextbox.ControlText = sTextbox.ControlText + Strumenti.Programma.Sep_Dec
                sTextbox.TextBox.SelectionStart = sTextbox.TextBox.TextLength
                sTextbox.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps a row's percentage cell in line with its checkbox once filling is over.
    ''' </summary>
    Private Sub GridControl1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.CurrentCellChanged
        On Error Resume Next
        If GridControl1.Tag = "A" Then Exit Sub
        Dim currentCell As GridCurrentCell
        currentCell = GridControl1.CurrentCell
        ' Only checkbox cells matter, so header rows, whose column 1 is Static, are ignored.
        If GridControl1(currentCell.RowIndex, currentCell.ColIndex).CellType = "CheckBox" Then
            Dim cValue As Boolean = GridControl1(currentCell.RowIndex, currentCell.ColIndex).CellValue
            Dim pTemp As Single = GridControl1(currentCell.RowIndex, 6).CellValue
            ' Unticking locks the percentage and sets it to 0; ticking makes it editable and moves
            ' the editor there at once.
            If cValue = False Then
                GridControl1(currentCell.RowIndex, 6).CellType = "Static"
                GridControl1(currentCell.RowIndex, 6).CellValue = 0
            Else
                GridControl1(currentCell.RowIndex, 6).CellType = "TextBox"
                GridControl1.CurrentCell.MoveTo(currentCell.RowIndex, 6, GridSetCurrentCellOptions.Activate)
            End If
        End If



    End Sub

    ''' <summary>
    ''' Checks the percentages of linked rows; with auto set it overwrites them with an even split
    ''' instead of checking.
    ''' </summary>
    Private Function Associazioni_Valida(auto As Boolean) As Boolean
        On Error Resume Next
        ' When the associations tab was removed in the Load handler, there is no grid to check, so
        ' the result is True.
        If TabControlImpianti.TabPages.Contains(TabPagePontiAssociati) = False Then Return True

        Dim cValue As Boolean
        Dim pTemp As Single
        Dim arrayRig As List(Of Integer) = New List(Of Integer)

        For i = 1 To GridControl1.RowCount
            ' Only structure rows (Tag 1) count; an unticked row's percentage is reset to 0.
            If GridControl1(i, 1).Tag = 1 Then
                cValue = GridControl1(i, 1).CellValue
                If cValue = False Then
                    GridControl1(i, 6).CellValue = 0
                Else
                    pTemp += GridControl1(i, 6).CellValue
                    If auto Then arrayRig.Add(i)
                End If
            End If
        Next


        ' Auto mode splits 100 evenly over the ticked rows; for example, 3 rows get 33.33… each,
        ' shown as 33.3. With none ticked, nothing changes.
        If auto And arrayRig.Count > 0 Then
            Dim perc As Single = 100 / arrayRig.Count
            For x = 0 To arrayRig.Count - 1
                GridControl1(arrayRig(x), 6).CellValue = perc
            Next
        End If

        ' Manual mode accepts a total within 0.1 of 100: 50 + 49.95 passes, 50 + 49.8 fails with a
        ' message and returns False.
        If Not auto Then
            If Math.Abs(pTemp - 100) > 0.1 Then
                MsgBox(My.Resources.Resources.La_somma_delle_deve_essere_100, vbInformation, My.Resources.Resources.attenzione1)
                Return False
            End If
        End If

        Return True
    End Function

#End Region
#Region "PONTI TERMICI"
    ''' <summary>
    ''' A ticked chkAltezzaPonte hides and disables the height and angle inputs, and enables
    ''' chkPonteSoffitto only in that state.
    ''' </summary>
    Private Sub chkAltezzaPonte_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAltezzaPonte.CheckedChanged
        On Error Resume Next
        Dim stp As Boolean = Not (chkAltezzaPonte.Checked)

        Me.txtH1Ponte.Enabled = stp
        ' And binds tighter than AndAlso, so txtH2Ponte is enabled only when the box is unticked,
        ' Struttura exists and its type is TRAVE.
        Me.txtH2Ponte.Enabled = stp And Struttura IsNot Nothing AndAlso Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.TRAVE
        Me.Label20.Enabled = stp
        Me.Label21.Enabled = stp
        Me.LinkLabelAngoloPonte.Enabled = stp
        Me.cmbAngoloPonte.Enabled = stp

        Me.txtH1Ponte.Visible = stp
        Me.txtH2Ponte.Visible = stp And Struttura IsNot Nothing AndAlso Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.TRAVE
        Me.Label20.Visible = stp
        Me.Label21.Visible = stp
        Me.LinkLabelAngoloPonte.Visible = stp
        Me.cmbAngoloPonte.Visible = stp
        If txtH1Ponte.Enabled Then txtH1Ponte.Focus()
        If Not chkAltezzaPonte.Checked Then
            chkPonteSoffitto.Enabled = False
        Else
            chkPonteSoffitto.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The under-bridge height and its tip box are editable only while chkHSottoPonte is ticked.
    ''' </summary>
    Private Sub chkHSottoPonte_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkHSottoPonte.CheckedChanged
        txtHPPonte.Enabled = chkHSottoPonte.Checked
        LogicalTipBox2.Enabled = chkHSottoPonte.Checked
    End Sub


#End Region

#Region "Porta - Finestra"
    ''' <summary>
    ''' The delta field shows only for the first alignment option.
    ''' </summary>
    Private Sub cmbAllineaSerramento_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbAllineaSerramento.SelectedIndexChanged
        Me.txtDeltaFinestra.Visible = (Me.cmbAllineaSerramento.SelectedIndex = 0)
    End Sub
#End Region
#Region "Sistemazione Pannelli"
    ''' <summary>
    ''' Toggles the left panel and calls SistemaGriglia so the grid follows the new layout.
    ''' </summary>
    Private Sub btnChiudiPannello_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudiPannello.Click
        SplitContainer1.Panel1Collapsed = Not SplitContainer1.Panel1Collapsed
        SistemaGriglia()
    End Sub
#End Region


#Region "proprieta pagina"
    ''' <summary>
    ''' Maps the chosen colour index to a fixed number and divides it by 200; for example, index 8
    ''' gives 155 / 200 = 0.775.
    ''' </summary>
    Private Sub cmbColorazioneInterna_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbColorazioneInterna.SelectedIndexChanged
        On Error Resume Next

        txtRilfettanza.Enabled = False
        ' An index missing from the table leaves valRiflett at 0, so the field shows 0.
        Dim valRiflett As Double
            Select Case cmbColorazioneInterna.SelectedIndex
                Case 8
                    valRiflett = 155
                Case 20
                    valRiflett = 110
                Case 19
                    valRiflett = 65
                Case 21
                    valRiflett = 30
                Case 37
                    valRiflett = 10
                Case 17
                    valRiflett = 140
                Case 10
                    valRiflett = 85
                Case 32
                    valRiflett = 35
                Case 42
                    valRiflett = 85
                Case 43
                    valRiflett = 35
                Case 39
                    valRiflett = 100
                Case 40
                    valRiflett = 60
                Case 41
                    valRiflett = 30
                Case 11
                    valRiflett = 85
                Case 9
                    valRiflett = 35
                Case 7
                    valRiflett = 85
                Case 3
                    valRiflett = 100
                Case 15
                    valRiflett = 150
                Case 6
                    valRiflett = 165
                Case 44
                    valRiflett = 175
                Case 1
                    valRiflett = 162
                Case 2
                    valRiflett = 159
                Case 14
                    valRiflett = 140
                Case 31
                    valRiflett = 130
                Case 30
                    valRiflett = 85
                Case 12
                    valRiflett = 70
                Case 13
                    valRiflett = 40
                Case 4
                    valRiflett = 70
                Case 5
                    valRiflett = 40
                Case 18
                    valRiflett = 40
                Case 34
                    valRiflett = 50
                Case 35
                    valRiflett = 25
                Case 27
                    valRiflett = 80
                Case 28
                    valRiflett = 35
                Case 0
                    valRiflett = 120
                Case 45
                    valRiflett = 14
                Case 47
                    valRiflett = 0
                Case 46
                    valRiflett = 50
                Case 16
                    valRiflett = 16
                Case 38
                    valRiflett = 100
                Case 22
                    valRiflett = 160
                Case 25
                    valRiflett = 140
                Case 23
                    valRiflett = 110
                Case 24
                    valRiflett = 80
                Case 26
                    valRiflett = 40
                Case 36
                    valRiflett = 70
                Case 29
                    valRiflett = 118
                Case 33
                    valRiflett = 124
                ' Index 48 is the only case that enables the field for manual entry; the value
                ' written below is still 0.
                Case 48
                    txtRilfettanza.Enabled = True
            End Select
        valRiflett = valRiflett / 200
        txtRilfettanza.Text = valRiflett
    End Sub
#End Region

#Region "RESIZE PANELLI"
    ''' <summary>
    ''' Every splitter move calls SistemaGriglia again for the new panel size.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        SistemaGriglia()
    End Sub

#End Region

#Region "ANTEPRIMA"
    ''' <summary>
    ''' Toggles SplitContainer2's second panel and collapses SplitContainer1's first panel whenever
    ''' that panel is hidden, so the two are shown or hidden together.
    ''' </summary>
    Private Sub btnMostraNascondiAnteprima_Click(sender As System.Object, e As System.EventArgs) Handles btnMostraNascondiAnteprima.Click
        SplitContainer2.Panel2Collapsed = Not SplitContainer2.Panel2Collapsed
        SplitContainer1.Panel1Collapsed = Not SplitContainer2.Panel2Collapsed
        SistemaGriglia()


    End Sub
#End Region

#Region "ConfrontaBonus"



#End Region

End Class
