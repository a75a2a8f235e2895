' Collects the window and French-window layout for each dispersing wall of the building wizard,
' along with shared glazing, frame, closure, roller-box, under-window and alignment choices, and
' turns them into database elements. The constructor fills the fixed lists through initForm, and
' New_Load copies the stored values from Archivi.ClGlobal.prog.Wizard into the controls and builds
' the grid. Edits set Modificato and refresh the displayed Uw through calcolaUWcorr. Registra
' checks the input with Controlla and writes it back to the wizard. Crea calls Registra, then
' writes the roller-box and under-window structures, one Finestra per complete record, and the
' overhang and obstruction records. The fields g_gln, ufc and ugc are filled by reference through
' CalcolaU and read back by Crea.
Imports Syncfusion.GridHelperClasses

Public Class ctrRelazione_Wizard_Serramenti
    ''' <summary>
    ''' Filled by reference each time CalcolaU runs; Crea calls CalcolaU for every window before
    ''' copying these into the glass, frame and solar-factor properties, so they always match the
    ''' current frame and glass selection.
    ''' </summary>
    Private g_gln, ufc, ugc As Double
    ''' <summary>
    ''' Stays True until initForm reaches its last step; while it is True,
    ''' NumericUpDown_Sottofinestra_ValueChanged returns at once, so value changes made during setup
    ''' do not recompute the under-window U.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' Roller-box height in metres. Controlla adds width × 0.3 × count to the window area, so a 120
    ''' cm window counted twice adds 1.2 × 0.3 × 2 = 0.72 m². Crea uses the same value for the
    ''' roller-box association height.
    ''' </summary>
    Private Const altezzaCassonetto As Double = 0.3
