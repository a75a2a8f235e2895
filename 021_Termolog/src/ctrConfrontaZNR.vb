' A user control that lists, in a grid, the unheated zones bordering one structure, showing each
' zone's current Btr,x correction factor, a combo for the kind of adjoining environment and an
' editable new Btr,x. The host sets BtrxZNR, IDStruttura and TipoStrutturaConfronta, then calls
' New_Load, which maps the comparison type to a structure type and calls Mostra to fill the rows
' through MostraRiga. A saved replacement in BtrxZNR takes precedence over a zone's own values.
' Choosing an environment recomputes that row's new factor. Controlla checks that each new factor
' lies between 0 and 1, and Registra rebuilds BtrxZNR from the rows, so Controlla is meant to run
' before Registra.
Imports Termolog.Archivi.Certificazione.Sostituzione
Imports Termolog.Archivi.clProprietaProgetto
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.Certificazione
Imports Termolog.Archivi

Public Class ctrConfrontaZNR

    ''' <summary>
    ''' Grid column indices; row 0 is the header. Registra and Controlla use the literal numbers 1,
    ''' 3 and 4, so renumbering these values means changing those methods too.
    ''' </summary>
    Private Enum E_COL
        znr = 1
        btrx = 2
        ambiente = 3
        newbtrx = 4
    End Enum
    ''' <summary>
    ''' Combo source for the environment column. Each Id equals its position in the list, and
    ''' MostraRiga and the drop-down handler index the list by the cell value, so the two must stay
    ''' aligned.
    ''' </summary>
    Dim ambiente As List(Of Strumenti.clElementoCombo)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failing styling step is skipped and the remaining steps still
    ''' run.
    ''' </summary>
    Private Sub InitForm()

        On Error Resume Next

        ambiente = New List(Of Strumenti.clElementoCombo)

        ambiente.Add(New Strumenti.clElementoCombo(My.Resources._Nessuna_correzione, 0, String.Empty)) 'INDEX
        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Ambiente_con_una_parete_estern, 1, String.Empty)) 'INDEX + 1
        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Ambiente_senza_serramenti_este, 2, String.Empty)) 'INDEX + 2
        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Ambiente_con_serramenti_estern, 3, String.Empty)) 'INDEX + 3
        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Ambiente_con_tre_pareti_estern, 4, String.Empty)) 'INDEX + 4

        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Piano_interrato_o_seminterrato, 5, String.Empty)) 'INDEX + 5
        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Piano_interrato_o_seminterrato, 6, String.Empty)) 'INDEX + 6

        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Sottotetto_tasso_di_ventilazio, 7, String.Empty)) 'INDEX + 7
        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Sottotetto_altro_tetto_non_iso, 8, String.Empty)) 'INDEX + 8
        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Sottotetto_tetto_isolato, 9, String.Empty)) 'INDEX + 9
        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Aree_interne_di_circolazione_s, 10, String.Empty))
        ambiente.Add(New Strumenti.clElementoCombo(My.Resources.Aree_interne_di_circolazione_l, 11, String.Empty))

        Strumenti.Griglia.initGriglia(gridZNR, BackColor, New Syncfusion.Drawing.BrushInfo(Drawing.Color.WhiteSmoke))

        ' The custom numeric-text cell type must be registered before the newbtrx column is given
        ' that type further down.
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridZNR, Syncfusion.GridHelperClasses.CustomCellTypes.CellTypeNumerictesto)

        gridZNR.Font = New Font(gridZNR.Font.FontFamily, 9, gridZNR.Font.Style)

        gridZNR.Properties.GridLineColor = Drawing.Color.Gray
        gridZNR.Properties.FixedLinesColor = Drawing.Color.Gray

        gridZNR.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        gridZNR.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic

        ' Only header row 0 remains until Mostra sets the row count.
        gridZNR.RowCount = 0
        gridZNR.Item(0, 1).Text = My.Resources.Zona_non_riscaldata0
        gridZNR.Item(0, 2).Text = "btr,x"
        gridZNR.ColStyles(2).CellTipText = "Fattore di correzione Btr,x attualmente selezionato per la zona non riscaldata"
        gridZNR.Item(0, 3).Text = "Tipologia di ambiente"
        gridZNR.Item(0, 4).Text = "nuovo btr,x"
        gridZNR.ColStyles(4).CellTipText = "Nuovo fattore di correzione Btr,x da applicare alla zona non riscaldata"


        gridZNR.Properties.RowHeaders = False

        gridZNR.TableStyle.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle

        ' The zone name and current factor are static, so only the environment and the new factor
        ' can be edited.
        gridZNR.ColStyles(E_COL.znr).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridZNR.ColStyles(E_COL.btrx).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridZNR.ColStyles(E_COL.btrx).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridZNR.ColStyles(E_COL.btrx).CellValueType = GetType(Double)
        gridZNR.ColStyles(E_COL.btrx).Format = "#,##0.00"


        gridZNR.ColStyles(E_COL.ambiente).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.ComboBox
        ' The bound combo displays Text and stores Id as the cell value. The exclusive style
        ' allows only list entries.
        gridZNR.ColStyles(E_COL.ambiente).DataSource = ambiente
        gridZNR.ColStyles(E_COL.ambiente).DisplayMember = "Text"
        gridZNR.ColStyles(E_COL.ambiente).ValueMember = "Id"
        gridZNR.ColStyles(E_COL.ambiente).ExclusiveChoiceList = True
        gridZNR.ColStyles(E_COL.ambiente).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
        gridZNR.ColStyles(E_COL.ambiente).ShowButtons = Syncfusion.Windows.Forms.Grid.GridShowButtons.Show


        gridZNR.ColStyles(E_COL.newbtrx).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        gridZNR.ColStyles(E_COL.newbtrx).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.CellTypeNumerictesto.ToString
        gridZNR.ColStyles(E_COL.newbtrx).Format = "#,##0.00"

        gridZNR.ColStyles(E_COL.znr).TextColor = Drawing.Color.FromArgb(66, 66, 66)
        gridZNR.ColStyles(E_COL.btrx).TextColor = Drawing.Color.FromArgb(66, 66, 66)
        lblTitolo.ForeColor = Drawing.Color.FromArgb(68, 68, 68)

    End Sub

    ''' <summary>
    ''' Replacements owned by the host: MostraRiga reads them and Registra replaces them with a new
    ''' collection.
    ''' </summary>
    Public Property BtrxZNR As SostituzioniBtrx
    ''' <summary>
    ''' A value above 0 or not is what decides the wall or window mapping in New_Load for
    ''' window-like types.
    ''' </summary>
    Public Property IDStruttura As Integer
    Public Property TipoStrutturaConfronta As E_TIPO_STRUTTURAS

    Private Property TipoStruttura As E_TIPO_STRUTTURA

    ''' <summary>
    ''' Must be called after the public properties are set. A comparison type not listed leaves
    ''' TipoStruttura unchanged. For example, SERRAMENTI_DEFAULT with IDStruttura 5 becomes PARETE
    ''' and then SERRAMENTO_DEFAULT, while with IDStruttura 0 it becomes FINESTRA.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        Select Case TipoStrutturaConfronta
            Case E_TIPO_STRUTTURAS.E_PARETE
                TipoStruttura = E_TIPO_STRUTTURA.PARETE
            Case E_TIPO_STRUTTURAS.E_FINESTRA
                TipoStruttura = E_TIPO_STRUTTURA.FINESTRA
            Case E_TIPO_STRUTTURAS.E_COPERTURA
                TipoStruttura = E_TIPO_STRUTTURA.COPERTURA
            Case E_TIPO_STRUTTURAS.E_PAVIMENTO
                TipoStruttura = E_TIPO_STRUTTURA.INTERPIANO
            Case E_TIPO_STRUTTURAS.TRANSSOLARI
                TipoStruttura = E_TIPO_STRUTTURA.TRANSSOLARE
            Case E_TIPO_STRUTTURAS.PARETI_RIENTRANTI,
                E_TIPO_STRUTTURAS.SERRAMENTICONT,
                E_TIPO_STRUTTURAS.SERRAMENTI_DEFAULT,
                E_TIPO_STRUTTURAS.SERRAMENTICM,
                E_TIPO_STRUTTURAS.SERRAMENTI_PERIMETRO

                If IDStruttura > 0 Then
                    'Non riscaldato
                    TipoStruttura = E_TIPO_STRUTTURA.PARETE
                    If TipoStrutturaConfronta = E_TIPO_STRUTTURAS.SERRAMENTI_DEFAULT Then TipoStruttura = E_TIPO_STRUTTURA.SERRAMENTO_DEFAULT
                Else
                    'Riscaldato
                    TipoStruttura = E_TIPO_STRUTTURA.FINESTRA
                End If

            Case E_TIPO_STRUTTURAS.PARETI_PILASTRI

                If IDStruttura > 0 Then
                    'Non riscaldato
                    TipoStruttura = E_TIPO_STRUTTURA.PARETE
                Else
                    'Riscaldato
                    TipoStruttura = E_TIPO_STRUTTURA.FINESTRA
                End If

        End Select

        Mostra()


    End Sub
    Private Sub Mostra()

        On Error Resume Next

        ' Ids of the unheated zones used by the structure; they decide which zones get a row.
        Dim zonenonr As List(Of Integer) = clCollezioneDispersioni_11300.ZoneStrutturaUtilizzata(IDStruttura, TipoStruttura, True)

        gridZNR.BeginUpdate()
        ' Rows are filled in the order of the project's zone list, scanned from 1 to
        ' gb_numZoneNon, not in the order of the returned ids.
        gridZNR.RowCount = zonenonr.Count

        Dim nRow As Integer

        If zonenonr.Count > 0 Then
            nRow = 1
            For I As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon

                If zonenonr.Contains(CInt(ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(I).id)) Then
                    MostraRiga(nRow, ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(I))
                    nRow += 1
                End If
            Next
        End If

        ' Every data row is set to 36 pixels tall.
        gridZNR.SetRowHeight(1, gridZNR.RowCount, 36)
        For I As Integer = 1 To gridZNR.RowCount
            For j As Integer = 1 To gridZNR.ColCount
                gridZNR(I, j).TextMargins = New Syncfusion.Windows.Forms.Grid.GridMarginsInfo(2, 2, 2, 2)
            Next
        Next

        ' Adds the header row and all data rows so the grid is as tall as its content. With a
        ' header of h pixels and three rows, the height is h + 108.
        Dim nh As Integer
        For I As Integer = 0 To gridZNR.RowCount
            nh += gridZNR.RowHeights(I)
        Next

        gridZNR.Height = nh

        Dim br As Syncfusion.Windows.Forms.Grid.GridBorder = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dot, Drawing.Color.Gray)
        ' Puts a dotted left border on column 1, from the header down through every row.
        For I As Integer = 0 To gridZNR.RowCount
            gridZNR.Item(I, 1).Borders.Left = br
        Next
        gridZNR.EndUpdate()

        ' Exactly one label is visible: the note when zones exist, or the no-zone message when
        ' there are none.
        lblNB.Visible = zonenonr.Count > 0
        lblNoZone.Visible = zonenonr.Count = 0

        Refresh()

    End Sub

    Private Sub MostraRiga(nRiga As Integer, Zona As TIPO_ZONE)

        On Error Resume Next

        With Zona
            gridZNR.Item(nRiga, E_COL.znr).Text = .Nome
            ' The zone id is kept in the tag so Registra can write it back as IDZona.
            gridZNR.Item(nRiga, E_COL.znr).Tag = .id
            gridZNR.Item(nRiga, E_COL.btrx).CellValue = .btrxZNR
            gridZNR.Item(nRiga, E_COL.ambiente).CellValue = .cmbAmbienteEsternoZNR
            ' The new factor starts equal to the current one until a saved replacement or a user
            ' choice changes it.
            gridZNR.Item(nRiga, E_COL.newbtrx).CellValue = .btrxZNR
        End With

        Dim st As SostituzioneBtrx = Nothing
        ' A replacement saved for this zone overrides the environment and factor just written.
        If BtrxZNR IsNot Nothing Then st = BtrxZNR.GetSostituzione(CInt(Zona.id))

        If st IsNot Nothing Then
            gridZNR.Item(nRiga, E_COL.ambiente).CellValue = st.listindexAmbienteConfinante
            gridZNR.Item(nRiga, E_COL.newbtrx).CellValue = st.Btr_x_input
        End If

        gridZNR.Item(nRiga, E_COL.znr).CellTipText = String.Concat(My.Resources.Zona_non_riscaldata0, vbCrLf, gridZNR.Item(nRiga, E_COL.znr).Text)
        ' The tooltip looks up the environment by the cell value, which works because each Id
        ' equals its list position.
        gridZNR.Item(nRiga, E_COL.ambiente).CellTipText = String.Concat("Tipologia di ambiente:", vbCrLf, ambiente(CInt(gridZNR.Item(nRiga, E_COL.ambiente).CellValue)).Text)

    End Sub

    Public Sub Registra()

        On Error Resume Next

        ' Starts from an empty collection, so the grid rows fully replace any previous
        ' replacements.
        BtrxZNR = New SostituzioniBtrx

        If gridZNR.RowCount > 0 Then
            For I As Integer = 1 To gridZNR.RowCount

                Dim sostituzione As New SostituzioneBtrx
                ' Columns 1, 3 and 4 are E_COL.znr, ambiente and newbtrx.
                sostituzione.IDZona = CInt(gridZNR.Item(I, 1).Tag)
                sostituzione.listindexAmbienteConfinante = CInt(gridZNR.Item(I, 3).CellValue)
                sostituzione.Btr_x_input = CDbl(gridZNR.Item(I, 4).CellValue)
                BtrxZNR.Add(sostituzione)

            Next
        End If

    End Sub

    ''' <summary>
    ''' Checking stops at the first row that fails, and the message names the allowed range.
    ''' </summary>
    Public Function Controlla() As Boolean
        If gridZNR.RowCount > 0 Then
            For I As Integer = 1 To gridZNR.RowCount


                ' Both ends are allowed: 1 passes and 1.2 fails. Without On Error here, a value
                ' CDbl can't convert raises an exception to the caller.
                If CDbl(gridZNR.Item(I, 4).CellValue) < 0 OrElse CDbl(gridZNR.Item(I, 4).CellValue) > 1 Then
                    MsgBox("Il fattore di correzione Btr,x deve essere un numero compreso tra 0 e 1", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    ' Puts the cursor on the rejected cell so the user can correct it.
                    gridZNR.CurrentCell.MoveTo(I, 4)
                    Return False
                End If

            Next
        End If
        Return True
    End Function

    Private Sub gridZNR_KeyDown(sender As Object, e As KeyEventArgs) Handles gridZNR.KeyDown

        On Error Resume Next

        ' Keys that IsKeyPermesso rejects are marked handled, so the grid ignores them.
        e.Handled = Not (Strumenti.Griglia.IsKeyPermesso(e.KeyCode))

    End Sub
    Private Sub gridZNR_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles gridZNR.CurrentCellCloseDropDown

        On Error Resume Next

        Dim nCol As Integer = gridZNR.CurrentCell.ColIndex
        Dim nRow As Integer = gridZNR.CurrentCell.RowIndex

        If nCol = E_COL.ambiente Then
            ' Takes the chosen Id from the combo renderer's control value instead of the cell.
            Dim index As Integer = CInt(CType(gridZNR.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridComboBoxCellRenderer).ControlValue)
            ' Replaces the row's new factor with the value computed for the chosen environment,
            ' discarding any number typed earlier.
            gridZNR.Item(nRow, E_COL.newbtrx).CellValue = clZonaConfinante.Calcola_Btrx_DaIndex_cmbAmbienteEsterno(ClGlobal.prog, index)
            gridZNR.Item(nRow, E_COL.ambiente).CellTipText = String.Concat("Tipologia di ambiente:", vbCrLf, ambiente(index).Text)
            ' Moves to the new-factor cell of the same row so the user can adjust the computed
            ' value.
            gridZNR.CurrentCell.MoveTo(nRow, E_COL.newbtrx, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.SendKeys)
        End If

    End Sub

    Private Sub gridZNR_LostFocus(sender As Object, e As EventArgs) Handles gridZNR.LostFocus
        On Error Resume Next
        ' Ends a pending edit when the grid loses focus, so the typed value is in the cell when
        ' Controlla or Registra read it.
        If gridZNR.CurrentCell.IsEditing Then gridZNR.CurrentCell.EndEdit()
    End Sub

End Class
