' Shows and edits the cost of one Sostituzione in a Syncfusion grid, in one of two layouts. The
' simple layout is a unit price times quantity breakdown with a second priced row, a fixed extra
' cost, non-MiTE work and IVA. The detailed layout takes its totals from files that the external
' TERMOLOG.Computi.exe writes into ClGlobal.folderTemp. A host sets Sostituzione, CostoIntervento,
' TipoStruttura, Serramento, Servizio and then Tipo, calls New_Load to fill the MiTE category
' combo (MostraMite) and the grid (Mostra), and later calls Controlla and Registra to validate and
' copy the grid back into CostoIntervento. Any cell edit runs Calcola, which rebuilds the Importo
' column and both totals, while the detailed-mode buttons, the wizard and a double click on the
' computation browser write QTO and instruction files, run the external program through
' MostraComputo and read its totals back.
Imports System.IO
Imports Termolog.Strumenti
Imports Termolog.Archivi
Imports Termolog.Computi
Imports Termolog.Computi.ComputiCloud
Imports Termolog.Archivi.BonusFiscali.MiTE
Imports Termolog.Computi.LoginCloud


Public Class ctrConfronta_Costi
    ''' <summary>
    ''' Values are used directly as grid column indexes; row 0 holds the headings set in InitForm,
    ''' so the data columns start at 1.
    ''' </summary>
    Private Enum E_COL
        voce = 1
        prezzo
        um
        qta
        importo
    End Enum

    ''' <summary>
    ''' Values are grid row indexes. Calcola sums rows 1 to 3 into totaleMite and adds costoNonMite
    ''' and iva on top for totale. The literal 2 used with SetRowHidden and HideRows elsewhere is
    ''' the costo2 row.
    ''' </summary>
    Private Enum E_ROW
        costo1 = 1
        costo2
        costoAggiuntivo
        totaleMite
        costoNonMite
        iva
        totale
    End Enum

    Public Enum E_TIPO
        Strutture
        Pellicole
        Semplice
    End Enum

    Public Property Modificato As Boolean
    ''' <summary>
    ''' Backing field for Dettagliato: True selects the detailed computation layout.
    ''' cmTipo_SelectedIndexChanged also writes it, and Mostra and Registra branch on it.
    ''' </summary>
    Dim pDettagliato As Boolean = False
    Public Property CostoIntervento As Certificazione.clCostoIntervento

    ''' <summary>
    ''' Yields -1 when the combo has no selection, otherwise the Id of the selected clElementoCombo.
    ''' leggiTotaleMiteCiC treats both -1 and 0 as no category, and Registra stores whatever this
    ''' returns.
    ''' </summary>
    Private ReadOnly Property CategoriaMiTESelezionata As Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE
        Get
            If cmbMite.SelectedIndex < 0 Then Return -1
            Return CType(cmbMite.SelectedItem, Strumenti.clElementoCombo).Id
        End Get
    End Property

    ''' <summary>
    ''' MiTE handling needs both project flags. When this is False, the MiTE panel and the
    ''' totaleMite and costoNonMite rows are hidden, Controlla accepts any state and computed totals
    ''' all go into the costoAggiuntivo row.
    ''' </summary>
    Private ReadOnly Property MiTEAttivo As Boolean
        Get
            Return prog.CostiMiTE AndAlso prog.SuperBonus
        End Get
    End Property

    Public Property Sostituzione As Certificazione.Sostituzione
    Public Property Dettagliato As Boolean
        Get
            Return pDettagliato
        End Get
        Set(value As Boolean)
            ' The field is set before the combo index so that it is already correct even if the
            ' index does not change and the combo handler, which also updates pDettagliato and the
            ' visible panels, is not raised. True maps to index 1 (detailed), False to index 0
            ' (simple).
            pDettagliato = value

            cmTipo.SelectedIndex = IIf(value, 1, 0)
        End Set
    End Property
    Public Property Serramento As Boolean
    Public Property Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
    ''' <summary>
    ''' Row 2 is E_ROW.costo2. The Tipo setter hides this row and may show it again, so this call
    ''' only sticks when made after Tipo is assigned.
    ''' </summary>
    Public Sub NascondiCosto2()
        gridCosti.SetRowHidden(2, 2, True)
    End Sub

    ''' <summary>
    ''' Must be assigned before Tipo, because the Tipo setter reads this field to choose "€/m" for
    ''' E_PONTE instead of "€/m²".
    ''' </summary>
    Dim pTipoStruttura As Certificazione.Sostituzione.E_TIPO_STRUTTURAS
    Public Property TipoStruttura As Certificazione.Sostituzione.E_TIPO_STRUTTURAS
        Get
            Return pTipoStruttura
        End Get
        Set(value As Certificazione.Sostituzione.E_TIPO_STRUTTURAS)
            pTipoStruttura = value
        End Set
    End Property
    Dim pTipo As Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES
    Public Property Tipo As Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES
        Get
            Return pTipo
        End Get
        Set(value As Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES)
            ' Relabels rows 1 to 3 and sets the unit cell of rows 1 and 2 for the given type, so
            ' Serramento and TipoStruttura must already be set because the structure branch reads
            ' both. For example, E_PELLICOLE gives "* Costo intervento al m²" in "€/m²" and a
            ' visible "* Costo per pellicola" row in "€/pell".
            pTipo = value
            Dim cost1 As String = String.Empty
            Dim cost2 As String = String.Empty
            ' Every case starts with row 2 hidden; only the cases below that need a second priced
            ' row show it again.
            gridCosti.SetRowHidden(2, 2, True)
            Select Case pTipo
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA,
                    Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                    cost1 = "Costo intervento al m²"
                    cost2 = "Costo per serramento"
                    If pTipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                        gridCosti(1, 3).Text = "€/m"
                    Else
                        gridCosti(1, 3).Text = "€/m²"
                    End If
                    gridCosti(2, 3).Text = "€/serr"
                    ' For structures the second row appears only when Serramento is True;
                    ' otherwise it stays hidden and Mostra zeroes its price and quantity.
                    If Serramento Then gridCosti.SetRowHidden(2, 2, False)
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                    gridCosti.SetRowHidden(2, 2, False)
                    cost1 = "Costo intervento al m²"
                    cost2 = "Costo per pellicola"
                    gridCosti(1, 3).Text = "€/m²"
                    gridCosti(2, 3).Text = "€/pell"
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                    gridCosti.SetRowHidden(2, 2, False)
                    cost1 = "Costo intervento al m²"
                    cost2 = "Costo per schermatura"
                    gridCosti(1, 3).Text = "€/m²"
                    gridCosti(2, 3).Text = "€/sch"
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                    gridCosti.SetRowHidden(2, 2, False)
                    cost1 = "Costo intervento al m²"
                    cost2 = "Costo per chiusura"
                    gridCosti(1, 3).Text = "€/m²"
                    gridCosti(2, 3).Text = "€/sch"
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    gridCosti.SetRowHidden(2, 2, False)
                    cost1 = "Costo intervento"
                    cost2 = "Costo batterie accumulo"
                    gridCosti(1, 3).Text = "€/cad"
                    gridCosti(2, 3).Text = "€/batt."
                ' Any other type keeps row 2 hidden; cost2 stays empty, so the hidden row's label
                ' becomes just "* ".
                Case Else
                    cost1 = "Costo unitario"
                    gridCosti(1, 3).Text = "€/cad"
            End Select
            gridCosti(1, 1).Text = "* " & cost1
            gridCosti(2, 1).Text = "* " & cost2
            ' Replaces the "Costo fisso aggiuntivo" label that InitForm puts on this row, on every
            ' assignment of Tipo.
            gridCosti(3, 1).Text = "Costo aggiuntivo di intervento"
        End Set
    End Property
    ''' <summary>
    ''' MostraComputo passes this to dammiRaggruppatoreUInew and dammiRaggruppatoreCategoriaNew.
    ''' There, REN6 changes which systems' zones and which category code are used for generators.
    ''' </summary>
    Public Property TipoREN As Certificazione.Scenario.E_TIPO_REN
    ''' <summary>
    ''' InitForm must run after InitializeComponent because it configures the designer-created grid,
    ''' combos and buttons and adds the computation browser to its panel.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows GUI.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

    ''' <summary>
    ''' Refreshes the MiTE spending text, the suggestion button and the tooltip for the current
    ''' combo choice. It is raised by the user and also when MostraMite sets SelectedIndex. With On
    ''' Error Resume Next a failing statement is skipped, so after an error the reset values set at
    ''' the top may remain.
    ''' </summary>
    Private Sub cmbMite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMite.SelectedIndexChanged
        On Error Resume Next
        txtCostiMite.Text = "0.00 €"
        btnMiTE.Visible = False

        ToolTip1.SetToolTip(cmbMite, My.Resources.Seleziona_la_categoria_MiTE)

        If cmbMite.SelectedIndex < 0 Then Exit Sub

        ' The suggestion button is shown only when PuoSuggerireCosto allows it for the selected
        ' category, and it stays hidden while nothing is selected.
        btnMiTE.Visible = PuoSuggerireCosto(CategoriaMiTESelezionata)
        Dim categoria = prog.CategorieDecretoMiTE.Find(CategoriaMiTESelezionata)
        If categoria IsNot Nothing Then
            txtCostiMite.Text = categoria.SpesaToString
            ToolTip1.SetToolTip(cmbMite, categoria.Nome)

        End If

    End Sub
    ''' <summary>
    ''' Puts the category's SpesaSpecifica into the unit price of the first cost row, or leaves it
    ''' at 0 when no category is selected or found, then recalculates. The quantity is untouched, so
    ''' SpesaSpecifica 80 with quantity 25 gives a row amount of 2000.
    ''' </summary>
    Private Sub btnMiTE_Click(sender As Object, e As EventArgs) Handles btnMiTE.Click
        On Error Resume Next
        gridCosti(E_ROW.costo1, E_COL.prezzo).CellValue = 0

        If cmbMite.SelectedIndex < 0 Then Exit Sub

        Dim categoria = prog.CategorieDecretoMiTE.Find(CategoriaMiTESelezionata)
        If categoria IsNot Nothing Then
            gridCosti(E_ROW.costo1, E_COL.prezzo).CellValue = categoria.SpesaSpecifica
        End If

        Calcola()

    End Sub

    ''' <summary>
    ''' Index 0 shows the editable grid and hides the computation panel, wizard button and
    ''' fixed-cost computation button. Index 1 hides the grid and shows the browser panel and both
    ''' of those buttons. Other indexes change nothing, PanelWizard is only hidden here, in simple
    ''' mode, and the active mode button is marked by its back colour.
    ''' </summary>
    Private Sub cmTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmTipo.SelectedIndexChanged
        On Error Resume Next

        Select Case cmTipo.SelectedIndex
            Case 0
                btnMiTE.Visible = True
                lblNotaCosto.Visible = True
                gridCosti.Visible = True
                PanelBrowserComputi.Visible = False
                buttonWizard.Visible = False
                PanelWizard.Visible = False
                pDettagliato = False
                btnSemplificato.BackColor = Color.FromArgb(207, 227, 202)
                btnComputoCIC.BackColor = Color.WhiteSmoke
                btnComputoCostoFissoStrutture.Visible = False
            Case 1
                btnMiTE.Visible = False
                lblNotaCosto.Visible = False
                gridCosti.Visible = False
                PanelBrowserComputi.Visible = True
                buttonWizard.Visible = True
                pDettagliato = True
                btnSemplificato.BackColor = Color.WhiteSmoke
                btnComputoCIC.BackColor = Color.FromArgb(169, 213, 243)
                btnComputoCostoFissoStrutture.Visible = True

        End Select
    End Sub

    ''' <summary>
    ''' Clicking or focusing the control itself moves focus into the grid so typing goes straight to
    ''' the cells.
    ''' </summary>
    Private Sub ctrConfronta_Costi_Click(sender As Object, e As EventArgs) Handles Me.Click
        gridCosti.Focus()

    End Sub

    Private Sub ctrConfronta_Costi_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        gridCosti.Focus()

    End Sub

    ''' <summary>
    ''' Every committed cell edit recomputes the amounts and both totals.
    ''' </summary>
    Private Sub gridCosti_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridCosti.CurrentCellEditingComplete
        Calcola()

    End Sub
    ''' <summary>
    ''' Normalises the decimal key. When "." or "," is typed outside the Voce column and is not
    ''' Programma.Sep_Dec, the key is swallowed, the program separator is appended to the cell text
    ''' instead and the caret moves to the end. For example, with "," as separator, typing "." after
    ''' "12" leaves "12,".
    ''' </summary>
    Private Sub gridCosti_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridCosti.CurrentCellKeyPress
        On Error Resume Next
        If gridCosti.CurrentCell.ColIndex = E_COL.voce Then Exit Sub
        If (e.KeyChar.Equals(Convert.ToChar("."))) _
            Or (e.KeyChar.Equals(Convert.ToChar(","))) Then
            ' Asc compares only the first character code of each side; the separator is trimmed
            ' first so surrounding spaces do not break the match.
            If Asc(e.KeyChar.ToString()) <> Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                Dim rend As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer
                ' sender is late-bound; the current cell's renderer is taken as a text box
                ' renderer so its text and caret can be changed directly.
                rend = sender.CurrentCell.Renderer
                rend.ControlText = rend.ControlText & Programma.Sep_Dec()
                rend.TextBox.SelectionStart = rend.TextBox.TextLength
                rend.TextBox.SelectionLength = 1
            End If
        End If

    End Sub

    Private Sub gridCosti_KeyDown(sender As Object, e As KeyEventArgs) Handles gridCosti.KeyDown
        On Error Resume Next
        ' Keys that Griglia.IsKeyPermesso rejects are marked handled, so the grid ignores them.
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)

    End Sub

    ''' <summary>
    ''' Builds the grid layout once: shared styling from Griglia.initGriglia, headings and default
    ''' text for every row, editability, numeric types and formats, row heights, margins and total
    ''' height. It then configures the MiTE combo, the buttons and the computation browser.
    ''' </summary>
    Private Sub InitForm()
        Dim col As Integer, row As Integer
        Dim altGriglia As Integer
        Griglia.initGriglia(gridCosti, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        ' Setting index 0 raises cmTipo_SelectedIndexChanged, which puts the control into simple
        ' mode and clears pDettagliato.
        cmTipo.SelectedIndex = 0
        gridCosti.Font = New Font(gridCosti.Font.FontFamily, 9, gridCosti.Font.Style)
        gridCosti.Properties.GridLineColor = Color.Gray
        gridCosti.Properties.FixedLinesColor = Color.Gray
        ' With both scroll bars disabled every row must fit, which is why the grid height is
        ' computed from the row heights further down.
        gridCosti.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        gridCosti.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        ' intestazione
        gridCosti(0, E_COL.voce).Text = "Voce"
        gridCosti(0, E_COL.prezzo).Text = "Prezzo €"
        gridCosti(0, E_COL.um).Text = "UM"
        gridCosti(0, E_COL.qta).Text = "Q.tà"
        gridCosti(0, E_COL.importo).Text = "Importo €"
        ' Costo 1
        gridCosti(E_ROW.costo1, E_COL.voce).Text = "Costo unitario"
        gridCosti(E_ROW.costo1, E_COL.prezzo).Text = "0"
        gridCosti(E_ROW.costo1, E_COL.um).Text = "€/m²"
        gridCosti(E_ROW.costo1, E_COL.qta).Text = "0"
        gridCosti(E_ROW.costo1, E_COL.importo).Text = "0"
        ' Costo 2
        gridCosti(E_ROW.costo2, E_COL.voce).Text = "Costo per serramento"
        gridCosti(E_ROW.costo2, E_COL.prezzo).Text = "0"
        gridCosti(E_ROW.costo2, E_COL.um).Text = "€/cad"
        gridCosti(E_ROW.costo2, E_COL.qta).Text = "0"
        gridCosti(E_ROW.costo2, E_COL.importo).Text = "0"
        ' Costo Agg
        gridCosti(E_ROW.costoAggiuntivo, E_COL.voce).Text = "Costo fisso aggiuntivo"
        gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).Text = "0"
        gridCosti(E_ROW.costoAggiuntivo, E_COL.um).Text = "€"
        ' Rows holding a fixed amount have an empty quantity; Calcola reads only their price.
        gridCosti(E_ROW.costoAggiuntivo, E_COL.qta).Text = ""
        gridCosti(E_ROW.costoAggiuntivo, E_COL.importo).Text = "0"
        ' Totale Mite
        gridCosti(E_ROW.totaleMite, E_COL.voce).Text = "Totale costo materiali (Decreto MiTE)"
        gridCosti(E_ROW.totaleMite, E_COL.prezzo).Text = ""
        gridCosti(E_ROW.totaleMite, E_COL.um).Text = ""
        gridCosti(E_ROW.totaleMite, E_COL.qta).Text = ""
        gridCosti(E_ROW.totaleMite, E_COL.importo).Text = "0"
        ' Lavorazioni non MiTE
        gridCosti(E_ROW.costoNonMite, E_COL.voce).Text = "Totale lavorazioni escluse da Decreto MiTE"
        gridCosti(E_ROW.costoNonMite, E_COL.prezzo).Text = "0"
        gridCosti(E_ROW.costoNonMite, E_COL.um).Text = "€"
        gridCosti(E_ROW.costoNonMite, E_COL.qta).Text = ""
        gridCosti(E_ROW.costoNonMite, E_COL.importo).Text = "0"
        ' IVA
        gridCosti(E_ROW.iva, E_COL.voce).Text = "Totale IVA"
        gridCosti(E_ROW.iva, E_COL.prezzo).Text = "0"
        gridCosti(E_ROW.iva, E_COL.um).Text = "€"
        gridCosti(E_ROW.iva, E_COL.qta).Text = ""
        gridCosti(E_ROW.iva, E_COL.importo).Text = "0"

        ' Totale
        gridCosti(E_ROW.totale, E_COL.voce).Text = "TOTALE"
        gridCosti(E_ROW.totale, E_COL.voce).Font.Size = 11
        gridCosti(E_ROW.totale, E_COL.voce).Font.Bold = True
        gridCosti(E_ROW.totale, E_COL.voce).TextColor = Color.FromArgb(66, 66, 66)
        gridCosti(E_ROW.totale, E_COL.prezzo).Text = ""
        gridCosti(E_ROW.totale, E_COL.prezzo).Font.Size = 11
        gridCosti(E_ROW.totale, E_COL.prezzo).Font.Bold = True
        gridCosti(E_ROW.totale, E_COL.prezzo).TextColor = Color.FromArgb(66, 66, 66)
        gridCosti(E_ROW.totale, E_COL.um).Text = ""
        gridCosti(E_ROW.totale, E_COL.um).Font.Size = 11
        gridCosti(E_ROW.totale, E_COL.um).Font.Bold = True
        gridCosti(E_ROW.totale, E_COL.um).TextColor = Color.FromArgb(66, 66, 66)
        gridCosti(E_ROW.totale, E_COL.qta).Text = ""
        gridCosti(E_ROW.totale, E_COL.qta).Font.Size = 11
        gridCosti(E_ROW.totale, E_COL.qta).Font.Bold = True
        gridCosti(E_ROW.totale, E_COL.qta).TextColor = Color.FromArgb(66, 66, 66)
        gridCosti(E_ROW.totale, E_COL.importo).Text = "0"
        gridCosti(E_ROW.totale, E_COL.importo).Font.Size = 11
        gridCosti(E_ROW.totale, E_COL.importo).Font.Bold = True
        gridCosti(E_ROW.totale, E_COL.importo).TextColor = Color.FromArgb(66, 66, 66)


        '
        gridCosti.Properties.RowHeaders = False
        gridCosti.TableStyle.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        ' Cells default to "Static" and cannot be edited. In simple mode Mostra switches the
        ' individual price and quantity cells the user may edit to "TextBox".
        gridCosti.TableStyle.CellType = "Static"
        '
        gridCosti.ColStyles(E_COL.prezzo).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridCosti.ColStyles(E_COL.um).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridCosti.ColStyles(E_COL.qta).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridCosti.ColStyles(E_COL.importo).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        '
        gridCosti.ColStyles(E_COL.prezzo).CellValueType = GetType(Double)
        gridCosti.ColStyles(E_COL.qta).CellValueType = GetType(Double)
        gridCosti.ColStyles(E_COL.importo).CellValueType = GetType(Double)
        '
        gridCosti.ColStyles(E_COL.prezzo).Format = "#,##0.00"
        gridCosti.ColStyles(E_COL.qta).Format = "#,##0.00"
        gridCosti.ColStyles(E_COL.importo).Format = "#,##0.00"

        ' Data rows from costo1 to the last row get a height of 24; the heading row keeps its own
        ' height.
        gridCosti.SetRowHeight(E_ROW.costo1, gridCosti.RowCount, 24)
        '
        ' imposta margini
        For row = 1 To gridCosti.RowCount
            For col = 1 To gridCosti.ColCount
                gridCosti(row, col).TextMargins = New Syncfusion.Windows.Forms.Grid.GridMarginsInfo(2, 2, 2, 2)
            Next
        Next
        '
        ' calcola altezza griglia
        For row = 0 To gridCosti.RowCount
            altGriglia += gridCosti.RowHeights(row)
        Next
        gridCosti.Height = altGriglia
        '
        Dim bordo As New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.DashDotDot, Color.Gray)
        For row = 0 To gridCosti.RowCount
            gridCosti(row, E_COL.voce).Borders.Left = bordo
        Next

        '
        ' griglia Mite
        '
        cmbMite.DisplayMember = "Text"
        ' Items are clElementoCombo objects, shown by their Text and identified by their Id;
        ' CategoriaMiTESelezionata reads that Id.
        cmbMite.ValueMember = "Id"
        cmbMite.MaxDropDownItems = 10
        cmbMite.DropDownWidth = 850
        btnMiTE.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat

        ' Makes the mode combo as wide as the Voce and Prezzo columns together.
        cmTipo.Width = gridCosti.ColWidths(E_COL.voce) + gridCosti.ColWidths(E_COL.prezzo)

        btnComputoCostoFissoStrutture.FocusCuesEnabled = False
        btnComputoCostoFissoStrutture.Image = My.Resources.ico_cic_new
        buttonWizard.FocusCuesEnabled = False
        buttonWizard.Image = My.Resources.wizard_cic_24
        lblTitolo.ForeColor = Color.FromArgb(68, 68, 68)
        ' The browser is created only once, works on ClGlobal.folderTemp and sizes itself to its
        ' content at the top of PanelBrowserComputi.
        If IsNothing(ctrBrowserComputo) Then ctrBrowserComputo = New browserComputo(ClGlobal.folderTemp)
        ctrBrowserComputo.Dock = DockStyle.Top
        ctrBrowserComputo.AutoSize = True
        ctrBrowserComputo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        PanelBrowserComputi.Controls.Add(ctrBrowserComputo)

    End Sub

    ''' <summary>
    ''' Declared WithEvents so that ctrBrowserComputo_doubleClick can attach to doppioClick through
    ''' Handles.
    ''' </summary>
    Private WithEvents ctrBrowserComputo As browserComputo
    Private WithEvents ctrDomande As ctrDomandeComputo

    ''' <summary>
    ''' Entry point the host calls after setting the properties. MostraMite must run before Mostra,
    ''' because Mostra checks which rows MostraMite hid and leggiTotaleMiteCiC needs the combo
    ''' selection. The grid height is recalculated last, once rows are hidden or shown.
    ''' </summary>
    Public Sub New_Load()
        If ctrDomandeComputo.esisteXLSWizard(Sostituzione) Then
            buttonWizard.Enabled = True
        Else
            buttonWizard.Enabled = False
        End If

        MostraMite()
        Mostra()

        ricalcolaAltezza()

    End Sub

    ''' <summary>
    ''' Loads the grid from CostoIntervento. Detailed mode fills only the three fixed-amount rows
    ''' and, when prev_&lt;GUID&gt;.xml exists in folderTemp, replaces them with the computed
    ''' totals. Simple mode fills the priced rows, makes the editable cells TextBox and
    ''' recalculates.
    ''' </summary>
    Private Sub Mostra()
        If pDettagliato Then
            gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellValue = CostoIntervento.CostoAggiuntivo
            gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue = CostoIntervento.CostoNonMiTE
            gridCosti(E_ROW.iva, E_COL.prezzo).CellValue = CostoIntervento.IVA

            Dim percorso As String = Path.Combine(ClGlobal.folderTemp, "prev_" & Sostituzione.GUID & ".xml")

            If File.Exists(percorso) Then
                PanelBrowserComputi.Visible = True
                ctrBrowserComputo.New_Load(Sostituzione.GUID, MiTEAttivo)
                Dim ivaComputo As Double
                ' senzaIva is the computed total without IVA. ivaComputo is also passed to
                ' calcolaTotale, and the IVA row later receives ivaComputo minus senzaIva.
                Dim senzaIva = calcolaTotale(Sostituzione.GUID, ClGlobal.folderTemp, ivaComputo)

                ' With MiTE active the total is split: the MiTE amount read from mite_<GUID>.txt
                ' goes to costoAggiuntivo and the rest to costoNonMite. For example, senzaIva
                ' 10000 and a MiTE total of 7000 give 7000 and 3000, and with ivaComputo 11000 the
                ' IVA row gets 1000. Without MiTE the whole 10000 goes to costoAggiuntivo and
                ' costoNonMite is 0.
                If MiTEAttivo Then
                    Dim totalemite As Double
                    ' totalemite starts at 0 and stays 0 when leggiTotaleMiteCiC exits early or
                    ' finds no matching line.
                    leggiTotaleMiteCiC(totalemite)
                    gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellValue = totalemite
                    gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue = senzaIva - totalemite
                Else
                    gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellValue = senzaIva
                    gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue = 0
                End If
                gridCosti(E_ROW.iva, E_COL.prezzo).CellValue = ivaComputo - senzaIva
            Else
                PanelBrowserComputi.Visible = False
            End If
        Else
            PanelBrowserComputi.Visible = False
            gridCosti(E_ROW.costo1, E_COL.prezzo).CellValue = CostoIntervento.CostoUnitario
            gridCosti(E_ROW.costo1, E_COL.qta).CellValue = CostoIntervento.Quantita
            gridCosti(E_ROW.costo1, E_COL.prezzo).CellType = "TextBox"
            ' For these types the quantity cell cannot be edited; for every other type the user
            ' may type the quantity.
            If pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO OrElse pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse
                pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR OrElse pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE OrElse
                pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE OrElse pTipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE Then
                gridCosti(E_ROW.costo1, E_COL.qta).CellType = "Static"
            Else
                gridCosti(E_ROW.costo1, E_COL.qta).CellType = "TextBox"
            End If
            ' A hidden second row is forced to 0 price and quantity, so it adds nothing in Calcola
            ' and Registra saves zeros for it.
            If gridCosti.HideRows(2) Then
                gridCosti(E_ROW.costo2, E_COL.prezzo).CellValue = 0
                gridCosti(E_ROW.costo2, E_COL.qta).CellValue = 0

            Else
                gridCosti(E_ROW.costo2, E_COL.prezzo).CellValue = CostoIntervento.CostoElemento
                gridCosti(E_ROW.costo2, E_COL.qta).CellValue = CostoIntervento.NrElementi
                gridCosti(E_ROW.costo2, E_COL.prezzo).CellType = "TextBox"

            End If

            gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellValue = CostoIntervento.CostoAggiuntivo
            gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellType = "TextBox"
            ' MostraMite hides costoNonMite when MiTE is off; zeroing it keeps that row out of the
            ' total.
            If gridCosti.HideRows(E_ROW.costoNonMite) Then
                gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue = 0
            Else
                gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue = CostoIntervento.CostoNonMiTE
                gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellType = "TextBox"
            End If

            gridCosti(E_ROW.iva, E_COL.prezzo).CellValue = CostoIntervento.IVA
            gridCosti(E_ROW.iva, E_COL.prezzo).CellType = "TextBox"

            Calcola()
        End If

    End Sub
    ''' <summary>
    ''' Looks up the MiTE total for the selected category in mite_&lt;GUID&gt;.txt, whose lines read
    ''' "code|amount". The code is compared, ignoring case, with
    ''' ctrDomandeComputo.codificaMitePerCiC for the category and the municipality's climatic zone
    ''' index, and the first match is parsed. When the file exists but no line matches the result is
    ''' 0; on an early exit or with no file the ByRef argument keeps the value it was passed.
    ''' </summary>
    Private Sub leggiTotaleMiteCiC(ByRef totaleMite As Double)
        If Not MiTEAttivo OrElse CategoriaMiTESelezionata = -1 OrElse CategoriaMiTESelezionata = 0 Then Exit Sub
        Dim fileMiTE As String = Path.Combine(ClGlobal.folderTemp, "mite_" & Sostituzione.GUID & ".txt")
        If File.Exists(fileMiTE) Then
            Dim reader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(fileMiTE)
            totaleMite = 0
            While reader.Peek <> -1
                Dim linea As String = reader.ReadLine()
                Dim divisione As String() = linea.Split("|")
                If divisione(0).ToUpper() = ctrDomandeComputo.codificaMitePerCiC(CategoriaMiTESelezionata, prog.istanzaComune.ZonaClimatica_INDICE).ToUpper() Then
                    ' Val reads the leading number with "." as decimal point, so "<code>|1234.5"
                    ' gives 1234.5, and text with no number gives 0.
                    totaleMite = Val(divisione(1))
                    Exit While
                End If
            End While
            reader.Close()
        End If

    End Sub
    ''' <summary>
    ''' Shows the MiTE panel and the totaleMite and costoNonMite rows only when MiTE is active. It
    ''' then fills the combo with the categories CategoriePerIntervento allows for this type,
    ''' structure, subtype and service, and preselects one. Setting SelectedIndex raises
    ''' cmbMite_SelectedIndexChanged, which refreshes the spending text and suggestion button.
    ''' </summary>
    Private Sub MostraMite()
        On Error Resume Next
        PanelMite.Visible = MiTEAttivo

        ' Hides or shows rows totaleMite through costoNonMite (rows 4 and 5) together.
        gridCosti.SetRowHidden(E_ROW.totaleMite, E_ROW.costoNonMite, Not MiTEAttivo)

        If MiTEAttivo Then
            cmbMite.BeginUpdate()
            cmbMite.Items.Clear()
            Dim mitePredeterm As Integer = -1
            For Each categoria In prog.CategorieDecretoMiTE.CategoriePerIntervento(pTipo, pTipoStruttura, Sostituzione.SottoTipo, Servizio, True)
                cmbMite.Items.Add(New clElementoCombo(categoria.Nome, categoria.Categoria, String.Empty))
                ' Remembers the combo index of the category stored in CostoIntervento; if it
                ' appears more than once, the last one wins.
                If categoria.Categoria = CostoIntervento.CategoriaMiTE Then mitePredeterm = cmbMite.Items.Count - 1
            Next
            cmbMite.EndUpdate()
            btnMiTE.Visible = False
            txtCostiMite.Text = "0.00 €"
            ' A single category is always selected. With several, the stored one is selected; if
            ' none matched, mitePredeterm stays -1, nothing is selected and Controlla later
            ' reports it.
            If cmbMite.Items.Count > 0 Then
                If cmbMite.Items.Count = 1 Then
                    cmbMite.SelectedIndex = 0
                Else
                    cmbMite.SelectedIndex = mitePredeterm
                End If
            End If

            ' With no categories, or only one whose Id is 0, the panel and MiTE rows are hidden
            ' again; Controlla still returns True when the combo is empty.
            If cmbMite.Items.Count = 0 OrElse (cmbMite.Items.Count = 1 AndAlso CategoriaMiTESelezionata = 0) Then
                PanelMite.Visible = False
                gridCosti.SetRowHidden(E_ROW.totaleMite, E_ROW.costoNonMite, True)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns False, after a message and focusing the combo, only when MiTE is active, the combo
    ''' has categories and none is selected; in every other case it returns True.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next
        If Not MiTEAttivo Then Return True
        If cmbMite.Items.Count = 0 Then Return True
        If cmbMite.SelectedIndex = -1 Then
            MsgBox("Seleziona la categoria corrispondente prevista dall’Allegato A del Decreto MiTE. L’informazione è necessaria per la verifica dei costi massimi.",
                   MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbMite.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies the grid back into CostoIntervento. In detailed mode the unit fields are reset
    ''' (CostoUnitario 0, Quantita 1, no elements) and only the three fixed-amount rows are kept; in
    ''' simple mode all seven price and quantity cells are saved. The selected MiTE category is
    ''' stored in both modes, -1 when none is selected.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If pDettagliato Then
            CostoIntervento.CostoUnitario = 0
            CostoIntervento.Quantita = 1
            CostoIntervento.CostoElemento = 0
            CostoIntervento.NrElementi = 0
            CostoIntervento.CostoAggiuntivo = gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellValue
            CostoIntervento.CostoNonMiTE = gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue
            CostoIntervento.IVA = gridCosti(E_ROW.iva, E_COL.prezzo).CellValue
        Else
            CostoIntervento.CostoUnitario = gridCosti(E_ROW.costo1, E_COL.prezzo).CellValue
            CostoIntervento.Quantita = gridCosti(E_ROW.costo1, E_COL.qta).CellValue
            CostoIntervento.CostoElemento = gridCosti(E_ROW.costo2, E_COL.prezzo).CellValue
            CostoIntervento.NrElementi = gridCosti(E_ROW.costo2, E_COL.qta).CellValue
            CostoIntervento.CostoAggiuntivo = gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellValue
            CostoIntervento.CostoNonMiTE = gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue
            CostoIntervento.IVA = gridCosti(E_ROW.iva, E_COL.prezzo).CellValue
        End If

        CostoIntervento.CategoriaMiTE = CategoriaMiTESelezionata

    End Sub
    ''' <summary>
    ''' Recomputes the Importo column: rows 1 and 2 are price times quantity, row 3 is its price,
    ''' totaleMite is their sum, and totale adds costoNonMite and IVA. For example, 50×120=6000,
    ''' 300×4=1200 and 500 give 7700, and adding 1000 non-MiTE and 2000 IVA gives 10700. Hidden rows
    ''' are still included, which is why Mostra zeroes them first.
    ''' </summary>
    Public Sub Calcola()
        On Error Resume Next
        Dim totale As Double
        Dim importo1 As Double = (gridCosti(E_ROW.costo1, E_COL.prezzo).CellValue * gridCosti(E_ROW.costo1, E_COL.qta).CellValue)
        Dim importo2 As Double = (gridCosti(E_ROW.costo2, E_COL.prezzo).CellValue * gridCosti(E_ROW.costo2, E_COL.qta).CellValue)
        Dim importoAgg As Double = gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellValue
        totale = importo1 + importo2 + importoAgg
        gridCosti(E_ROW.costo1, E_COL.importo).CellValue = importo1
        gridCosti(E_ROW.costo2, E_COL.importo).CellValue = importo2
        gridCosti(E_ROW.costoAggiuntivo, E_COL.importo).CellValue = importoAgg
        gridCosti(E_ROW.totaleMite, E_COL.importo).CellValue = totale

        ' importo1 and importo2 are reused here for the costoNonMite and IVA amounts.
        importo1 = gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue
        importo2 = gridCosti(E_ROW.iva, E_COL.prezzo).CellValue
        totale += (importo1 + importo2)
        gridCosti(E_ROW.costoNonMite, E_COL.importo).CellValue = importo1
        gridCosti(E_ROW.iva, E_COL.importo).CellValue = importo2
        gridCosti(E_ROW.totale, E_COL.importo).CellValue = totale

    End Sub


    ''' <summary>
    ''' Writes qto\qto_&lt;GUID&gt;.xml under ClGlobal.folderTemp with an area from Quantita and a
    ''' count from NrElementi, plus a volume for opaque structures or base, height and perimeter for
    ''' windows. It reads CostoIntervento rather than the grid, so the values are those last stored
    ''' by Registra or loaded by the host.
    ''' </summary>
    Private Sub SalvaQTO()
        On Error Resume Next
        Dim percorso As String = Path.Combine(ClGlobal.folderTemp, "qto")
        If Not Directory.Exists(percorso) Then Directory.CreateDirectory(percorso)
        percorso = Path.Combine(percorso, String.Format("qto_{0}.xml", Sostituzione.GUID))
        Dim qtoS As New clQTOs
        Dim qto As clQTO
        qto = New clQTO(CostoIntervento.Quantita, clQTO.E_QTO.Area)
        qtoS.Add(qto)
        qto = New clQTO(CostoIntervento.NrElementi, clQTO.E_QTO.Numero)
        qtoS.Add(qto)
        If (Sostituzione.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse Sostituzione.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR) AndAlso
            (Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO OrElse Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE OrElse
             Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO OrElse Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO OrElse
             Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO OrElse
             Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) Then
            'cappotto su muro, copertura, solaio
            Dim struttOpaca As New Archivi.Elementi.Opaca : struttOpaca.RetrieveFromId(ClGlobal.File_DB, Sostituzione.IdDopo, False, Nothing)
            ' The volume is Spessore divided by 1000 times Quantita, so Spessore 120 with 50 of
            ' area gives 0.12 × 50 = 6.
            Dim volume As Double = struttOpaca.Spessore / 1000 * CostoIntervento.Quantita
            qto = New clQTO(volume, clQTO.E_QTO.Volume)
            qtoS.Add(qto)
        Else
            ' Only E_STRUTTURA windows add geometry, and Calcola_Geometria must run before
            ' primoGeometria is read.
            If Sostituzione.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso
                Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                Dim finestra As New Archivi.Elementi.Finestra : finestra.RetrieveFromId(ClGlobal.File_DB, Sostituzione.IdDopo, Nothing)
                finestra.Calcola_Geometria(True)
                qto = New clQTO(finestra.primoGeometria.Larghezza, clQTO.E_QTO.Base)
                qtoS.Add(qto)
                qto = New clQTO(finestra.primoGeometria.Altezza, clQTO.E_QTO.Altezza)
                qtoS.Add(qto)
                qto = New clQTO(finestra.primoGeometria.PerimetroEsterno, clQTO.E_QTO.Perimetro)
                qtoS.Add(qto)

            End If
        End If
        ' The previous file is deleted so Salva writes only this list.
        If File.Exists(percorso) Then File.Delete(percorso)
        qtoS.Salva(percorso)
    End Sub

    ''' <summary>
    ''' Resizes the grid to the sum of row heights, heading included; it does nothing until
    ''' Sostituzione is set.
    ''' </summary>
    Public Sub ricalcolaAltezza()
        On Error Resume Next
        If IsNothing(Sostituzione) Then Exit Sub
        Dim altGriglia As Integer
        ' calcola altezza griglia
        For row = 0 To gridCosti.RowCount
            altGriglia += gridCosti.RowHeights(row)
        Next
        gridCosti.Height = altGriglia

    End Sub

    ''' <summary>
    ''' Prepares the input files, runs TERMOLOG.Computi.exe for this Sostituzione and waits for it
    ''' to exit. Exit code 0 loads the computed totals into the grid and reloads the browser; exit
    ''' code -4 runs the program again with the wait flag set; any other code leaves the grid
    ''' untouched. The result is always False.
    ''' </summary>
    Private Function MostraComputo() As Boolean
        On Error Resume Next
        If IsNothing(Sostituzione) Then Return False
        Dim percorso As String
        Dim uiQTO As String = String.Empty
        Dim ii As Integer
        Dim scenari As New Archivi.Certificazione.Scenari(prog.UIBonusFiscali, ClGlobal.folderTemp)
        Dim iScen As Integer
        scenari.Carica(True, "")
        ' Stops at the first scenario containing a Sostituzione with the same GUID; uiQTO stays
        ' empty when no scenario does.
        For iScen = 0 To scenari.Count - 1
            For ii = 0 To scenari(iScen).Sostituzioni.Count - 1
                If scenari(iScen).Sostituzioni(ii).GUID = Sostituzione.GUID Then
                    uiQTO = scenari(iScen).Descrizione
                    Exit For
                End If
            Next
            If uiQTO <> "" Then Exit For
        Next
        ' The file gets one line per parameter in dizionarioQTO, as "element|qto|parameter|value".
        ' Str writes the value with "." as decimal point and a leading space for non-negative
        ' numbers, so 12.5 becomes " 12.5". If the dictionary is Nothing the file is created
        ' empty.
        percorso = Path.Combine(ClGlobal.folderTemp, "QTO_" & Sostituzione.GUID & ".txt")
        If File.Exists(percorso) Then File.Delete(percorso)
        Dim writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(percorso, True)
        If Not IsNothing(prog.IstanzaProprieta.dizionarioQTO) Then
            For Each elemQTO As KeyValuePair(Of String, Dictionary(Of String, Dictionary(Of String, Single))) In prog.IstanzaProprieta.dizionarioQTO
                For Each qto As KeyValuePair(Of String, Dictionary(Of String, Single)) In elemQTO.Value
                    For Each parQTO As KeyValuePair(Of String, Single) In qto.Value
                        writer.WriteLine(elemQTO.Key & "|" & qto.Key & "|" & parQTO.Key & "|" & Str(parQTO.Value))
                    Next
                Next
            Next
        End If
        writer.Close()

        ' This file is also deleted before it is opened for append, so it holds only this call's
        ' lines. Each call adds the structure GUID of the before and after elements, 1-based over
        ' gb_Strutture.
        percorso = Path.Combine(ClGlobal.folderTemp, "QTOGUID_" & Sostituzione.GUID & ".txt")
        If File.Exists(percorso) Then File.Delete(percorso)
        writer = My.Computer.FileSystem.OpenTextFileWriter(percorso, True)
        For ii = 1 To prog.IstanzaProprieta.gb_numStrutture
            If prog.IstanzaProprieta.gb_Strutture(ii).id = Sostituzione.IdPrima Then writer.WriteLine(prog.IstanzaProprieta.gb_Strutture(ii).GUIDStruttura)
            If prog.IstanzaProprieta.gb_Strutture(ii).id = Sostituzione.IdDopo Then writer.WriteLine(prog.IstanzaProprieta.gb_Strutture(ii).GUIDStruttura)
        Next
        writer.Close()

        ' The wait cursor stays on while the external program runs and is cleared after it first
        ' exits.
        UseWaitCursor = True
        ' The three groupers are joined with "|", for example "Piano1&Piano2\|IM05\Isolamento
        ' delle strutture opache - TRAINANTE|B01\SuperEcobonus". The bonus grouper always uses
        ' index 0 here.
        Dim UI As String = dammiRaggruppatoreUInew(Sostituzione, TipoREN) & "|" & dammiRaggruppatoreCategoriaNew(Sostituzione, TipoREN) & "|" & dammiRaggruppatoreBonus(0)
        Dim baseUrlCic As String = dammiBaseURL()
        Dim steacheriChiamata As New Process
        Dim attendi As Boolean = False
        Do
            steacheriChiamata.StartInfo.FileName = Path.Combine(Programma.Folder_Eseguibile(), "TERMOLOG.Computi.exe")
            ' Every argument is quoted, in order: PathRelXCorrente, the scenario description and
            ' TestoSostituzione joined by "|", folderTemp, the GUID, Folder_Cache, the grouping
            ' string, the base URL, an empty argument, the MiTE flag and the wait flag. Each flag
            ' is "1" or "0".
            steacheriChiamata.StartInfo.Arguments = """" & Programma.PathRelXCorrente & """ """ & uiQTO & "|" & Sostituzione.TestoSostituzione & """ """ & ClGlobal.folderTemp & """ """ & Sostituzione.GUID &
                                                    """ """ & Programma.Folder_Cache() & """ """ & UI & """ """ & baseUrlCic & """ """" """ & IIf(MiTEAttivo, "1", "0") & Chr(34) & " " & Chr(34) & IIf(attendi, "1", "0") & Chr(34)
            steacheriChiamata.Start()
            ' WaitForExit blocks the UI thread until the program closes.
            steacheriChiamata.WaitForExit()
            UseWaitCursor = False
            ' Splits the computed totals as Mostra does: the MiTE amount goes to costoAggiuntivo,
            ' the remainder to costoNonMite, and IVA gets ivaComputo minus senzaIva.
            If steacheriChiamata.ExitCode = 0 Then
                Dim ivaComputo As Double
                Dim senzaIva = calcolaTotale(Sostituzione.GUID, ClGlobal.folderTemp, ivaComputo)
                If MiTEAttivo Then
                    Dim totaleMite As Double
                    leggiTotaleMiteCiC(totaleMite)
                    gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellValue = totaleMite
                    gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue = senzaIva - totaleMite
                Else
                    gridCosti(E_ROW.costoAggiuntivo, E_COL.prezzo).CellValue = senzaIva
                    gridCosti(E_ROW.costoNonMite, E_COL.prezzo).CellValue = 0
                End If

                gridCosti(E_ROW.iva, E_COL.prezzo).CellValue = ivaComputo - senzaIva
                ctrBrowserComputo.New_Load(Sostituzione.GUID, MiTEAttivo)
                ' Mostra reloads the grid for the current mode and, in detailed mode, reads
                ' prev_<GUID>.xml again.
                Mostra()
                attendi = False
            ElseIf steacheriChiamata.ExitCode = -4 Then
                attendi = True
            End If
        Loop While steacheriChiamata.ExitCode = -4
        Return False
    End Function

    ''' <summary>
    ''' Collects the zones affected by the Sostituzione, maps them to unit GUIDs and returns those
    ''' units' names joined with "&amp;" and ended with "\", so units A and C give "A&amp;C\".
    ''' Whole-building types return "INTEROEDIFICIO\INTERO EDIFICIO" at once. Unlike
    ''' dammiRaggruppatoreUInew it has no E_STRUTTURA_ZNR branch, ignores non-heated zones and
    ''' leaves names unchanged.
    ''' </summary>
    Public Shared Function dammiRaggruppatoreUI(sost As Certificazione.Sostituzione, TipoREN As Certificazione.Scenario.E_TIPO_REN)
        Dim listaZone As New List(Of Integer)
        Dim listaUI As New List(Of String)
        Dim raggruppatore As String = String.Empty
        Select Case sost.Tipo
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                ' All dispersions are loaded; those matching the replaced element's kind and Id
                ' give their zone, and listaZone keeps each zone once.
                Dim dispers As New Edificio.clCollezioneDispersioni_11300(prog, ClGlobal.folderTemp)
                dispers.RetrieveFromDB_TutteLeDispersioni(Nothing)
                Select Case sost.TipoStruttura
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                        Dim finestra As New Archivi.Elementi.Finestra(ClGlobal.File_DB, prog, ClGlobal.folderTemp) : finestra.RetrieveFromId(ClGlobal.File_DB, sost.IdPrima, Nothing)
                        For Each disp As Edificio.clDispersione_11300 In dispers
                            Select Case disp.tipoStrutt
                                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
                                    If disp.IDStruttura = finestra.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                        listaZone.Add(disp.IDZona)
                                    End If
                            End Select
                        Next
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                        Dim pt As New Archivi.Elementi.PonteTermico : pt.RetrieveFromId(ClGlobal.File_DB, sost.IdPrima, False, Nothing)
                        For Each disp As Edificio.clDispersione_11300 In dispers
                            Select Case disp.tipoStrutt
                                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                                    If disp.IDStruttura = pt.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                        listaZone.Add(disp.IDZona)
                                    End If
                            End Select
                        Next
                    Case Else
                        Dim struttOpaca As Archivi.Elementi.Opaca
                        ' A positive IdPrima is read as an opaque structure; otherwise the
                        ' precalculated structure with Abs(IdPrima) is used, so -7 reads id 7.
                        If sost.IdPrima > 0 Then
                            struttOpaca = New Archivi.Elementi.Opaca(prog, ClGlobal.folderTemp) : struttOpaca.RetrieveFromId(ClGlobal.File_DB, sost.IdPrima, False, Nothing)
                            For Each disp As Edificio.clDispersione_11300 In dispers
                                Select Case disp.tipoStrutt
                                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                                        If disp.IDStruttura = struttOpaca.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                            listaZone.Add(disp.IDZona)
                                        End If
                                End Select
                            Next
                        Else
                            Dim struttCalcolata As New Archivi.Elementi.Precalcolata(prog, ClGlobal.folderTemp) : struttCalcolata.RetrieveFromId(ClGlobal.File_DB, System.Math.Abs(sost.IdPrima), Nothing)
                            For Each disp As Edificio.clDispersione_11300 In dispers
                                Select Case disp.tipoStrutt
                                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                                        If disp.IDStruttura = struttCalcolata.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                            listaZone.Add(disp.IDZona)
                                        End If
                                End Select
                            Next
                        End If

                End Select
                dispers.Clear()

            ' For films, shadings and closures the zones come from the windows listed by GUID in
            ' Estensione; an empty list returns the whole-building grouper.
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                If sost.Estensione.Count > 0 Then
                    Dim dispersTMP As New Edificio.clCollezioneDispersioni_11300(prog, ClGlobal.folderTemp)
                    dispersTMP.RetrieveFromDB_TutteLeDispersioni(Nothing)
                    For Each guidFin As String In sost.Estensione
                        Dim finestra As New Archivi.Elementi.Finestra(ClGlobal.File_DB, prog, ClGlobal.folderTemp) : finestra.RetrieveFromGUID(ClGlobal.File_DB, guidFin, Nothing)
                        For Each disp As Edificio.clDispersione_11300 In dispersTMP
                            Select Case disp.tipoStrutt
                                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
                                    If disp.IDStruttura = finestra.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                        listaZone.Add(disp.IDZona)
                                    End If
                            End Select
                        Next
                    Next
                Else
                    Return "INTEROEDIFICIO\" & "INTERO EDIFICIO"
                End If


            ' The boiler room is found by GUIDCentraleDaSostuire. Under REN6 the zones using its H
            ' and W systems are collected, otherwise those using its C system, each checked with
            ' "STATODIFATTO", and only the first matching system of each kind is scanned.
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                Dim colZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
                colZoneRiscaldate.RetrieveFromDB(Nothing, 3, ClGlobal.edificio, "", False, False, False)
                Dim centrale = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleDaSostuire)

                If TipoREN = Certificazione.Scenario.E_TIPO_REN.REN6 Then
                    For Each SI As cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                        If SI.GUID = centrale.GUID_SI_H Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_H(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next
                    For Each SI As cl_SistemaImpiantistico_W In ClGlobal.edificio.SistemiImpiantistici_W
                        If SI.GUID = centrale.GUID_SI_W Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_W(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next

                Else
                    For Each SI As cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                        If SI.GUID = centrale.GUID_SI_C Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_C(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                Return "INTEROEDIFICIO\" & "INTERO EDIFICIO"
            ' Zones using the H system GUIDSI_H_DaSostituire and zones using the C system
            ' GUIDSI_C_DaSostituire are both collected.
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE
                Dim colZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
                colZoneRiscaldate.RetrieveFromDB(Nothing, 3, ClGlobal.edificio, "", False, False, False)
                For Each SI As cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                    If SI.GUID = sost.GUIDSI_H_DaSostituire Then
                        For Each zona In colZoneRiscaldate
                            If zona.Get_Utilizza_Un_SI_H(SI.GUID, "STATODIFATTO") Then
                                If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                            End If
                        Next
                        Exit For
                    End If
                Next
                For Each SI As cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                    If SI.GUID = sost.GUIDSI_C_DaSostituire Then
                        For Each zona In colZoneRiscaldate
                            If zona.Get_Utilizza_Un_SI_C(SI.GUID, "STATODIFATTO") Then
                                If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                            End If
                        Next
                        Exit For
                    End If
                Next

            ' The UTA decides which systems count: its H system when Serve_H, its C system when
            ' Serve_C, or both.
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                Dim colZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
                colZoneRiscaldate.RetrieveFromDB(Nothing, 3, ClGlobal.edificio, "", False, False, False)
                Dim centrale = ClGlobal.edificio.UTA.Find(sost.GUIDCentraleDaSostuire)
                If centrale.Serve_H Then
                    For Each SI As cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                        If SI.GUID = centrale.GUID_SI_H Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_H(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If

                If centrale.Serve_C Then
                    For Each SI As cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                        If SI.GUID = centrale.GUID_SI_C Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_C(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                Return "INTEROEDIFICIO\" & "INTERO EDIFICIO"
            ' E_VENTILAZIONE_MECCANICA adds no zones and no units, so the function returns just
            ' "\".
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                Return "INTEROEDIFICIO\" & "INTERO EDIFICIO"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                Return "INTEROEDIFICIO\" & "INTERO EDIFICIO"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                Return "INTEROEDIFICIO\" & "INTERO EDIFICIO"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                Return "INTEROEDIFICIO\" & "INTERO EDIFICIO"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                ' Solar thermal collects the zones of the H and W systems of the matching
                ' installation, scanning every system rather than stopping at the first.
                ' Photovoltaic takes unit GUIDs straight from UIServite and skips the zone step.
                If sost.SottoTipo = Certificazione.Sostituzione.E_SOTTOTIPO.SolareTermo Then
                    Dim colZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
                    colZoneRiscaldate.RetrieveFromDB(Nothing, 3, ClGlobal.edificio, "", False, False, False)
                    For Each solareT In ClGlobal.edificio.SolariTermici
                        If solareT.GUID = sost.GUIDSolareTermico Then
                            For Each SI In ClGlobal.edificio.SistemiImpiantistici_H
                                If SI.GUID = solareT.GUID_SI_H Then
                                    For Each zona In colZoneRiscaldate
                                        If zona.Get_Utilizza_Un_SI_H(SI.GUID, "STATODIFATTO") Then
                                            If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                        End If
                                    Next
                                End If
                            Next
                            For Each SI In ClGlobal.edificio.SistemiImpiantistici_W
                                If SI.GUID = solareT.GUID_SI_W Then
                                    For Each zona In colZoneRiscaldate
                                        If zona.Get_Utilizza_Un_SI_W(SI.GUID, "STATODIFATTO") Then
                                            If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                        End If
                                    Next
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Else
                    For Each solareF In ClGlobal.edificio.SolariFotovoltaici
                        If solareF.GUID = sost.GUIDSolareFoto Then
                            listaUI.AddRange(solareF.UIServite(ClGlobal.edificio.UnitàImmobiliari))
                            Exit For
                        End If
                    Next
                End If


        End Select


        ' gb_Zone is 1-based; each zone in listaZone adds its unit GUID once.
        For ii = 1 To prog.IstanzaProprieta.gb_numZone
            If listaZone.Contains(prog.IstanzaProprieta.gb_Zone(ii).id) Then
                If Not listaUI.Contains(prog.IstanzaProprieta.gb_Zone(ii).GUIDUI_ZR) Then listaUI.Add(prog.IstanzaProprieta.gb_Zone(ii).GUIDUI_ZR)
            End If
        Next


        ' Names follow the order of UnitàImmobiliari, not the order in which the zones were found.
        For iUI = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If listaUI.Contains(ClGlobal.edificio.UnitàImmobiliari(iUI).GUID) Then raggruppatore &= ClGlobal.edificio.UnitàImmobiliari(iUI).Nome & "&"
        Next


        ' The trailing "&" is dropped; an empty selection returns "\" alone.
        If raggruppatore.EndsWith("&") Then raggruppatore = raggruppatore.Substring(0, raggruppatore.Length - 1)
        Return raggruppatore & "\"
    End Function

    ''' <summary>
    ''' Builds the unit grouper like dammiRaggruppatoreUI, with four differences. Whole-building
    ''' types return "UI01\Edificio completo". An E_STRUTTURA_ZNR branch reads non-heated
    ''' dispersions. Names of non-heated zones are appended after unit names. Every name passes
    ''' through bonificaCaratteriCiC.
    ''' </summary>
    Public Shared Function dammiRaggruppatoreUInew(sost As Certificazione.Sostituzione, TipoREN As Certificazione.Scenario.E_TIPO_REN)
        Dim listaZone As New List(Of Integer)
        Dim listaZoneNon As New List(Of String)
        Dim listaUI As New List(Of String)
        Dim raggruppatore As String = String.Empty
        Select Case sost.Tipo
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                Dim dispers As New Edificio.clCollezioneDispersioni_11300(prog, ClGlobal.folderTemp)
                dispers.RetrieveFromDB_TutteLeDispersioni(Nothing)
                Select Case sost.TipoStruttura
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                        Dim finestra As New Archivi.Elementi.Finestra(ClGlobal.File_DB, prog, ClGlobal.folderTemp) : finestra.RetrieveFromId(ClGlobal.File_DB, sost.IdPrima, Nothing)
                        For Each disp As Edificio.clDispersione_11300 In dispers
                            Select Case disp.tipoStrutt
                                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
                                    If disp.IDStruttura = finestra.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                        listaZone.Add(disp.IDZona)
                                    End If
                            End Select
                        Next
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                        Dim pt As New Archivi.Elementi.PonteTermico : pt.RetrieveFromId(ClGlobal.File_DB, sost.IdPrima, False, Nothing)
                        For Each disp As Edificio.clDispersione_11300 In dispers
                            Select Case disp.tipoStrutt
                                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                                    If disp.IDStruttura = pt.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                        listaZone.Add(disp.IDZona)
                                    End If
                            End Select
                        Next
                    Case Else
                        Dim struttOpaca As Archivi.Elementi.Opaca
                        If sost.IdPrima > 0 Then
                            struttOpaca = New Archivi.Elementi.Opaca(prog, ClGlobal.folderTemp) : struttOpaca.RetrieveFromId(ClGlobal.File_DB, sost.IdPrima, False, Nothing)
                            For Each disp As Edificio.clDispersione_11300 In dispers
                                Select Case disp.tipoStrutt
                                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                                        If disp.IDStruttura = struttOpaca.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                            listaZone.Add(disp.IDZona)
                                        End If
                                End Select
                            Next
                        Else
                            Dim struttCalcolata As New Archivi.Elementi.Precalcolata(prog, ClGlobal.folderTemp) : struttCalcolata.RetrieveFromId(ClGlobal.File_DB, System.Math.Abs(sost.IdPrima), Nothing)
                            For Each disp As Edificio.clDispersione_11300 In dispers
                                Select Case disp.tipoStrutt
                                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                                        If disp.IDStruttura = struttCalcolata.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                            listaZone.Add(disp.IDZona)
                                        End If
                                End Select
                            Next
                        End If

                End Select
                dispers.Clear()

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                Dim dispersN As New Edificio.clCollezioneDispersioni_11300(prog, ClGlobal.folderTemp)
                ' Non-heated dispersions are loaded here; their zone ids are later matched against
                ' negated gb_ZoneNon ids.
                dispersN.RetrieveFromDB_TutteLeDispersioniNon(Nothing)
                Select Case sost.TipoStruttura
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                        Dim finestraNO As New Archivi.Elementi.Finestra(ClGlobal.File_DB, prog, ClGlobal.folderTemp) : finestraNO.RetrieveFromId(ClGlobal.File_DB, sost.IdPrima, Nothing)
                        For Each disp As Edificio.clDispersione_11300 In dispersN
                            Select Case disp.tipoStrutt
                                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
                                    If disp.IDStruttura = finestraNO.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                        listaZone.Add(disp.IDZona)
                                    End If
                            End Select
                        Next
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                        Dim ptN As New Archivi.Elementi.PonteTermico : ptN.RetrieveFromId(ClGlobal.File_DB, sost.IdPrima, False, Nothing)
                        For Each disp As Edificio.clDispersione_11300 In dispersN
                            Select Case disp.tipoStrutt
                                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                                    If disp.IDStruttura = ptN.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                        listaZone.Add(disp.IDZona)
                                    End If
                            End Select
                        Next
                    Case Else
                        Dim struttOpaca As Archivi.Elementi.Opaca
                        If sost.IdPrima > 0 Then
                            struttOpaca = New Archivi.Elementi.Opaca(prog, ClGlobal.folderTemp) : struttOpaca.RetrieveFromId(ClGlobal.File_DB, sost.IdPrima, False, Nothing)
                            For Each disp As Edificio.clDispersione_11300 In dispersN
                                Select Case disp.tipoStrutt
                                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                                        If disp.IDStruttura = struttOpaca.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                            listaZone.Add(disp.IDZona)
                                        End If
                                End Select
                            Next
                        Else
                            Dim struttCalcolata As New Archivi.Elementi.Precalcolata(prog, ClGlobal.folderTemp) : struttCalcolata.RetrieveFromId(ClGlobal.File_DB, System.Math.Abs(sost.IdPrima), Nothing)
                            For Each disp As Edificio.clDispersione_11300 In dispersN
                                Select Case disp.tipoStrutt
                                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                                        If disp.IDStruttura = struttCalcolata.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                            listaZone.Add(disp.IDZona)
                                        End If
                                End Select
                            Next
                        End If
                End Select
                dispersN.Clear()

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                ' As in the heated case, window GUIDs in Estensione give the zones, and an empty
                ' list returns the whole-building grouper.
                If sost.Estensione.Count > 0 Then
                    Dim dispersTMP As New Edificio.clCollezioneDispersioni_11300(prog, ClGlobal.folderTemp)
                    dispersTMP.RetrieveFromDB_TutteLeDispersioni(Nothing)
                    For Each guidFin As String In sost.Estensione
                        Dim finestra As New Archivi.Elementi.Finestra(ClGlobal.File_DB, prog, ClGlobal.folderTemp) : finestra.RetrieveFromGUID(ClGlobal.File_DB, guidFin, Nothing)
                        For Each disp As Edificio.clDispersione_11300 In dispersTMP
                            Select Case disp.tipoStrutt
                                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
                                    If disp.IDStruttura = finestra.Id AndAlso Not listaZone.Contains(disp.IDZona) Then
                                        listaZone.Add(disp.IDZona)
                                    End If
                            End Select
                        Next
                    Next
                Else
                    Return "UI01\" & "Edificio completo"
                End If


            ' Same system selection as in dammiRaggruppatoreUI: H and W systems under REN6, the C
            ' system otherwise.
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                Dim colZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
                colZoneRiscaldate.RetrieveFromDB(Nothing, 3, ClGlobal.edificio, "", False, False, False)
                Dim centrale = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleDaSostuire)

                If TipoREN = Certificazione.Scenario.E_TIPO_REN.REN6 Then
                    For Each SI As cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                        If SI.GUID = centrale.GUID_SI_H Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_H(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next
                    For Each SI As cl_SistemaImpiantistico_W In ClGlobal.edificio.SistemiImpiantistici_W
                        If SI.GUID = centrale.GUID_SI_W Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_W(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next

                Else
                    For Each SI As cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                        If SI.GUID = centrale.GUID_SI_C Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_C(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                Return "UI01\" & "Edificio completo"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE
                Dim colZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
                colZoneRiscaldate.RetrieveFromDB(Nothing, 3, ClGlobal.edificio, "", False, False, False)
                For Each SI As cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                    If SI.GUID = sost.GUIDSI_H_DaSostituire Then
                        For Each zona In colZoneRiscaldate
                            If zona.Get_Utilizza_Un_SI_H(SI.GUID, "STATODIFATTO") Then
                                If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                            End If
                        Next
                        Exit For
                    End If
                Next
                For Each SI As cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                    If SI.GUID = sost.GUIDSI_C_DaSostituire Then
                        For Each zona In colZoneRiscaldate
                            If zona.Get_Utilizza_Un_SI_C(SI.GUID, "STATODIFATTO") Then
                                If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                            End If
                        Next
                        Exit For
                    End If
                Next

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                Dim colZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
                colZoneRiscaldate.RetrieveFromDB(Nothing, 3, ClGlobal.edificio, "", False, False, False)
                Dim centrale = ClGlobal.edificio.UTA.Find(sost.GUIDCentraleDaSostuire)
                If centrale.Serve_H Then
                    For Each SI As cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                        If SI.GUID = centrale.GUID_SI_H Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_H(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If

                If centrale.Serve_C Then
                    For Each SI As cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                        If SI.GUID = centrale.GUID_SI_C Then
                            For Each zona In colZoneRiscaldate
                                If zona.Get_Utilizza_Un_SI_C(SI.GUID, "STATODIFATTO") Then
                                    If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                Return "UI01\" & "Edificio completo"
            ' As in dammiRaggruppatoreUI, this type collects nothing and the result is "\".
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                Return "UI01\" & "Edificio completo"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                Return "UI01\" & "Edificio completo"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                Return "UI01\" & "Edificio completo"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                Return "UI01\" & "Edificio completo"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                If sost.SottoTipo = Certificazione.Sostituzione.E_SOTTOTIPO.SolareTermo Then
                    Dim colZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
                    colZoneRiscaldate.RetrieveFromDB(Nothing, 3, ClGlobal.edificio, "", False, False, False)
                    For Each solareT In ClGlobal.edificio.SolariTermici
                        If solareT.GUID = sost.GUIDSolareTermico Then
                            For Each SI In ClGlobal.edificio.SistemiImpiantistici_H
                                If SI.GUID = solareT.GUID_SI_H Then
                                    For Each zona In colZoneRiscaldate
                                        If zona.Get_Utilizza_Un_SI_H(SI.GUID, "STATODIFATTO") Then
                                            If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                        End If
                                    Next
                                End If
                            Next
                            For Each SI In ClGlobal.edificio.SistemiImpiantistici_W
                                If SI.GUID = solareT.GUID_SI_W Then
                                    For Each zona In colZoneRiscaldate
                                        If zona.Get_Utilizza_Un_SI_W(SI.GUID, "STATODIFATTO") Then
                                            If Not listaZone.Contains(zona.Id) Then listaZone.Add(zona.Id)
                                        End If
                                    Next
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Else
                    For Each solareF In ClGlobal.edificio.SolariFotovoltaici
                        If solareF.GUID = sost.GUIDSolareFoto Then
                            listaUI.AddRange(solareF.UIServite(ClGlobal.edificio.UnitàImmobiliari))
                            Exit For
                        End If
                    Next
                End If
        End Select


        For ii = 1 To prog.IstanzaProprieta.gb_numZone
            If listaZone.Contains(prog.IstanzaProprieta.gb_Zone(ii).id) Then
                If Not listaUI.Contains(prog.IstanzaProprieta.gb_Zone(ii).GUIDUI_ZR) Then listaUI.Add(prog.IstanzaProprieta.gb_Zone(ii).GUIDUI_ZR)
            End If
        Next

        ' A non-heated zone matches when listaZone holds its id negated, so gb_ZoneNon id 3
        ' matches -3. Its name, not a unit GUID, is collected, once per name.
        For ii = 1 To prog.IstanzaProprieta.gb_numZoneNon
            If listaZone.Contains(-prog.IstanzaProprieta.gb_ZoneNon(ii).id) Then
                If Not listaZoneNon.Contains(prog.IstanzaProprieta.gb_ZoneNon(ii).Nome) Then listaZoneNon.Add(prog.IstanzaProprieta.gb_ZoneNon(ii).Nome)
            End If
        Next

        ' Unit names come first, then non-heated zone names, each stripped to letters and digits,
        ' so "Appartamento 1" and "Vano scala" give "Appartamento1&Vanoscala\".
        For iUI = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If listaUI.Contains(ClGlobal.edificio.UnitàImmobiliari(iUI).GUID) Then raggruppatore &= bonificaCaratteriCiC(ClGlobal.edificio.UnitàImmobiliari(iUI).Nome) & "&"
        Next
        For iZona = 0 To listaZoneNon.Count - 1
            raggruppatore &= bonificaCaratteriCiC(listaZoneNon(iZona)) & "&"
        Next


        If raggruppatore.EndsWith("&") Then raggruppatore = raggruppatore.Substring(0, raggruppatore.Length - 1)
        Return raggruppatore & "\"
    End Function

    ''' <summary>
    ''' Returns the intervention category grouper as "code\label", or an empty string for types
    ''' without one. Structures split into windows (IM12) and every other structure (IM05), and
    ''' generators get a category only under REN6.
    ''' </summary>
    Public Shared Function dammiRaggruppatoreCategoriaNew(sost As Certificazione.Sostituzione, TipoREN As Certificazione.Scenario.E_TIPO_REN)
        Select Case sost.Tipo
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                Select Case sost.TipoStruttura
                    Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                        Return "IM12\" & "Sostituzione dei serramenti - TRAINATO"
                    Case Else
                        Return "IM05\" & "Isolamento delle strutture opache - TRAINANTE"
                End Select
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                Return ""
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                Return "IM11\" & "Schermature solari e chiusure oscuranti - TRAINATO"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                Return "IM11\" & "Schermature solari e chiusure oscuranti - TRAINATO"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                If TipoREN = Certificazione.Scenario.E_TIPO_REN.REN6 Then

                    ' IM13 needs centralised heating and exactly one unit; every other generator
                    ' under REN6 is IM14.
                    If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                        Return "IM13\" & "Sostituzione generatore - TRAINANTE"
                    Else
                        Return "IM14\" & "Sostituzione generatore - TRAINATO"
                    End If
                Else
                    Return ""
                End If

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                Return ""
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE
                Return ""
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                Return ""
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                Return ""
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                Return ""
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                Return ""
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                Return "IM02\" & "BACS (Building Automation and Control Systems)  - TRAINATO"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                Return "IM03\" & "Colonnine di ricarica - TRAINATO"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                Return "IM04\" & "Eliminazione barriere architettoniche - TRAINATO"
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                ' Solar thermal is IM09 only when heating is centralised, there is exactly one
                ' unit, its slrX file exists and, once loaded, SiRISC is True. Every other path
                ' falls through to IM10, and photovoltaic is IM08.
                If sost.SottoTipo = Certificazione.Sostituzione.E_SOTTOTIPO.SolareTermo Then
                    If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                        If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                            ' The file name comes from the solar installation GUID and
                            ' StatoImpianto; clSolare is built before the file check, but Carica
                            ' runs only when the file exists.
                            Dim nomeFile As String = Archivi.Solare.NomiFile.nomeFileSlrX_2012(ClGlobal.folderTemp, sost.GUIDSolareTermico, sost.StatoImpianto)

                            Dim solareT As New Archivi.Solare.clSolare(nomeFile, "", ClGlobal.folderTemp, False, False, False, True)
                            If File.Exists(nomeFile) Then
                                solareT.Carica(True)
                                If solareT.SiRISC Then
                                    Return "IM09\" & "Pannelli solari termici - TRAINANTE"
                                End If
                            End If
                        End If
                    End If
                    Return "IM10\" & "Pannelli solari termici - TRAINATO"
                Else
                    Return "IM08\" & "Pannelli fotovoltaici - TRAINATO"
                End If
            Case Else
                Return String.Empty
        End Select

    End Function

    ''' <summary>
    ''' Maps 0, 1 and 2 to the bonus groupers and any other value to an empty string; MostraComputo
    ''' always passes 0.
    ''' </summary>
    Function dammiRaggruppatoreBonus(quale As Byte) As String
        Select Case quale
            Case 0 : Return "B01\SuperEcobonus"
            Case 1 : Return "B02\SuperSismabonus"
            Case 2 : Return "B03\Altro bonus"

            Case Else : Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Runs the full computation from the browser in this order: old instruction files are removed,
    ''' the QTO file is written from CostoIntervento, MiTE instructions are generated for the
    ''' selected category and quantity, and MostraComputo launches the program. With On Error Resume
    ''' Next, a failing step does not stop the later ones.
    ''' </summary>
    Private Sub ctrBrowserComputo_doubleClick() Handles ctrBrowserComputo.doppioClick
        On Error Resume Next
        ctrDomandeComputo.eliminaIstruzioniCiC()
        ctrDomandeComputo.eliminaIstruzioniCiCMite()
        SalvaQTO()
        ctrDomandeComputo.generaIstruzioniCiCMite(prog.CategorieDecretoMiTE.Find(CategoriaMiTESelezionata), dammiQuantitàMITE(), False)
        MostraComputo()
    End Sub

    ''' <summary>
    ''' Runs the same sequence as a double click on the computation browser.
    ''' </summary>
    Private Sub btnComputoCostoFissoStrutture_Click(sender As Object, e As EventArgs) Handles btnComputoCostoFissoStrutture.Click
        On Error Resume Next
        ctrDomandeComputo.eliminaIstruzioniCiC()
        ctrDomandeComputo.eliminaIstruzioniCiCMite()
        SalvaQTO()
        ctrDomandeComputo.generaIstruzioniCiCMite(prog.CategorieDecretoMiTE.Find(CategoriaMiTESelezionata), dammiQuantitàMITE(), False)
        MostraComputo()
    End Sub

    ''' <summary>
    ''' Supplies the quantity for the MiTE instructions and the wizard: the Sostituzione area for
    ''' structures, shadings and closures; the nominal power of the new boiler room for generators;
    ''' the useful floor area of Superbonus units for BACS. Any other type, or a boiler room that is
    ''' not found, yields 0.
    ''' </summary>
    Private Function dammiQuantitàMITE() As Double
        Select Case Sostituzione.Tipo
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA,
     Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR,
     Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE,
     Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                Return Sostituzione.Area
            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                Dim centrale = ClGlobal.edificio.CentraliTermiche.Find(Sostituzione.GUIDCentraleNuova)
                If centrale IsNot Nothing Then
                    ' Assigning to the function name sets the result to 1 for a boiler room
                    ' serving only W; it is returned unless the Serve_H branch below replaces it.
                    If centrale.Serve_SoloW Then dammiQuantitàMITE = 1
                    If centrale.Serve_H Then
                        ' Generators are loaded on demand while generatori_XML is still Nothing.
                        If centrale.generatori_XML Is Nothing Then centrale.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
                        Dim SistIbrido = centrale.SistemaIbrido(False)
                        Dim quantita As Single
                        For Each gen In centrale.generatori_XML
                            ' In a hybrid system only COGENERAZIONE and TeleRiscaldamento
                            ' generators count, so Pn 24 for another generator and 10 for a
                            ' cogenerator give 10. Otherwise every Pn is summed, giving 34.
                            If SistIbrido Then
                                If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE OrElse gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TeleRiscaldamento Then
                                    quantita += gen.Pn(False, False)
                                End If
                            Else
                                quantita += gen.Pn(False, False)
                            End If
                        Next
                        Return quantita
                    End If
                End If

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                ' A separate database connection is opened to read the zones with their surfaces
                ' and is closed before returning.
                Dim codOpzi As SqlServerCe.SqlCeConnection = ClGlobal.ApriConnessioneDB(False)
                Dim zoneCond As New Edificio.clCollezione_ZoneRiscaldate(prog, ClGlobal.folderTemp, False)
                zoneCond.RetrieveFromDB(codOpzi, 3, ClGlobal.edificio, "", True, True, False)
                Dim mq As Double
                ' Sums SupUtile over the zones of each Superbonus unit, so two units with zones of
                ' 80 and 65 give 145.
                For Each UI In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                    For Each zona In zoneCond.Get_Zone_DiUI(UI.GUID)
                        mq += zona.SupUtile
                    Next
                Next
                Dim quantita = mq
                clHelperDBSqlCE.ChiudiDB(codOpzi)
                codOpzi = Nothing
                Return quantita

        End Select
    End Function

    ''' <summary>
    ''' Changing cmTipo switches the layout through its handler; Mostra then reloads the values for
    ''' the new mode.
    ''' </summary>
    Private Sub btnSemplificato_Click(sender As Object, e As EventArgs) Handles btnSemplificato.Click
        cmTipo.SelectedIndex = 0
        Mostra()
    End Sub

    Private Sub btnComputoCIC_Click(sender As Object, e As EventArgs) Handles btnComputoCIC.Click
        cmTipo.SelectedIndex = 1
        Mostra()
    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver frame just inside the bounds of either mode button; sender is
    ''' late-bound for Width and Height.
    ''' </summary>
    Private Sub btnSemplificato_Paint(sender As Object, e As PaintEventArgs) Handles btnComputoCIC.Paint, btnSemplificato.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.Width - 1, sender.Height - 1)
    End Sub

    ''' <summary>
    ''' Holds the wizard opened by avviaWizard; each run creates a new one.
    ''' </summary>
    Private frmWizardComputo1 As frmWizardComputo
    ''' <summary>
    ''' Opens the computation wizard for this Sostituzione. The MiTE category and quantity are
    ''' passed only when prog.CostiMiTE is set, without the SuperBonus check that MiTEAttivo adds.
    ''' On OK the QTO file is written and the computation runs; the instruction files are deleted
    ''' afterwards whatever the dialog result.
    ''' </summary>
    Private Sub avviaWizard()
        On Error Resume Next
        If IsNothing(Sostituzione) Then Exit Sub
        frmWizardComputo1 = New frmWizardComputo
        frmWizardComputo1.Sostituzione = Sostituzione
        If prog.CostiMiTE Then
            Dim categoria = prog.CategorieDecretoMiTE.Find(CategoriaMiTESelezionata)
            If categoria IsNot Nothing Then
                frmWizardComputo1.categoriaMite = categoria
            Else
                frmWizardComputo1.categoriaMite = Nothing
            End If

            frmWizardComputo1.quantità = dammiQuantitàMITE()
        Else
            frmWizardComputo1.categoriaMite = Nothing
        End If
        If frmWizardComputo1.ShowDialog = DialogResult.OK Then
            SalvaQTO()
            MostraComputo()
        End If

        ctrDomandeComputo.eliminaIstruzioniCiC()
        ctrDomandeComputo.eliminaIstruzioniCiCMite()

    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles buttonWizard.Click
        avviaWizard()
    End Sub

    ''' <summary>
    ''' Removes every character that is not an ASCII letter or digit, including spaces, punctuation
    ''' and accented letters, so "Unità 2" becomes "Unit2"; an empty name stays empty.
    ''' </summary>
    Public Shared Function bonificaCaratteriCiC(stringa As String) As String
        Dim stringaEstrema As String
        stringaEstrema = System.Text.RegularExpressions.Regex.Replace(stringa, "[^a-zA-Z0-9]", "")
        Return stringaEstrema
    End Function
End Class