#Region "Shared"

    ''' <summary>
    ''' initForm must run after InitializeComponent, because it fills combo boxes and menus that the
    ''' designer code creates.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    ''' <summary>
    ''' Set to True by the edit handlers and reset to False at the end of New_Load; this class never
    ''' reads it itself.
    ''' </summary>
    Public Property Modificato() As Boolean

    ''' <summary>
    ''' Replaces a typed '.' (46) or ',' (44) with the program's decimal separator, so either key
    ''' enters the same character.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps grid cell input numeric with a single decimal separator. A '.' or ',' that is not the
    ''' separator is swallowed, and the separator is appended instead if the text has none; for
    ''' example, with separator ',' typing '.' into "12" gives "12,". Typing the real separator is
    ''' blocked when one is already present. Every other key goes through txtNumbersWithDecimalOnly,
    ''' whose result becomes Handled. Modificato is set even for rejected keys.
    ''' </summary>
    Private Sub foglio_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridLH.CurrentCellKeyPress
        Dim dgt As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer

        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                dgt = gridLH.CurrentCell.Renderer
                If Not dgt.ControlText.Contains(Strumenti.Programma.Sep_Dec) Then
                    ' Appends the separator at the end of the text whatever the caret position,
                    ' then moves the caret to the end.
                    dgt.ControlText = dgt.ControlText + Strumenti.Programma.Sep_Dec
                    dgt.TextBox.SelectionStart = dgt.TextBox.TextLength
                    dgt.TextBox.SelectionLength = 1
                End If
            Else
                dgt = gridLH.CurrentCell.Renderer
                If dgt.ControlText.Contains(Strumenti.Programma.Sep_Dec) Then
                    e.Handled = True
                End If
            End If
        Else
            e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, gridLH.CurrentCell.Renderer.ControlText, Trim(Strumenti.Programma.Sep_Dec))
        End If
        Me.Modificato = True
    End Sub

    Private Sub txtHNetta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUw.KeyPress, txtSottofinestra_U.KeyPress, txtSottofinestra_Y.KeyPress
        ' A '.' is always turned into ',' before the check against the configured separator runs.
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        ' The helper's return value decides whether the key is discarded.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(Strumenti.Programma.Sep_Dec))
    End Sub


#End Region
#Region " Gestione "
    Private Sub cmbTelaio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTelaio.SelectedIndexChanged
        Me.Modificato = True
        calcolaUWcorr()
    End Sub

    Private Sub cmbVetro_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVetro.SelectedIndexChanged
        Me.Modificato = True
        calcolaUWcorr()
    End Sub
    ''' <summary>
    ''' Curtains can only be chosen when item 0 ("Nessuna chiusura") is selected. Picking any real
    ''' closure also clears the checkbox, so Registra never stores curtains together with a closure.
    ''' </summary>
    Private Sub cmbChiusure_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChiusure.SelectedIndexChanged
        Me.Modificato = True
        chkTende.Enabled = (cmbChiusure.SelectedIndex = 0)
        If cmbChiusure.SelectedIndex > 0 Then chkTende.Checked = False
        calcolaUWcorr()
    End Sub

    ''' <summary>
    ''' Computes the displayed window transmittance. The base U from CalcolaU is rounded to two
    ''' decimals by formatting and converting back. If Calcola_DR returns a non-zero added
    ''' resistance, the closure is added in series as 1/(1/U + dr). The result shown is 60% of that
    ''' corrected value plus 40% of the base value. For example, U 2.00 and dr 0.1 give 1/(0.5 +
    ''' 0.1) = 1.667 and 0.6 × 1.667 + 0.4 × 2.00 = 1.80. With U 0 and a non-zero dr, 1/U is
    ''' infinite and the corrected part becomes 0.
    ''' </summary>
    Private Sub calcolaUWcorr()
        Dim uu As Double
        ' The "0.00" text is converted back to Double using the current culture, so only two
        ' decimals reach the formula.
        uu = CalcolaU(g_gln, ufc, ugc).ToString("0.00")
        Dim uuCorr As Double
        Dim dr As Double = Calcola_DR()
        If dr = 0 Then
            uuCorr = uu
        Else
            uuCorr = 1 / (1 / uu + dr)
        End If
        ' Crea copies this text into every Finestra's U, so this display is the value that gets
        ' stored.
        Me.txtUw.Text = (uuCorr * 0.6F + uu * 0.4F).ToString("N2")
    End Sub

#End Region
    ''' <summary>
    ''' On Error Resume Next skips any failing step, so the lines after it still run and pEsci is
    ''' still cleared at the end.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        ' Item order matters. The selected indices are stored in the wizard, passed to CalcolaU
        ' and Calcola_DR, and shifted by one for TipoTapparella. Closure index 0 is relied on
        ' throughout as "no closure".
        Me.cmbVetro.Items.AddRange({"Vetro singolo", "Doppio vetro", "Doppio vetro basso emissivo", "Triplo vetro", "Triplo vetro basso emissivo"})
        Me.cmbTelaio.Items.AddRange({"Poliuretano", "PVC", "Legno duro", "Legno tenero", "Metallo", "Metallo con taglio termico"})
        Me.cmbChiusure.Items.AddRange({"Nessuna chiusura", "Chiusure in alluminio", "Chiusure in legno e plastica senza riempimento in schiuma", "Chiusure in plastica con riempimento in schiuma", "Chiusure in legno da 25 a 30 mm di spessore"})

        cmbTipoSottofinestra.BeginUpdate()
        cmbTipoSottofinestra.Items.Clear()
        ' These two entries must stay in this order, because Calcola and
        ' cmbSottoFinestra_SelectedIndexChanged branch on index 0 and index 1.
        cmbTipoSottofinestra.Items.Add("Chiusure verticali opache (Prospetto 2)")
        cmbTipoSottofinestra.Items.Add("Chiusure verticali opache coibentate (Prospetto 3)")
        ' Selecting index 0 here fires cmbTipoSottofinestra_SelectedIndexChanged, which fills
        ' cmbSottoFinestra with the matching structure list.
        cmbTipoSottofinestra.SelectedIndex = 0
        cmbTipoSottofinestra.EndUpdate()

        cmbAllineamento.BeginUpdate()
        cmbAllineamento.Items.Clear()
        cmbAllineamento.Items.Add("Esterno")
        cmbAllineamento.Items.Add("Intermedio")
        cmbAllineamento.Items.Add("Interno")
        cmbAllineamento.SelectedIndex = 0
        cmbAllineamento.EndUpdate()

        ToolTip1.SetToolTip(chkCassonetti, "Le finestre sono dotate di cassonetti")
        ToolTip1.SetToolTip(chkSottofinestra, "Le finestre sono dotate di sottofinestra")
        ToolTip1.SetToolTip(chkTende, "Le finestre sono dotate di tende")

        ' Preset sizes written as width x height in centimetres. NuovaFinestra and NuovaFinestra2
        ' split the item text on "x" to fill the grid cells. The loop bounds 9 and 4 match the
        ' number of entries in each string.
        Dim str1 = "90x120;110x150;120x130;120x140;120x150;120x220;140x228;60x120;70x120;70x140"
        Dim str2 = "70x220;90x220;110x220;120x220;140x220"
        For i = 0 To 9
            Dim nf1 As New ToolStripMenuItem
            nf1.Text = str1.Split(";")(i)
            nf1.Tag = i
            nf1.Name = "mnu_" & i
            ContextMenuStrip1.Items.Add(nf1)
            AddHandler nf1.Click, AddressOf NuovaFinestra
        Next i
        For i = 0 To 4
            Dim nf As New ToolStripMenuItem
            nf.Text = str2.Split(";")(i)
            nf.Tag = i
            nf.Name = "mnu2_" & i
            ContextMenuStrip2.Items.Add(nf)
            AddHandler nf.Click, AddressOf NuovaFinestra2
        Next i
        ' From here on, thickness changes recompute the under-window U.
        pEsci = False
    End Sub

    ''' <summary>
    ''' Rebuilds the grid. Row 0 holds the section titles and row 1 the column titles. Rows 2 to
    ''' Count+1 each hold one dispersing wall: column 1 has the name, 2 the orientation and 3 the
    ''' length. Columns 4–7 hold the window block (spacer, width, height, number) and columns 8–11
    ''' the French-window block.
    ''' </summary>
    Private Sub init_gridLH()
        gridLH.SuspendLayout()
        Strumenti.Griglia.initGriglia(Me.gridLH, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(224, 224, 224)))

        Strumenti.Griglia.PulisciGriglia(Me.gridLH)
        ' Count + 1 rows leave room for the two header rows, given that data starts at row 2.
        gridLH.RowCount = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti.Count + 1
        gridLH.ColCount = 3

        gridLH.ShowRowHeaders = False
        gridLH.EnterKeyBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridDirectionType)

        gridLH.ListBoxSelectionMode = SelectionMode.None

        gridLH.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        gridLH.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic

        gridLH.ActivateCurrentCellBehavior = CType(10, Syncfusion.Windows.Forms.Grid.GridCellActivateAction)

        ' Custom cell models are registered only once, so New_Load can rebuild the grid again
        ' without registering them twice.
        If gridLH.CellModels.ContainsKey(CustomCellTypes.ReadOnlyLabelEditModel.ToString) = False Then RegisterCellModel.GridCellType(gridLH, CustomCellTypes.ReadOnlyLabelEditModel)
        If gridLH.CellModels.ContainsKey(CustomCellTypes.ButtonEditCellModel.ToString) = False Then RegisterCellModel.GridCellType(gridLH, CustomCellTypes.ButtonEditCellModel)

        gridLH(0, 1).Text = " "
        gridLH(0, 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(0, 2).Text = " "
        gridLH(0, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(0, 3).Text = " "
        gridLH(0, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        gridLH(1, 1).Text = " "
        gridLH(1, 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        gridLH(1, 2).Text = "Orientamento"
        gridLH(1, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(1, 2).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        gridLH(1, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridLH(1, 2).BackColor = Color.WhiteSmoke

        gridLH(1, 3).Text = "Lunghezza [m]"
        gridLH(1, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(1, 3).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        gridLH(1, 3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridLH(1, 3).BackColor = Color.WhiteSmoke

        ' Each call appends four columns after the current last column. Calling False first and
        ' then True places the window block at 4–7 and the French-window block at 8–11, which is
        ' what the hard-coded indices elsewhere expect.
        aggiungiIntestazioneSerramento_gridLH(False)
        aggiungiIntestazioneSerramento_gridLH(True)

        ' The wall columns are static, so the user can only edit the window cells that
        ' mostraSerramenti_gridLH adds.
        For i = 0 To Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti.Count - 1
            gridLH(i + 2, 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridLH(i + 2, 1).Text = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(i).nome
            gridLH(i + 2, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

            gridLH(i + 2, 1).BackColor = Color.WhiteSmoke

            gridLH(i + 2, 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridLH(i + 2, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            gridLH(i + 2, 2).Text = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(i).orientamentoStr
            gridLH(i + 2, 2).BackColor = Color.WhiteSmoke

            gridLH(i + 2, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridLH(i + 2, 3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridLH(i + 2, 3).Text = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(i).lunghezza
            gridLH(i + 2, 3).BackColor = Color.WhiteSmoke
        Next
        sistemaLarghezzaColonne()
        gridLH.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Sets fixed widths for the number columns and narrow spacers. Columns 7 and 11 keep their
    ''' current width. Column 1 gets whatever is left of the grid width after columns 2–11, minus
    ''' the scrollbar width when the vertical scrollbar is shown.
    ''' </summary>
    Private Sub sistemaLarghezzaColonne()
        gridLH.ColWidths(2) = 90
        gridLH.ColWidths(3) = 90
        gridLH.ColWidths(4) = 10
        gridLH.ColWidths(5) = 90
        gridLH.ColWidths(6) = 90
        gridLH.ColWidths(8) = 10
        gridLH.ColWidths(9) = 90
        gridLH.ColWidths(10) = 90
        Dim LargColTotali = 0
        For i = 2 To 11
            LargColTotali += gridLH.ColWidths(i)
        Next

        gridLH.ColWidths(1) = gridLH.Width - LargColTotali - IIf(gridLH.VScroll, SystemInformation.VerticalScrollBarWidth - 1, 0)

        gridLH.Refresh()
    End Sub

    ''' <summary>
    ''' i is the column count before the grid grows. i+1 becomes a borderless spacer and i+2…i+4
    ''' hold width, height and number. The row-0 title spans those three columns; on the first call
    ''' from 3 columns, that is columns 5–7.
    ''' </summary>
    Private Sub aggiungiIntestazioneSerramento_gridLH(ByVal portaFinestra As Boolean)
        Dim i = gridLH.ColCount
        gridLH.ColCount += 4
        gridLH(0, i + 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(0, i + 2).CellValue = IIf(portaFinestra, "PORTAFINESTRA", "FINESTRA")
        gridLH.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, i + 2, 0, i + 4))

        gridLH(0, i + 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(0, i + 1).CellValue = " "

        gridLH(0, i + 1).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None, Color.Silver)
        gridLH(0, i + 1).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None, Color.Silver)

        gridLH(1, i + 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(1, i + 1).CellValue = " "

        gridLH(1, i + 1).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None, Color.Silver)
        gridLH(1, i + 1).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None, Color.Silver)

        gridLH(1, i + 2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(1, i + 2).CellValue = "Larghezza [cm]"
        gridLH(1, i + 2).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        gridLH(1, i + 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        gridLH(1, i + 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(1, i + 3).CellValue = "Altezza [cm]"
        gridLH(1, i + 3).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        gridLH(1, i + 3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        gridLH(1, i + 4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridLH(1, i + 4).CellValue = "Numero"
        gridLH(1, i + 4).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        gridLH(1, i + 4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
    End Sub

    ''' <summary>
    ''' Fills one block of a row. The width cell is a button-edit whose left button opens the
    ''' preset-size menu through gridLH_CellButtonClicked. The height is a plain cell and the number
    ''' a NumericUpDown. Values are in centimetres, and 0, 0, 0 gives an empty editable block.
    ''' </summary>
    Private Sub mostraSerramento_gridLH(indiceRiga As Integer, portaFinestra As Boolean, larg As Double, alt As Double, num As Integer)
        Dim lm5_3 As New Syncfusion.Windows.Forms.Grid.GridMarginsInfo(3, 5, 3, 5)

        If portaFinestra Then
            gridLH(indiceRiga, 8).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridLH(indiceRiga, 8).CellValue = " "
            gridLH(indiceRiga, 8).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None, Color.Silver)
            gridLH(indiceRiga, 9).CellType = CustomCellTypes.ButtonEditCellModel.ToString
            Dim beLarg = New ButtonEditStyleProperties(gridLH(indiceRiga, 9))
            beLarg.ButtonEditInfo.ButtonEditType = CType(1, ButtonType)
            beLarg.ButtonEditInfo.IsLeft = True
            gridLH(indiceRiga, 9).CellValue = larg
            gridLH(indiceRiga, 9).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridLH(indiceRiga, 9).TextMargins = lm5_3

            gridLH(indiceRiga, 10).CellValue = alt
            gridLH(indiceRiga, 10).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridLH(indiceRiga, 10).TextMargins = lm5_3
            gridLH(indiceRiga, 11).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown
            gridLH(indiceRiga, 11).CellValue = num
            gridLH(indiceRiga, 11).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridLH(indiceRiga, 11).TextMargins = lm5_3
        Else
            gridLH(indiceRiga, 4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridLH(indiceRiga, 4).CellValue = " "
            gridLH(indiceRiga, 4).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None, Color.Silver)
            gridLH(indiceRiga, 5).CellType = CustomCellTypes.ButtonEditCellModel.ToString
            Dim beLarg = New ButtonEditStyleProperties(gridLH(indiceRiga, 5))
            beLarg.ButtonEditInfo.ButtonEditType = CType(1, ButtonType)
            beLarg.ButtonEditInfo.IsLeft = True
            gridLH(indiceRiga, 5).CellValue = larg
            gridLH(indiceRiga, 5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridLH(indiceRiga, 5).TextMargins = lm5_3

            gridLH(indiceRiga, 6).CellValue = alt
            gridLH(indiceRiga, 6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridLH(indiceRiga, 6).TextMargins = lm5_3
            gridLH(indiceRiga, 7).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.NumericUpDown
            gridLH(indiceRiga, 7).CellValue = num
            gridLH(indiceRiga, 7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            gridLH(indiceRiga, 7).TextMargins = lm5_3
        End If
    End Sub
    ''' <summary>
    ''' The wall name from column 1 is stored as struttura. It is the only key that later ties a
    ''' record back to its entry in Wizard_struttureDisperdenti.
    ''' </summary>
    Private Sub leggiSerramento_gridLH(indiceRiga As Integer, portaFinestra As Boolean, ByRef larg As Double, ByRef alt As Double, ByRef num As Integer, ByRef struttura As String)
        struttura = gridLH(indiceRiga, 1).Text
        If portaFinestra Then
            ' CellValue is converted implicitly to Double or Integer, following Visual Basic's
            ' late-bound conversion rules.
            larg = gridLH(indiceRiga, 9).CellValue
            alt = gridLH(indiceRiga, 10).CellValue
            num = gridLH(indiceRiga, 11).CellValue
        Else
            larg = gridLH(indiceRiga, 5).CellValue
            alt = gridLH(indiceRiga, 6).CellValue
            num = gridLH(indiceRiga, 7).CellValue
        End If
    End Sub

    ''' <summary>
    ''' For each wall, scans all stored records whose struttura equals the wall name and shows them
    ''' in that wall's row. Later matches of the same kind overwrite earlier ones, until both kinds
    ''' are found and the scan stops. A kind with no match is drawn with zeros, so every row has
    ''' both editable blocks.
    ''' </summary>
    Private Sub mostraSerramenti_gridLH()
        For i = 0 To Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti.Count - 1
            Dim trovatoFinestra = False
            Dim trovatoPortafinestra = False
            For j = 0 To Archivi.ClGlobal.prog.Wizard.Wizard_serramenti.Count - 1
                If Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(i).nome = Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(j).struttura Then
                    If Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(j).portafinestra Then
                        mostraSerramento_gridLH(i + 2, True, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(j).larghezza, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(j).altezza, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(j).numero)
                        trovatoPortafinestra = True
                    Else
                        mostraSerramento_gridLH(i + 2, False, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(j).larghezza, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(j).altezza, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(j).numero)
                        trovatoFinestra = True
                    End If
                End If
                If trovatoFinestra AndAlso trovatoPortafinestra Then Exit For
            Next
            If Not trovatoFinestra Then mostraSerramento_gridLH(i + 2, False, 0, 0, 0)
            If Not trovatoPortafinestra Then mostraSerramento_gridLH(i + 2, True, 0, 0, 0)
        Next
    End Sub

    ''' <summary>
    ''' True only when width, height and number are all non-zero. A row with any zero is treated as
    ''' empty and is not stored.
    ''' </summary>
    Private Function èValorizzato(indiceRiga As Integer, portafinestra As Boolean) As Boolean
        If portafinestra Then
            Return gridLH(indiceRiga, 9).CellValue <> 0 AndAlso gridLH(indiceRiga, 10).CellValue <> 0 AndAlso gridLH(indiceRiga, 11).CellValue <> 0
        Else
            Return gridLH(indiceRiga, 5).CellValue <> 0 AndAlso gridLH(indiceRiga, 6).CellValue <> 0 AndAlso gridLH(indiceRiga, 7).CellValue <> 0
        End If
    End Function

    ''' <summary>
    ''' Rebuilds Wizard_serramenti from scratch out of the grid, reading grid rows from 2 onward. A
    ''' row can add up to two records, always the window before the French window. Blocks with a
    ''' zero value are dropped, so a wall left empty keeps no record.
    ''' </summary>
    Private Sub registraSerramenti_gridLH()
        Archivi.ClGlobal.prog.Wizard.Wizard_serramenti.Clear()
        Dim s As Archivi.RigaTabellaSerramenti
        For i = 1 To gridLH.RowCount - 1
            If èValorizzato(i + 1, False) Then
                s = New Archivi.RigaTabellaSerramenti
                s.portafinestra = False
                leggiSerramento_gridLH(i + 1, False, s.larghezza, s.altezza, s.numero, s.struttura)
                Archivi.ClGlobal.prog.Wizard.Wizard_serramenti.Add(s)
            End If
            If èValorizzato(i + 1, True) Then
                s = New Archivi.RigaTabellaSerramenti
                s.portafinestra = True
                leggiSerramento_gridLH(i + 1, True, s.larghezza, s.altezza, s.numero, s.struttura)
                Archivi.ClGlobal.prog.Wizard.Wizard_serramenti.Add(s)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the first row whose column-1 text equals nome. If none matches, it returns 1000 as a
    ''' marker for "not found". The return type is undeclared, so callers get an Object.
    ''' </summary>
    Private Function dammiIndiceStruttura(nome As String)
        For i = 1 To gridLH.RowCount - 1
            If gridLH(i, 1).Text = nome Then Return i
        Next
        Return 1000
    End Function

#Region "Menù contestuale"
    ''' <summary>
    ''' Fills the window block of the row saved in ContextMenuStrip1.Tag with the picked preset. For
    ''' example, "120x140" puts 120 in column 5 and 140 in column 6. The number is set to 1 only if
    ''' it was 0, so an existing count is kept.
    ''' </summary>
    Private Sub NuovaFinestra(sender As Object, e As System.EventArgs)
        On Error Resume Next
        Dim s As String = sender.text
        Dim i As Integer = ContextMenuStrip1.Tag

        gridLH(i, 5).CellValue = s.Split("x")(0)
        gridLH(i, 6).CellValue = s.Split("x")(1)
        Dim n As Integer = gridLH(i, 7).CellValue
        If n = 0 Then gridLH(i, 7).CellValue = 1
    End Sub

    Private Sub NuovaFinestra2(sender As Object, e As System.EventArgs)
        On Error Resume Next
        Dim s As String = sender.text
        ' The row is read from ContextMenuStrip1.Tag here too, because gridLH_CellButtonClicked
        ' stores the row there whichever menu it opens.
        Dim i As Integer = ContextMenuStrip1.Tag

        gridLH(i, 9).CellValue = s.Split("x")(0)
        gridLH(i, 10).CellValue = s.Split("x")(1)
        Dim n As Integer = gridLH(i, 11).CellValue
        If n = 0 Then gridLH(i, 11).CellValue = 1
    End Sub
#End Region

    ''' <summary>
    ''' Checks the input before saving. Values read from text go through implicit conversion under
    ''' On Error Resume Next. A non-numeric text makes the assignment fail and be skipped, which is
    ''' why each variable is reset to 0 just before it is read: bad input counts as 0. The three
    ''' under-window checks only warn and move the focus; they do not change the result.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next
        Dim vale As Double = 0
        Dim ok As Boolean = False
        Dim str = ""

        If chkSottofinestra.Checked Then
            vale = txtSottofinestra_U.Text
            If vale <= 0 Then
                Using box As New RensaTra.Controlli.LogicalMsgBox(My.Resources.La_trasmittanza_del_sottofines, RensaTra.Controlli.LogicalMsgBox.E_TipoBottoni.OKCANCEL)
                    box.SoloOk()
                    box.ShowDialog(Me)
                End Using
                txtSottofinestra_U.Focus()
            End If

            vale = 0.0
            vale = txtSottofinestra_Y.Text
            If vale <= 0 Then
                Using box As New RensaTra.Controlli.LogicalMsgBox(My.Resources.La_Yie_del_sottofinestra_non_è, RensaTra.Controlli.LogicalMsgBox.E_TipoBottoni.OKCANCEL)
                    box.SoloOk()
                    box.ShowDialog(Me)
                End Using
                txtSottofinestra_Y.Focus()
            End If

            vale = 0.0
            vale = NumericUpDown_Sottofinestra.Value
            If vale <= 0 Then
                Using box As New RensaTra.Controlli.LogicalMsgBox(My.Resources.Lo_spessore_del_sottofinestra_, RensaTra.Controlli.LogicalMsgBox.E_TipoBottoni.OKCANCEL)
                    box.SoloOk()
                    box.ShowDialog(Me)
                End Using
                NumericUpDown_Sottofinestra.Focus()
            End If
        End If

        ' The first rule needs at least one row with width, height and number all above zero, in
        ' either block; the loop stops at the first such row.
        Dim u As Integer = gridLH.RowCount
        Dim i As Integer
        For i = 2 To u
            vale = 0.0
            vale = gridLH(i, 5).Text
            Dim vale1 As Double = 0.0
            vale1 = gridLH(i, 6).Text
            Dim vale2 As Integer = 0
            vale2 = gridLH(i, 7).Text
            If vale2 > 0 And vale > 0 And vale1 > 0 Then
                ok = True
                Exit For
            End If
            vale = 0.0
            vale = gridLH(i, 9).Text
            vale1 = 0.0
            vale1 = gridLH(i, 10).Text
            vale2 = 0
            vale2 = gridLH(i, 11).Text
            If vale2 > 0 And vale > 0 And vale1 > 0 Then
                ok = True
                Exit For
            End If
        Next

        If Not ok Then
            Using box As New RensaTra.Controlli.LogicalMsgBox(My.Resources.Almeno_un_serramento_o_una_por, RensaTra.Controlli.LogicalMsgBox.E_TipoBottoni.OKCANCEL)
                box.SoloOk()
                box.ShowDialog(Me)
            End Using
            gridLH.Focus()
        End If

        ' The second rule compares each wall's opening area with the wall area, its length times
        ' the net height Hnetta, in m². Grid sizes are in cm, hence the division by 100. Windows
        ' add a roller-box strip when roller boxes are checked and a 1 m under-window strip when
        ' under-windows are checked; French windows add only the roller-box strip. Example: a 4 m
        ' wall with Hnetta 2.7 gives 10.8 m²; two 120x140 windows with roller boxes give 3.36 +
        ' 0.72 = 4.08 m², which passes.
        If ok Then

            Dim misure As Double
            Dim area = 0.0
            Dim larg = 0.0
            Dim alt = 0.0
            Dim num = 0
            For i = 2 To u
                For j = 0 To Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti.Count - 1
                    If Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).nome = gridLH(i, 1).Text Then
                        misure = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).lunghezza * Archivi.ClGlobal.prog.Wizard.Hnetta
                        ' Keeps the wall name so the error message can say which wall failed.
                        str = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).nome
                        Exit For
                    End If
                Next
                ' Rows with no positive wall area are not checked.
                If misure <= 0 Then Continue For
                area = 0.0
                larg = 0.0
                larg = gridLH(i, 5).Text / 100
                alt = 0.0
                alt = gridLH(i, 6).Text / 100
                num = 0
                num = gridLH(i, 7).Text
                area = area + larg * alt * num
                If chkCassonetti.Checked Then
                    area += larg * altezzaCassonetto * num
                End If
                If chkSottofinestra.Checked Then
                    area = area + larg * 1 * num
                End If
                larg = 0.0
                larg = gridLH(i, 9).Text / 100
                alt = 0.0
                alt = gridLH(i, 10).Text / 100
                num = 0
                num = gridLH(i, 11).Text
                area = area + larg * alt * num
                If chkCassonetti.Checked Then
                    area += larg * altezzaCassonetto * num
                End If
                ' An area equal to the wall area also fails, so openings must be strictly smaller
                ' than the wall.
                If area >= misure Then
                    ok = False
                    Exit For
                End If
            Next

            If Not ok Then
                Using box As New RensaTra.Controlli.LogicalMsgBox("La dimensione delle finestre è maggiore di quella della parete " & str, RensaTra.Controlli.LogicalMsgBox.E_TipoBottoni.OKCANCEL)
                    box.SoloOk()
                    box.ShowDialog(Me)
                End Using
                gridLH.Focus()
            End If
        End If

        Return ok
    End Function

    ''' <summary>
    ''' Copies the control state into the wizard settings. Passing skipTest = True skips Controlla,
    ''' for example when saving a half-filled page. Text boxes are converted implicitly to numbers.
    ''' Because of On Error Resume Next, a failing assignment is skipped and the function still
    ''' returns True.
    ''' </summary>
    Public Function Registra(skipTest As Boolean) As Boolean
        On Error Resume Next
        If Not skipTest Then
            If Not Controlla() Then Return False
        End If

        Archivi.ClGlobal.prog.Wizard.Serramento_Cassonetto = chkCassonetti.Checked
        Archivi.ClGlobal.prog.Wizard.Serramento_CassonettoIsolato = chkCAssonettiIsolati.Checked
        Archivi.ClGlobal.prog.Wizard.Serramento_Vetro = cmbVetro.SelectedIndex
        Archivi.ClGlobal.prog.Wizard.Serramento_Telaio = cmbTelaio.SelectedIndex
        Archivi.ClGlobal.prog.Wizard.Serramento_Chiusura = cmbChiusure.SelectedIndex
        registraSerramenti_gridLH()
        Archivi.ClGlobal.prog.Wizard.Serramento_Tende = chkTende.Checked
        Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra = chkSottofinestra.Checked
        Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_Tipo = cmbTipoSottofinestra.SelectedIndex
        Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_Struttura = cmbSottoFinestra.SelectedIndex
        Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_S = NumericUpDown_Sottofinestra.Value
        Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_U = txtSottofinestra_U.Text
        Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_Y = txtSottofinestra_Y.Text
        Archivi.ClGlobal.prog.Wizard.Serramento_Allineamento = cmbAllineamento.SelectedIndex

        Return True
    End Function

    ''' <summary>
    ''' Builds the database elements from the saved settings. Registra(False) runs first, so nothing
    ''' is written when validation fails. Next it calls Elimina on the window collection with -1 and
    ''' refreshes the common, zone and structure data. It then writes the shared roller-box and
    ''' under-window structures, and finally creates one Finestra per complete record, together with
    ''' its overhang and obstruction records.
    ''' </summary>
    Public Function Crea() As Boolean
        On Error Resume Next
        Dim ok = Registra(False)

        If Not ok Then Return False

        Archivi.Elementi.clCollezioneFinestre.Elimina(Archivi.ClGlobal.File_DB, -1, Nothing)
        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, True)

        ' c1 and c2 stay 0 when their checkbox is off; the loop below uses a non-zero value as the
        ' signal to attach that structure.
        Dim c1 As Integer
        Dim sp As Double
        If chkCassonetti.Checked Then
            Dim cs As Archivi.Elementi.Precalcolata
            cs = New Archivi.Elementi.Precalcolata(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
            cs.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
            cs.Nome = "Cassonetto"
            cs.Spessore = 50
            ' An insulated roller box is given U 1, otherwise 6; Yie is taken as half of U. The
            ' same choice is repeated on the association U below.
            cs.U = IIf(Archivi.ClGlobal.prog.Wizard.Serramento_CassonettoIsolato, 1, 6)
            cs.Yie = cs.U * 0.5
            cs.Capacita = 1
            cs.Autore = Strumenti.Abilitazione.CodiceClienteStrong
            cs.DisperdeVerso = "Esterno"
            cs.Anno_Struttura = Archivi.ClGlobal.prog.AnnoCostruzione
            cs.Tipo = 4
            cs.ValoreRicavatoDa = "UNITR 11552:2014"
            cs.Note = ""
            cs.Uunica = True
            cs.writeOnDB(Archivi.ClGlobal.File_DB, False, False, Nothing)
            c1 = cs.Id
        End If

        Dim c2 As Integer
        Dim u2 As Double
        If chkSottofinestra.Checked Then
            Dim ss As Archivi.Elementi.Precalcolata
            ss = New Archivi.Elementi.Precalcolata(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
            ss.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
            ss.Nome = "Sottofinestra"
            ' The thickness from the up-down control is scaled by 10 before it is stored.
            ss.Spessore = CDbl(NumericUpDown_Sottofinestra.Value) * 10
            ss.U = txtSottofinestra_U.Text
            ss.Yie = ss.U * 0.5
            ss.Capacita = 1
            ss.Autore = Strumenti.Abilitazione.CodiceClienteStrong
            ss.DisperdeVerso = "Esterno"
            ss.Anno_Struttura = Archivi.ClGlobal.prog.AnnoCostruzione
            ss.Tipo = 0
            ss.ValoreRicavatoDa = "UNITR 11552:2014"
            ss.Uunica = True
            ss.Note = cmbTipoSottofinestra.Text + " - " + cmbSottoFinestra.Text
            ss.writeOnDB(Archivi.ClGlobal.File_DB, False, False, Nothing)
            c2 = ss.Id
            ' The under-window U is kept so each window's association can carry the same value.
            u2 = ss.U
        End If

        Dim ponteTermicoPerSerramenti As New Archivi.Elementi.PonteTermico

        ' Loads the thermal bridge chosen for windows in the wizard. A thermal-bridge association
        ' is added only when a record was found, that is when Id > 0.
        ponteTermicoPerSerramenti.RetrieveFromId(Archivi.ClGlobal.File_DB, Archivi.ClGlobal.prog.Wizard.Ponti_Serramenti_Locale, True, Nothing)

        ' Every window gets an 8 frame thickness on all four sides and no horizontal or vertical
        ' divisions.
        Dim g_sp As Single = 8
        Dim g_ng As Integer = 0
        Dim g_nuv As Integer = 0
        Dim g_suvv As Single = 0

        Dim gg_nomeStruttura As String = ""
        Dim gg_orientamento As Integer = 0
        Dim gg_balcone As Boolean = False
        Dim gg_ostruzione As Boolean = False
        Dim g_allineata As Boolean = False
        ' Any alignment other than index 0 ("Esterno") adds vertical fins beside each window.
        g_allineata = (cmbAllineamento.SelectedIndex > 0)

        Dim h As Single
        Dim d As Single
        Dim prof As Double

        For i = 0 To Archivi.ClGlobal.prog.Wizard.Wizard_serramenti.Count - 1
            ' Finds the wall whose name matches the record and takes its orientation, balcony
            ' flag, obstruction flag, obstruction height h, distance d and depth.
            For j = 0 To Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti.Count - 1
                If Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).nome = Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura Then
                    gg_nomeStruttura = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).orientamentoStr
                    gg_orientamento = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).orientamento
                    gg_balcone = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).balcone
                    gg_ostruzione = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).ostruzione
                    h = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).altezza
                    d = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).distanza
                    prof = Archivi.ClGlobal.prog.Wizard.Wizard_struttureDisperdenti(j).profondità
                    Exit For
                End If
            Next

            If Not Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).portafinestra Then
                Dim a As Double = 0.0
                a = Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).larghezza
                Dim c As Double = 0.0
                c = Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).altezza
                Dim n As Integer = 0
                n = Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).numero

                ' Only records with positive count, width and height become a Finestra; the others
                ' get IDFinestra 0.
                If n > 0 And a > 0 And c > 0 Then

                    Dim F As Archivi.Elementi.Finestra
                    F = New Archivi.Elementi.Finestra(Archivi.ClGlobal.File_DB, Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
                    F.Nome = String.Format("Serramento {2} - {0} - {1}", gg_nomeStruttura, a.ToString("N0") & "x" & c.ToString("N0"), Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura)
                    F.primoGeometria.Larghezza = a
                    F.primoGeometria.Altezza = c
                    F.primoGeometria.SpessInf = g_sp
                    F.primoGeometria.SpessSup = g_sp
                    F.primoGeometria.SpessLatDestro = g_sp
                    F.primoGeometria.SpessLatSinistro = g_sp
                    F.primoGeometria.NDivOrizz = g_ng
                    F.primoGeometria.NDivVert = g_nuv
                    F.primoGeometria.SpessDivOrizz = g_suvv
                    F.primoGeometria.SpessDivVert = g_suvv
                    F.primoCoeffTrasmSolare.indexTipoVetro = cmbVetro.SelectedIndex
                    F.TipoTapparella = cmbChiusure.SelectedIndex - 1
                    F.SenzaTapparelle = cmbChiusure.SelectedIndex = 0
                    F.Permeabilita = 2
                    ' CalcolaU also refreshes g_gln, ufc and ugc here, and those values are copied
                    ' into the glass, frame and solar factor further down.
                    F.Uw = CalcolaU(g_gln, ufc, ugc).ToString("0.00")
                    F.Calcola_DR()
                    F.Calcola_UprimoW()
                    F.Fshut = 0.6
                    F.IndicatiDallUtenteValoriFinali = True
                    F.Anno_Struttura = Archivi.ClGlobal.prog.AnnoCostruzione
                    F.DisperdeVerso = "Esterno"
                    ' After the Finestra's own calculations, U is overwritten with the corrected
                    ' Uw shown on the form, so the stored value matches the display.
                    F.Calcola_Trasmittanza_Uw_corretta()
                    F.U = txtUw.Text
                    F.IndicatiDallUtenteValoriFinali = True
                    F.Percorso = ""
                    F.Visibile = True
                    F.Finestre_Associazioni = New List(Of Archivi.Elementi.Finestra.E_ASSOCIAZIONE)
                    F.Calcola_Geometria(True)

                    ' With no closure and no curtains, the shaded solar factor is set to 0. With a
                    ' closure, fixed values 0.14 and 0.35 are set.
                    If Archivi.ClGlobal.prog.Wizard.Serramento_Chiusura = 0 Then
                        If Not Archivi.ClGlobal.prog.Wizard.Serramento_Tende Then
                            F.ggl_sh_su_ggl = 0
                        End If
                    Else
                        F.ggl_sh_b = 0.14
                        F.ggl_sh_d = 0.35
                    End If

                    F.boolNessunaSchermaturaMobile = Not Archivi.ClGlobal.prog.Wizard.Serramento_Tende

                    ' A real closure switches on mobile shading of type 5 with a fixed parameter
                    ' string. This overrides the curtain flag set just above.
                    If cmbChiusure.SelectedIndex > 0 Then
                        F.cmbTipoSchermaturaSolare = 5
                        F.testoSchermatureMobili = "0;0;0;0;False;0;0;0;0;0;0;1;1"
                        F.boolNessunaSchermaturaMobile = False
                    End If

                    F.IndicatiDallUtenteVetroTelaio = True
                    F.primoVetro.Ug = ugc
                    F.primoTelaio.Uf = ufc
                    F.primoVetro.psiG = 1
                    F.primoCoeffTrasmSolare.g_gl_n = g_gln

                    If ponteTermicoPerSerramenti.Id > 0 Then
                        Dim ass = New Archivi.Elementi.Finestra.E_ASSOCIAZIONE
                        ass.Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.PonteTermico
                        ass.Altezza = 0
                        ' The bridge length is the opening perimeter in metres. For example,
                        ' 120x140 cm gives 2 × 260 / 100 = 5.2 m.
                        ass.Lunghezza = 2 * (a + c) / 100
                        ass.IDStruttura = ponteTermicoPerSerramenti.Id
                        ass.Descrizione = ponteTermicoPerSerramenti.Nome
                        ass.Sopra = True
                        ass.U = ponteTermicoPerSerramenti.PsII
                        ass.Posizione = Archivi.Elementi.Finestra.E_POS_ASSOCIAZIONE.CENTRALE
                        F.Finestre_Associazioni.Add(ass)
                    End If

                    ' The roller box is inserted at the head of the association list, above the
                    ' window, with width a/100 m and height altezzaCassonetto.
                    If c1 > 0 Then
                        Dim as1 = New Archivi.Elementi.Finestra.E_ASSOCIAZIONE
                        as1.Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Struttura
                        as1.Altezza = altezzaCassonetto
                        as1.Lunghezza = a / 100
                        as1.IDStruttura = c1
                        as1.Descrizione = "Cassonetto"
                        as1.Sopra = True
                        as1.Posizione = Archivi.Elementi.Finestra.E_POS_ASSOCIAZIONE.INFERIORE
                        as1.DeltaH = (altezzaCassonetto + c)
                        as1.DeltaHBar = 0.15 + c / 2.0
                        as1.U = IIf(Archivi.ClGlobal.prog.Wizard.Serramento_CassonettoIsolato, 1, 6)
                        F.Finestre_Associazioni.Insert(0, as1)

                        ' Maps orientation 0–7 to N…NW; this is the same table that
                        ' direzioneDaStringaAIndice reverses.
                        Dim direzione = Choose(gg_orientamento + 1, "N", "NE", "E", "SE", "S", "SW", "W", "NW")
                        If gg_balcone Then
                            ' The window sill is taken as 1 m above the floor. The balcony
                            ' overhang over the roller box is the height of zone 1 minus sill,
                            ' window and roller box. For example, HLorda 3.0 and a 140 cm window
                            ' give 3.0 − (1 + 1.4 + 0.3) = 0.3 m.
                            Dim sporgenza = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(1).HLorda - (1 + c / 100 + as1.Altezza)
                            CreaAggetto(sporgenza, as1.Altezza, prof, direzione, String.Format("Balcone cassonetto {1} - {0}", direzione, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                        End If

                        If gg_ostruzione Then
                            ' The obstruction angle in degrees is measured from the top of the
                            ' roller box. For example, h 10 m, d 10 m and a 140 cm window give
                            ' atan((10 − 2.7) / 10) ≈ 36.1°.
                            Dim a1 As Single = Math.Atan((h - (1 + Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).altezza / 100 + altezzaCassonetto)) / d) * 180 / Math.PI
                            CreaOstruzione(0, 0, a1, String.Format("Ostruzione cassonetto {1} - {0}", direzione, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                        End If
                    End If

                    ' The under-window panel is 1 m high, sits below the window (Sopra False) and
                    ' is also inserted at the head of the list, ahead of the roller box.
                    If c2 > 0 Then
                        Dim as2 = New Archivi.Elementi.Finestra.E_ASSOCIAZIONE
                        as2.Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Struttura
                        as2.Altezza = 1
                        as2.Lunghezza = a / 100
                        as2.IDStruttura = c2
                        as2.Descrizione = "Sottofinestra"
                        as2.Sopra = False
                        as2.Posizione = Archivi.Elementi.Finestra.E_POS_ASSOCIAZIONE.SUPERIORE
                        as2.U = u2
                        as2.DeltaH = -(1 + c)
                        as2.DeltaHBar = -(0.5 + c / 2.0)
                        F.Finestre_Associazioni.Insert(0, as2)
                        Dim direzione = Choose(gg_orientamento + 1, "N", "NE", "E", "SE", "S", "SW", "W", "NW")
                        If gg_balcone Then
                            Dim sporgenza = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(1).HLorda - 1
                            CreaAggetto(sporgenza, as2.Altezza, prof, direzione, String.Format("Balcone sottofinestra {1} - {0}", direzione, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                        End If

                        If gg_ostruzione Then
                            ' The under-window obstruction is aimed at the panel's mid-height, 0.5
                            ' m above the floor.
                            Dim a1 As Single = Math.Atan((h - 0.5) / d) * 180 / Math.PI
                            CreaOstruzione(0, 0, a1, String.Format("Ostruzione sottofinestra {1} - {0}", direzione, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                        End If
                    End If

                    ' The Finestra is written before its overhang and obstruction records; F.Id is
                    ' read after this call.
                    F.writeOnDB(Archivi.ClGlobal.File_DB, False, False, False, Nothing)

                    Dim direzione2 = Choose(gg_orientamento + 1, "N", "NE", "E", "SE", "S", "SW", "W", "NW")
                    If gg_balcone Then
                        ' The overhang over the window itself starts at sill height 1 m plus the
                        ' window height, and its height parameter is the window height in metres.
                        Dim sporgenza = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(1).HLorda - (c / 100 + 1)
                        Dim ss = c / 100
                        CreaAggetto(sporgenza, ss, prof, direzione2, String.Format("Balcone finestra {1} - {0}", direzione2, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                    End If


                    If gg_ostruzione Then
                        ' The window's obstruction angle is measured from its mid-height: 1 m sill
                        ' plus half the window height.
                        Dim a1 As Single = Math.Atan((h - (Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).altezza / 100 / 2 + 1)) / d) * 180 / Math.PI
                        CreaOstruzione(0, 0, a1, String.Format("Ostruzione finestra {1} - {0}", direzione2, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                    End If

                    ' The fin depth is half the thickness of the first wizard structure for
                    ' "Intermedio" and the full thickness for "Interno". Two fins, right and left,
                    ' are written, each taking the window width as stored in cm.
                    If g_allineata Then
                        Dim dist As Single
                        Select Case Archivi.ClGlobal.prog.Wizard.Serramento_Allineamento
                            Case 1
                                dist = Archivi.ClGlobal.prog.Wizard.Spessore_Struttura(0) / 2.0
                            Case 2
                                dist = Archivi.ClGlobal.prog.Wizard.Spessore_Struttura(0)
                        End Select
                        CreaAggettoVerticale(Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).larghezza, 0, dist, String.Format("Aggetto VertDX finestra {1} - {0}", direzione2, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura), True)
                        CreaAggettoVerticale(Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).larghezza, 0, dist, String.Format("Aggetto VertSX finestra {1} - {0}", direzione2, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura), False)
                    End If

                    ' Storing the new id ties the wizard record to the element just written.
                    Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).IDFinestra = F.Id
                Else
                    Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).IDFinestra = 0
                End If
            Else
                Dim a As Double = 0.0
                a = Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).larghezza
                Dim c As Double = 0.0
                c = Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).altezza
                Dim n As Integer = 0
                n = Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).numero
                ' French windows follow the window branch, but they start at floor level (no 1 m
                ' sill) and never get an under-window association.
                If n > 0 And a > 0 And c > 0 Then
                    Dim F As Archivi.Elementi.Finestra
                    F = New Archivi.Elementi.Finestra(Archivi.ClGlobal.File_DB, Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
                    F.Nome = String.Format("Porta finestra {2} - {0} - {1}", gg_nomeStruttura, a.ToString("N0") & "x" & c.ToString("N0"), Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura)
                    F.primoGeometria.Larghezza = a
                    F.primoGeometria.Altezza = c
                    F.primoGeometria.SpessInf = g_sp
                    F.primoGeometria.SpessSup = g_sp
                    F.primoGeometria.SpessLatDestro = g_sp
                    F.primoGeometria.SpessLatSinistro = g_sp
                    F.primoGeometria.NDivOrizz = g_ng
                    F.primoGeometria.NDivOrizz = g_ng
                    F.primoGeometria.NDivVert = g_nuv
                    F.primoGeometria.SpessDivOrizz = g_suvv
                    F.primoGeometria.SpessDivVert = g_suvv
                    F.IndicatiDallUtenteValoriFinali = True
                    F.primoCoeffTrasmSolare.indexTipoVetro = cmbVetro.SelectedIndex
                    F.TipoTapparella = cmbChiusure.SelectedIndex - 1
                    F.SenzaTapparelle = cmbChiusure.SelectedIndex = 0
                    F.Permeabilita = 2
                    F.Uw = CalcolaU(g_gln, ufc, ugc).ToString("0.00")
                    F.Calcola_DR()
                    F.Calcola_UprimoW()
                    F.Fshut = 0.6
                    F.IndicatiDallUtenteValoriFinali = True
                    F.Anno_Struttura = Archivi.ClGlobal.prog.AnnoCostruzione
                    F.DisperdeVerso = "Esterno"
                    F.Calcola_Trasmittanza_Uw_corretta()
                    F.U = txtUw.Text
                    F.IndicatiDallUtenteValoriFinali = True
                    F.Percorso = ""
                    F.Visibile = True
                    F.Finestre_Associazioni = New List(Of Archivi.Elementi.Finestra.E_ASSOCIAZIONE)
                    F.Calcola_Geometria(True)
                    If Archivi.ClGlobal.prog.Wizard.Serramento_Chiusura = 0 Then
                        F.boolNessunaSchermaturaMobile = True
                        If Not Archivi.ClGlobal.prog.Wizard.Serramento_Tende Then
                            F.ggl_sh_su_ggl = 0
                        End If
                    Else
                        F.ggl_sh_b = 0.14
                        F.ggl_sh_d = 0.35
                    End If

                    F.boolNessunaSchermaturaMobile = Not Archivi.ClGlobal.prog.Wizard.Serramento_Tende
                    If cmbChiusure.SelectedIndex > 0 Then
                        F.cmbTipoSchermaturaSolare = 5
                        F.testoSchermatureMobili = "0;0;0;0;False;0;0;0;0;0;0;1;1"
                        F.boolNessunaSchermaturaMobile = False
                    End If
                    F.IndicatiDallUtenteVetroTelaio = True
                    F.primoVetro.Ug = ugc
                    F.primoTelaio.Uf = ufc
                    F.primoVetro.psiG = 1
                    F.primoCoeffTrasmSolare.g_gl_n = g_gln

                    If ponteTermicoPerSerramenti.Id > 0 Then
                        Dim ass = New Archivi.Elementi.Finestra.E_ASSOCIAZIONE
                        ass.Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.PonteTermico
                        ass.Altezza = 0
                        ass.Lunghezza = 2 * (a + c) / 100
                        ass.IDStruttura = ponteTermicoPerSerramenti.Id
                        ass.Descrizione = ponteTermicoPerSerramenti.Nome
                        ass.Sopra = True
                        ass.U = ponteTermicoPerSerramenti.PsII
                        ass.Posizione = Archivi.Elementi.Finestra.E_POS_ASSOCIAZIONE.CENTRALE
                        F.Finestre_Associazioni.Add(ass)
                    End If

                    If c1 > 0 Then
                        Dim as1 = New Archivi.Elementi.Finestra.E_ASSOCIAZIONE
                        as1.Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Struttura
                        as1.Altezza = altezzaCassonetto
                        as1.Lunghezza = a / 100
                        as1.IDStruttura = c1
                        as1.Descrizione = "Cassonetto"
                        as1.Sopra = True
                        as1.DeltaH = (altezzaCassonetto + c)
                        as1.DeltaHBar = 0.15 + c / 2.0
                        as1.Posizione = Archivi.Elementi.Finestra.E_POS_ASSOCIAZIONE.INFERIORE
                        as1.U = IIf(Archivi.ClGlobal.prog.Wizard.Serramento_CassonettoIsolato, 1, 6)
                        F.Finestre_Associazioni.Insert(0, as1)

                        Dim direzione = Choose(gg_orientamento + 1, "N", "NE", "E", "SE", "S", "SW", "W", "NW")
                        If gg_balcone Then
                            ' With no sill, the roller-box overhang is the zone height minus the
                            ' door height and the roller box.
                            Dim sporgenza = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(1).HLorda - (c / 100 + as1.Altezza)
                            CreaAggetto(sporgenza, as1.Altezza, prof, direzione, String.Format("Balcone cassonetto {1} - {0}", direzione, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                        End If

                        If gg_ostruzione Then
                            Dim a1 As Single = Math.Atan((h - (Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).altezza / 100 + altezzaCassonetto)) / d) * 180 / Math.PI
                            CreaOstruzione(0, 0, a1, String.Format("Ostruzione cassonetto {1} - {0}", direzione, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                        End If
                    End If

                    F.writeOnDB(Archivi.ClGlobal.File_DB, False, False, False, Nothing)
                    Dim direzione2 = Choose(gg_orientamento + 1, "N", "NE", "E", "SE", "S", "SW", "W", "NW")
                    If gg_balcone Then
                        Dim sporgenza = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(1).HLorda - c / 100
                        Dim ss = c / 100
                        CreaAggetto(sporgenza, ss, prof, direzione2, String.Format("Balcone porta finestra {1} - {0}", direzione2, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                    End If


                    If gg_ostruzione Then
                        ' The obstruction angle is measured from the French window's mid-height
                        ' above the floor.
                        Dim a1 As Single = Math.Atan((h - (Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).altezza / 100 / 2)) / d) * 180 / Math.PI
                        CreaOstruzione(0, 0, a1, String.Format("Ostruzione porta finestra {1} - {0}", direzione2, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura))
                    End If

                    If g_allineata Then
                        Dim dist As Single
                        Select Case Archivi.ClGlobal.prog.Wizard.Serramento_Allineamento
                            Case 1
                                dist = Archivi.ClGlobal.prog.Wizard.Spessore_Struttura(0) / 2.0
                            Case 2
                                dist = Archivi.ClGlobal.prog.Wizard.Spessore_Struttura(0)
                        End Select
                        CreaAggettoVerticale(Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).larghezza, 0, dist, String.Format("Aggetto VertDX porta finestra {1} - {0}", direzione2, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura), True)
                        CreaAggettoVerticale(Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).larghezza, 0, dist, String.Format("Aggetto VertSX porta finestra {1} - {0}", direzione2, Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).struttura), False)
                    End If

                    Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).IDFinestra = F.Id
                Else
                    Archivi.ClGlobal.prog.Wizard.Wizard_serramenti(i).IDFinestra = 0
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Writes a horizontal overhang. The callers pass metres, and each length is multiplied by 100
    ''' before it is stored.
    ''' </summary>
    Private Sub CreaAggetto(a As Double, h As Double, b As Double, direzione As String, testo As String)
        Dim agg = New Archivi.Edificio.clAggetto
        agg.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
        agg.bool_AggettiSuParete_OstruzioneDatiGeo = False
        agg.AggettoOrizzontale_b = b * 100
        agg.AggettoOrizzontale_a = a * 100
        agg.AggettoOrizzontale_H = h * 100
        agg.descrizione = testo
        agg.WriteOnDB(Nothing, Archivi.ClGlobal.File_DB)
    End Sub

    ''' <summary>
    ''' Writes a vertical fin on the right when destroSinistro is True and on the left otherwise.
    ''' Unlike the other two writers, its lengths are stored as given, without scaling.
    ''' </summary>
    Private Sub CreaAggettoVerticale(B As Single, c As Single, d As Single, testo As String, destroSinistro As Boolean)
        Dim agg = New Archivi.Edificio.clAggetto

        If destroSinistro Then
            agg.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
        Else
            agg.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
        End If

        agg.bool_AggettiSuParete_OstruzioneDatiGeo = False
        agg.AggettoVerticale_B = B
        agg.AggettoVerticale_c = c
        agg.AggettoVerticale_d = d

        agg.descrizione = testo
        agg.WriteOnDB(Nothing, Archivi.ClGlobal.File_DB)
    End Sub

    ''' <summary>
    ''' Writes an external obstruction. Crea always passes 0 for distance and height, so only the
    ''' angle in degrees carries information.
    ''' </summary>
    Private Sub CreaOstruzione(d As Double, h As Double, angolo As Single, testo As String)
        Dim agg As Archivi.Edificio.clAggetto

        agg = New Archivi.Edificio.clAggetto
        agg.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
        agg.bool_AggettiSuParete_OstruzioneDatiGeo = False

        agg.OstruzioneEsterna_d = d * 100
        agg.OstruzioneEsterna_h = h * 100
        agg.OstruzioneEsterna_Angolo = angolo
        agg.descrizione = testo

        agg.WriteOnDB(Nothing, Archivi.ClGlobal.File_DB)
    End Sub

#Region " Trasformazioni "


    ''' <summary>
    ''' Reverses the N…NW table used in Crea, mapping 0–7. Any unknown text falls back to 0 ("N").
    ''' </summary>
    Private Function direzioneDaStringaAIndice(stringa As String) As Byte
        Select Case stringa
            Case "N" : Return 0
            Case "NE" : Return 1
            Case "E" : Return 2
            Case "SE" : Return 3
            Case "S" : Return 4
            Case "SW" : Return 5
            Case "W" : Return 6
            Case "NW" : Return 7
            Case Else : Return 0
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Loads the stored settings into the controls. The combos are set first, which fires their
    ''' handlers and recomputes Uw, and then the grid is rebuilt. The under-window type must be set
    ''' before the structure, because the structure list depends on the type. Setting the structure
    ''' resets the thickness and U through its handler, so the stored thickness, U and Y are written
    ''' only after that. Modificato is cleared last, since the handlers set it.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        cmbVetro.SelectedIndex = Archivi.ClGlobal.prog.Wizard.Serramento_Vetro
        cmbTelaio.SelectedIndex = Archivi.ClGlobal.prog.Wizard.Serramento_Telaio
        cmbChiusure.SelectedIndex = Archivi.ClGlobal.prog.Wizard.Serramento_Chiusura
        init_gridLH()
        mostraSerramenti_gridLH()

        chkCassonetti.Checked = Archivi.ClGlobal.prog.Wizard.Serramento_Cassonetto
        chkCAssonettiIsolati.Checked = Archivi.ClGlobal.prog.Wizard.Serramento_CassonettoIsolato
        chkTende.Checked = Archivi.ClGlobal.prog.Wizard.Serramento_Tende
        chkSottofinestra.Checked = Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra
        cmbTipoSottofinestra.SelectedIndex = Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_Tipo
        cmbSottoFinestra.SelectedIndex = Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_Struttura
        NumericUpDown_Sottofinestra.Value = Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_S
        txtSottofinestra_U.Text = Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_U
        txtSottofinestra_Y.Text = Archivi.ClGlobal.prog.Wizard.Serramento_SottoFinestra_Y
        cmbAllineamento.SelectedIndex = Archivi.ClGlobal.prog.Wizard.Serramento_Allineamento

        Me.Modificato = False
    End Sub

    ''' <summary>
    ''' Asks the shared serramento calculator for U from the frame and glass indices, with no
    ''' closure. The calculator also returns g_gl_n, Uf and Ug by reference. If the call fails, the
    ''' result stays at its default 0.
    ''' </summary>
    Private Function CalcolaU(ByRef g_gl_n As Double, ByRef Uf As Double, ByRef Ug As Double) As Double
        On Error Resume Next
        CalcolaU = Archivi.Elementi.clWizardStrutture_Serramento.CalcolaU(
            cmbTelaio.SelectedIndex, cmbVetro.SelectedIndex,
            Archivi.Elementi.Finestra.E_TIPO_CHIUSURA.Nessuna, g_gl_n, Uf, Ug)
    End Function

    ''' <summary>
    ''' Looks up the under-window U in the tables from its type, structure and thickness. A
    ''' thickness of 0 or less, or any error, returns 0. Construction years up to 1985 use the
    ''' 1976–1985 band and later years the 1986–1991 band. Climate-zone index 4 or 5 selects the E/F
    ''' tables; any other index selects C/D.
    ''' </summary>
    Private Function Calcola(cmbR15_Tipo As DevComponents.DotNetBar.Controls.ComboBoxEx, cmbR15_Struttura As DevComponents.DotNetBar.Controls.ComboBoxEx, Spessore As Double, tipo As Integer) As Double
        On Error Resume Next
        Calcola = 0
        Dim spessoreT As Double = Spessore
        If spessoreT <= 0 Then Exit Function

        Dim ZC As CTIR15_bis.E_ZONA_CLIMATICA
        Dim an As CTIR15_bis.E_ANNI
        If Archivi.ClGlobal.prog.AnnoCostruzione <= 1985 Then
            an = CTIR15_bis.E_ANNI.ANNI_1976_1985
        Else
            an = CTIR15_bis.E_ANNI.ANNI_1986_1991
        End If

        Select Case Archivi.ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE
            Case 4, 5
                ZC = CTIR15_bis.E_ZONA_CLIMATICA.EF
            Case Else
                ZC = CTIR15_bis.E_ZONA_CLIMATICA.CD
        End Select

        Select Case cmbR15_Tipo.SelectedIndex
            Case 0
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0
                        Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA, spessoreT)
                    Case 1
                        Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE, spessoreT)
                    Case 2
                        Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO, spessoreT)
                    Case 3
                        Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO, spessoreT)
                    Case 4
                        Calcola = CTIR15_bis.GetU_Prospetto2(CTIR15_bis.E_TIPO_PROSPETTO2.PARETE_A_CASSA_VUOTA_CON_MATTONI_FORATI_C, spessoreT)

                End Select
            Case 1
                Select Case cmbR15_Struttura.SelectedIndex
                    Case 0 : Calcola = CTIR15_bis.GetU_Prospetto3(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE, ZC, an, spessoreT)
                    Case 1 : Calcola = CTIR15_bis.GetU_Prospetto3(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE, ZC, an, spessoreT)
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Opens the size preset menu centred on the clicked cell. The row is stored in
    ''' ContextMenuStrip1.Tag for both menus. Column 5 opens the window presets; any other button
    ''' column, which is 9 in this grid, opens the French-window presets.
    ''' </summary>
    Private Sub gridLH_CellButtonClicked(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellButtonClickedEventArgs) Handles gridLH.CellButtonClicked
        On Error Resume Next
        If TypeOf e.Button Is ButtonEditCellButton Then
            Dim pos As New Point(0, 0)
            Me.ContextMenuStrip1.Tag = e.RowIndex
            pos = Syncfusion.Windows.Forms.Grid.GridUtil.CenterPoint(Me.gridLH.RangeInfoToRectangle(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cell(e.RowIndex, e.ColIndex)))
            If e.ColIndex = 5 Then
                ContextMenuStrip1.Show(Me.gridLH, pos)
            Else
                ContextMenuStrip2.Show(Me.gridLH, pos)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blocks Delete and Cancel in the two header rows and in columns 1, 2 and 3, so only the
    ''' window and French-window cells can be cleared.
    ''' </summary>
    Private Sub gridLH_CurrentCellKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridLH.CurrentCellKeyDown
        If e.KeyCode = Keys.Cancel OrElse e.KeyCode = Keys.Delete Then
            If Not (CType(sender.currentcell, Syncfusion.Windows.Forms.Grid.GridCurrentCell).RowIndex <> 0 AndAlso CType(sender.currentcell, Syncfusion.Windows.Forms.Grid.GridCurrentCell).RowIndex <> 1 AndAlso CType(sender.currentcell, Syncfusion.Windows.Forms.Grid.GridCurrentCell).ColIndex <> 1 AndAlso CType(sender.currentcell, Syncfusion.Windows.Forms.Grid.GridCurrentCell).ColIndex <> 2) OrElse CType(sender.currentcell, Syncfusion.Windows.Forms.Grid.GridCurrentCell).ColIndex = 3 Then
                e.Handled = True
            End If
        End If
    End Sub

#Region "Vari"
    ''' <summary>
    ''' "Insulated" only makes sense with roller boxes, so its checkbox follows the main one.
    ''' </summary>
    Private Sub chkCassonetti_CheckedChanged(sender As Object, e As EventArgs) Handles chkCassonetti.CheckedChanged
        chkCAssonettiIsolati.Enabled = chkCassonetti.Checked
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' Refills the structure list for the chosen under-window type. The item order must match the
    ''' Select Case branches in Calcola and in cmbSottoFinestra_SelectedIndexChanged.
    ''' </summary>
    Private Sub cmbTipoSottofinestra_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoSottofinestra.SelectedIndexChanged
        On Error Resume Next
        cmbSottoFinestra.BeginUpdate()
        Me.cmbSottoFinestra.Items.Clear()
        Select Case CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndex
            Case 0
                Me.cmbSottoFinestra.Items.Add("Muratura di pietrame intonacata")
                Me.cmbSottoFinestra.Items.Add("Muratura di mattoni pieni intonacati sulle due facce")
                Me.cmbSottoFinestra.Items.Add("Muratura di mattoni semipieni o tufo")
                Me.cmbSottoFinestra.Items.Add("Pannello prefabbricato in calcestruzzo non isolato")
                Me.cmbSottoFinestra.Items.Add("Parete a cassa vuota con mattoni forati c)")
            Case 1
                Me.cmbSottoFinestra.Items.Add("Chiusure verticali opache coibentate")
                Me.cmbSottoFinestra.Items.Add("Chiusure verticali opache coibentate sugli ambienti interni")
        End Select
        cmbSottoFinestra.EndUpdate()
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' Enables or disables all under-window inputs together. It then runs the structure handler
    ''' directly, so the thickness range, thickness and U are recomputed for the current selection.
    ''' </summary>
    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles chkSottofinestra.CheckedChanged
        On Error Resume Next
        Me.Label6.Enabled = chkSottofinestra.Checked
        Me.Label8.Enabled = chkSottofinestra.Checked
        Me.Label14.Enabled = chkSottofinestra.Checked
        Me.cmbTipoSottofinestra.Enabled = chkSottofinestra.Checked
        Me.cmbSottoFinestra.Enabled = chkSottofinestra.Checked
        Me.NumericUpDown_Sottofinestra.Enabled = chkSottofinestra.Checked
        Me.txtSottofinestra_U.Enabled = chkSottofinestra.Checked
        Me.txtSottofinestra_Y.Enabled = chkSottofinestra.Checked
        cmbSottoFinestra_SelectedIndexChanged(cmbSottoFinestra, Nothing)
    End Sub

    Private Sub txtSottofinestra_U_TextChanged(sender As Object, e As EventArgs) Handles txtSottofinestra_U.TextChanged
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' Sets the allowed thickness range for the selected type and structure and moves the thickness
    ''' to the minimum; if the value changes, that also fires ValueChanged. U is then recomputed
    ''' from that thickness. Y is filled as U × 0.5 only when it is empty, non-numeric or 0, so a Y
    ''' entered by the user is kept; for example, U 1.20 gives Y 0.6.
    ''' </summary>
    Private Sub cmbSottoFinestra_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSottoFinestra.SelectedIndexChanged
        On Error Resume Next
        Me.Modificato = True
        Select Case Me.cmbTipoSottofinestra.SelectedIndex
            Case 0
                Select Case CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndex
                    Case 0
                        NumericUpDown_Sottofinestra.Minimum = 30
                        NumericUpDown_Sottofinestra.Maximum = 60
                    Case 1
                        NumericUpDown_Sottofinestra.Minimum = 15
                        NumericUpDown_Sottofinestra.Maximum = 60
                    Case 2
                        NumericUpDown_Sottofinestra.Minimum = 15
                        NumericUpDown_Sottofinestra.Maximum = 60
                    Case 3
                        NumericUpDown_Sottofinestra.Minimum = 15
                        NumericUpDown_Sottofinestra.Maximum = 40
                    Case 4
                        NumericUpDown_Sottofinestra.Minimum = 25
                        NumericUpDown_Sottofinestra.Maximum = 50
                End Select
            Case 1
                Select Case CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndex
                    Case 0
                        NumericUpDown_Sottofinestra.Minimum = 25
                        NumericUpDown_Sottofinestra.Maximum = 40
                    Case 1
                        NumericUpDown_Sottofinestra.Minimum = 25
                        NumericUpDown_Sottofinestra.Maximum = 35
                End Select
        End Select
        NumericUpDown_Sottofinestra.Value = NumericUpDown_Sottofinestra.Minimum
        txtSottofinestra_U.Text = Calcola(cmbTipoSottofinestra, sender, NumericUpDown_Sottofinestra.Value, 0)

        Dim val As Double
        If IsNumeric(txtSottofinestra_Y.Text) Then val = txtSottofinestra_Y.Text
        If val = 0 Then
            txtSottofinestra_Y.Text = txtSottofinestra_U.Text * 0.5
        End If
    End Sub

    ''' <summary>
    ''' Recomputes U whenever the thickness changes, except during initForm. Y follows the same
    ''' fill-only-when-zero rule as in the structure handler.
    ''' </summary>
    Private Sub NumericUpDown_Sottofinestra_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_Sottofinestra.ValueChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        Me.Modificato = True
        txtSottofinestra_U.Text = Calcola(cmbTipoSottofinestra, cmbSottoFinestra, NumericUpDown_Sottofinestra.Value, 0)
        Dim val As Double
        If IsNumeric(txtSottofinestra_Y.Text) Then val = txtSottofinestra_Y.Text
        If val = 0 Then
            txtSottofinestra_Y.Text = txtSottofinestra_U.Text * 0.5
        End If
    End Sub

    Private Sub txtSottofinestra_Y_TextChanged(sender As Object, e As EventArgs) Handles txtSottofinestra_Y.TextChanged
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' Returns the added resistance of the selected closure. Index 0 maps to "none"; otherwise the
    ''' index is shifted down by one to match the closure type, the same shift Crea uses for
    ''' TipoTapparella. If the call fails, the result stays 0, so calcolaUWcorr applies no
    ''' correction.
    ''' </summary>
    Private Function Calcola_DR() As Single
        On Error Resume Next
        If Me.cmbChiusure.SelectedIndex = 0 Then
            Calcola_DR = Archivi.Elementi.Finestra.Calcola_DR(Archivi.Elementi.Finestra.E_TIPO_CHIUSURA.Nessuna, 2)
        Else
            Calcola_DR = Archivi.Elementi.Finestra.Calcola_DR(Me.cmbChiusure.SelectedIndex - 1, 2)
        End If
    End Function
#End Region




End Class
