' Copies the heat pump editor's inputs into istanzaGeneratore and builds the Syncfusion grids
' those inputs are read from. Registra first checks the attached documents and the field values,
' then writes scalar fields, cold-source temperatures, load-factor correction rows, endothermic
' loads and cooling (RAFF) settings into the shared istanzaGeneratore. The grid reads in Registra
' depend on the layout that initGrid gives each grid. For gridCc and gridCd, load factors go
' across the columns of row 1. For gridCCEndo, loads go down the rows and Cd/Cp across the
' columns. For gridEER, each row holds one set of values in columns 1 to 4. The efficiency tables
' put hot-side temperatures in row 1 and cold-side temperatures in column 0.
Imports TERMOLOG.Computi

Imports System.Windows.Forms.DataVisualization.Charting
Imports LiteDB
Imports System.Xml.Serialization
Imports TERMOLOG_WS
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' registra dati della pdc in istanzaGeneratore. se non supera controlli restituisce messaggi di errore
    ''' </summary>
    ''' <param name="errori"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Registra(ByRef errori As String) As Boolean
        ' With Resume Next, a statement that raises is skipped and execution moves on. Assignments
        ' after a failing one still run, and the function can still reach Registra = True.
        On Error Resume Next

        ' The result stays False unless every step below is reached. An early Exit Function
        ' therefore reports failure.
        Registra = False
        ' The two checks run in this order, and nothing is written to istanzaGeneratore unless
        ' both pass. ControlliCampi returns its messages through the ByRef errori.
        If Not CtrGEN_DatiAggiuntiviDocumenti1.RegistraGeneratore() Then Exit Function
        If Not ControlliCampi(errori) Then Exit Function

        RegistraEnergia()

        ' Twelve design temperatures for the cold source, indexes 0 to 11. Each comes from its own
        ' text box.
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(0) = txtTProgettoSorgenteFredda0.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(1) = txtTProgettoSorgenteFredda1.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(2) = txtTProgettoSorgenteFredda2.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(3) = txtTProgettoSorgenteFredda3.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(4) = txtTProgettoSorgenteFredda4.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(5) = txtTProgettoSorgenteFredda5.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(6) = txtTProgettoSorgenteFredda6.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(7) = txtTProgettoSorgenteFredda7.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(8) = txtTProgettoSorgenteFredda8.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(9) = txtTProgettoSorgenteFredda9.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(10) = txtTProgettoSorgenteFredda10.Value
        istanzaGeneratore.TemperaturaProgettoSorgenteFredda(11) = txtTProgettoSorgenteFredda11.Value


        ' The combo index is 0-based but TipoTerreno is stored 1-based. The first entry becomes 1,
        ' and no selection (-1) becomes 0.
        istanzaGeneratore.TipoTerreno = cmbTipoTerreno.SelectedIndex + 1
        istanzaGeneratore.QuotaInterramento = txtQuota.Value

        istanzaGeneratore.Combustibile = cmbTipoCombustibile.Text

        istanzaGeneratore.CalcoloSemplificatoCopGue = RadioButtonCalcoloSemplificato.Checked
        istanzaGeneratore.ValutazioneAutomaticaSemplificato = chkSemplificatoLock.Locked
        istanzaGeneratore.PUtileSemplificato = txtPsempl.Value
        istanzaGeneratore.CopGueSemplificato = txtCOPRiscsempl.Value

        ' The heating/DHW efficiency data is only rebuilt when Serve_H or Serve_W is set. The
        ' simplified option generates the table inside the generator. Otherwise the table is read
        ' from the user-filled grids.
        If istanzaGeneratore.Serve_H OrElse istanzaGeneratore.Serve_W Then
            If istanzaGeneratore.CalcoloSemplificatoCopGue Then
                istanzaGeneratore.CreaTabellaCalcoloSemplificato()
            Else
                Registra_TFredda_TCalda_CopGue_PUtile_PTU_PAux()
            End If
        End If

        'funzionamento pompa
        istanzaGeneratore.TipoFunzionamento = cmbFunzionamentoPompa.SelectedIndex

        'config
        Select Case cmbTipoPozzoCaldo.SelectedIndex
            ' Only indexes 0 and 1 are mapped. Any other index leaves TipoPozzoCaldo_RISC at its
            ' previous value.
            Case 0 'con accumulo
                istanzaGeneratore.TipoPozzoCaldo_RISC = clPompaDiCalore.e_Tipo_PozzoCaldo.Con_Accumulo
            Case 1 'senza accumulo
                istanzaGeneratore.TipoPozzoCaldo_RISC = clPompaDiCalore.e_Tipo_PozzoCaldo.Senza_Accumulo
        End Select

        istanzaGeneratore.ThetaHCutOffMin = txtTMin.Value
        istanzaGeneratore.ThetaHCutOffMax = txtTCutOffmax.Value
        istanzaGeneratore.AusiliariElettrici_H_C = txtWAux.Value

        'compressione
        If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then
            istanzaGeneratore.CcDichiarato = RadioButtonCcDichiarato.Checked
            istanzaGeneratore.ValutazioneAutomaticaCc = chkCcLock.Locked
            istanzaGeneratore.CalcoloClimaUNI14825 = RadioButtonCalcolo14825.Checked

            ' One text box feeds two properties: Cc when the fluid is x_acqua, otherwise Cd.
            If istanzaGeneratore.FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua Then
                istanzaGeneratore.Cc = txtCc.Value
            Else
                istanzaGeneratore.Cd = txtCc.Value
            End If
            For i As Integer = 1 To 10
                ' Row 1, columns 1 to 10 of gridCc line up with the load-factor headers 0.1 to 1.0
                ' that initGrid writes in row 0. So aCc(0) pairs with 0.1 and aCc(9) with 1.0.
                istanzaGeneratore.aCc(i - 1) = gridCc(1, i).CellValue
            Next

            RegistraCc14825()

        Else
            'Cd per assorbimento
            For i As Integer = 1 To 10
                ' The same column layout as gridCc, read into aCd(0..9) for absorption pumps.
                istanzaGeneratore.aCd(i - 1) = gridCd(1, i).CellValue
            Next

        End If

        'carico endotermico
        For c As Integer = 1 To 3
            For r As Integer = 1 To 2
                ' Here c walks the three load rows (70%, 50%, minimum) and r the Cd and Cp columns
                ' of gridCCEndo. A blank or non-numeric cell is stored as 0, so aCcEndo always
                ' ends up fully set.
                If IsNumeric(gridCCEndo(c, r).CellValue) Then
                    istanzaGeneratore.aCcEndo(c - 1, r - 1) = gridCCEndo(c, r).CellValue
                Else
                    istanzaGeneratore.aCcEndo(c - 1, r - 1) = 0
                End If
            Next
        Next

        istanzaGeneratore.AEF = txtAef.Value

        istanzaGeneratore.ThetaCutOff = txtTCutOffmin.Value
        istanzaGeneratore.CaricoMinimoModulazione = txtCaricoMinimoMod.Value

        ' This is called only after aCcEndo, AEF, ThetaCutOff and CaricoMinimoModulazione have
        ' been assigned.
        Registra_Endotermico()

        istanzaGeneratore.PercentualeRecuperabile = txtPercentualeRecuperabile.Value
        ' The flag is forced to False on every save, whatever its previous value.
        istanzaGeneratore.LOMBARDIA_boolPompaSemplificata = False

        ' The cooling options store combo indexes as-is and check-box states as Booleans. Each
        ' numeric parameter is stored next to its check box, whether or not that box is ticked.
        istanzaGeneratore.RAFF_D_1_1 = cmbD_1_1.SelectedIndex
        istanzaGeneratore.RAFF_D_1_2 = chkD_1_2.Checked
        istanzaGeneratore.RAFF_D_1_2_L = txt_D_1_2.TextBox.Value
        istanzaGeneratore.RAFF_D_1_3 = chkD_1_3.Checked
        istanzaGeneratore.RAFF_D_1_3_Perc = txt_D_1_3.TextBox.Value
        istanzaGeneratore.RAFF_D_1_4 = chkD_1_4.Checked
        istanzaGeneratore.RAFF_D_1_4_Perc = txt_D_1_4.TextBox.Value

        istanzaGeneratore.RAFF_D_2_1 = cmbD_2_1.SelectedIndex
        istanzaGeneratore.RAFF_D_2_2 = chkD_2_2.Checked
        istanzaGeneratore.RAFF_D_2_2_L = txt_D_2_2.TextBox.Value
        istanzaGeneratore.RAFF_D_2_3 = chkD_2_3.Checked
        istanzaGeneratore.RAFF_D_2_3_Perc = txt_D_2_3.TextBox.Value
        istanzaGeneratore.RAFF_D_2_4 = chkD_2_4.Checked
        istanzaGeneratore.RAFF_D_2_4_Perc = txt_D_2_4.TextBox.Value
        istanzaGeneratore.RAFF_D_2_4_Fatt = txt_D_2_4b.TextBox.Value
        istanzaGeneratore.RAFF_D_2_5 = chkD_2_5.Checked
        istanzaGeneratore.RAFF_D_2_5_Perc = txt_D_2_5.TextBox.Value
        istanzaGeneratore.RAFF_D_2_6 = chkD_2_6.Checked

        istanzaGeneratore.RAFF_D_3_1 = chk_D_3_1.Checked
        istanzaGeneratore.RAFF_D_3_1_Teta = txt_D_3_1.TextBox.Value
        istanzaGeneratore.RAFF_D_3_1_Fatt = txt_D_3_1b.TextBox.Value
        istanzaGeneratore.RAFF_D_3_2 = chk_D_3_2.Checked
        istanzaGeneratore.RAFF_D_3_2_Perc = txt_D_3_2.TextBox.Value
        istanzaGeneratore.RAFF_D_3_3 = chk_D_3_3.Checked
        istanzaGeneratore.RAFF_D_3_3_Perc = txt_D_3_3.TextBox.Value
        istanzaGeneratore.RAFF_D_3_4 = chk_D_3_4.Checked
        istanzaGeneratore.RAFF_D_3_4_L = txt_D_3_4.TextBox.Value

        istanzaGeneratore.RAFF_D_4_1 = chk_D_4_1.Checked
        istanzaGeneratore.RAFF_D_4_1_Teta = txt_D_4_1.TextBox.Value
        istanzaGeneratore.RAFF_D_4_1_Fatt = txt_D_4_1b.TextBox.Value
        istanzaGeneratore.RAFF_D_4_2 = chk_D_4_2.Checked
        istanzaGeneratore.RAFF_D_4_2_Perc = txt_D_4_2.TextBox.Value
        istanzaGeneratore.RAFF_D_4_3 = chk_D_4_3.Checked
        istanzaGeneratore.RAFF_D_4_3_Teta = txt_D_4_3.TextBox.Value
        istanzaGeneratore.RAFF_D_4_3_Fatt = txt_D_4_3b.TextBox.Value
        istanzaGeneratore.RAFF_D_4_4 = chk_D_4_4.Checked
        istanzaGeneratore.RAFF_D_4_4_Perc = txt_D_4_4.TextBox.Value
        istanzaGeneratore.RAFF_D_4_5 = chk_D_4_5.Checked

        For i As Integer = 1 To gridEER.RowCount
            ' Row i of gridEER gives entry i-1 of each array. FC% and EER are read
            ' unconditionally. T1 and T2 are only overwritten when the cell text is numeric, so
            ' blanks keep the earlier array values.
            istanzaGeneratore.RAFF_FCEER(i - 1) = gridEER(i, 1).CellValue
            istanzaGeneratore.RAFF_EER(i - 1) = gridEER(i, 2).CellValue
            If IsNumeric(gridEER(i, 3).Text) Then istanzaGeneratore.RAFF_T1EER(i - 1) = gridEER(i, 3).CellValue
            If IsNumeric(gridEER(i, 4).Text) Then istanzaGeneratore.RAFF_T2EER(i - 1) = gridEER(i, 4).CellValue
        Next

        istanzaGeneratore.PUtileNominale = txtPnominale.TextBox.Value
        istanzaGeneratore.CopGueNominale = txtCOPRisc.TextBox.Value
        istanzaGeneratore.RAFF_PotNom = txtPMacchinaFrigo.TextBox.Value
        istanzaGeneratore.RAFF_GUE = txtGUERaff.TextBox.Value
        istanzaGeneratore.RAFF_Cd = txtCdRaff.Value
        istanzaGeneratore.RAFF_Imponi_Cd = chkImponiCdRaff.Checked
        ' The cooling operating mode is stored by converting the combo's display text, not its
        ' index.
        istanzaGeneratore.RAFF_Funzionamento = clPompaDiCalore.RAFF_Funzionamento_DaStringAEnum(Me.cmbFunzionamentoPompa_RAFF.Text)


        ' The modified state is cleared only here, after all values have been written, just before
        ' success is reported.
        FlipModificato(False)

        Registra = True
    End Function

    ''' <summary>
    ''' Resets the grid passed in and lays it out according to which grid it is. The painting is
    ''' suspended between BeginUpdate and EndUpdate so the rebuild shows as a single redraw.
    ''' </summary>
    Private Sub initGrid(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Dim wth As Integer
        Dim vlore As Double

        dove.BeginUpdate()

        ' The grid is cleared before the base styling is applied, so a repeated call starts from
        ' an empty grid rather than stacking on the old layout.
        Call TERMOLOG.Strumenti.Griglia.PulisciGriglia(dove)
        Call TERMOLOG.Strumenti.Griglia.initGriglia(dove, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Drawing.Color.WhiteSmoke))
        dove.EnterKeyBehavior = GridDirectionType.Bottom
        dove.NumberedColHeaders = False
        dove.NumberedRowHeaders = False

        If dove Is gridCd OrElse dove Is gridCc Then

            ' Registration is guarded with ContainsKey so repeated initGrid calls do not register
            ' the custom cell model twice.
            If Not dove.CellModels.ContainsKey(CustomCellTypes.NumericIncrementunderlinedELEC.ToString) Then Call RegisterCellModel.GridCellType(dove, CustomCellTypes.NumericIncrementunderlinedELEC)
            dove.ColCount = 10
            dove(0, 0).Text = "FC"
            dove(1, 0).Text = IIf(dove Is gridCd, "fgue", "fcop")

            dove.ColWidths(0) = 50

            wth = 50

            ' The column headers count up in steps of 0.1 (columns 1 to 10 read 0.1 to 1.0).
            ' Formatting with "0.0" hides the floating-point drift of the running sum. With wth =
            ' 50, the grid width becomes 50 * 10 + 50 = 550.
            vlore = 0.1
            For i As Integer = 1 To 10
                dove(0, i).CellValue = vlore.ToString("0.0")
                vlore = vlore + 0.1
                dove.ColWidths(i) = wth
            Next

            dove.RowStyles(1).HorizontalAlignment = GridHorizontalAlignment.Right
            dove.RowStyles(1).CellType = CustomCellTypes.NumericIncrementunderlinedELEC.ToString
            dove.RowStyles(1).Format = "#,##0.00"

            dove.Width = wth * dove.ColCount + dove.ColWidths(0)
            dove.Height = dove.RowHeights(0) + dove.RowHeights(1)

        ElseIf dove Is gridCCEndo Then

            If Not dove.CellModels.ContainsKey(CustomCellTypes.NumericIncrementunderlinedELEC.ToString) Then Call RegisterCellModel.GridCellType(dove, CustomCellTypes.NumericIncrementunderlinedELEC)

            ' Rows 1 to 3 are the three load levels and columns 1 and 2 are Cd and Cp. Registra
            ' reads this grid as (row, column) in the same layout.
            dove.ColCount = 2
            dove.RowCount = 3
            dove(0, 0).Text = My.Resources.T_di_riferimento_C
            dove(1, 0).Text = My.Resources.Carico_70
            dove(2, 0).Text = My.Resources.Carico_50
            dove(3, 0).Text = My.Resources.Carico_minimo

            dove(0, 1).Text = "Cd"
            dove(0, 2).Text = "Cp"


            dove.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Right
            dove.ColStyles(1).CellType = CustomCellTypes.NumericIncrementunderlinedELEC.ToString
            dove.ColStyles(1).Format = "#,##0.00"

            dove.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
            dove.ColStyles(2).CellType = CustomCellTypes.NumericIncrementunderlinedELEC.ToString
            dove.ColStyles(2).Format = "#,##0.00"


            dove.ColWidths(0) = 150
            ' The two data columns split whatever width is left after the 150-pixel header column.
            ' For example, a grid 350 wide gives each column 100.
            wth = (dove.Width - 150) / 2

            dove.ColWidths(1) = wth
            dove.ColWidths(2) = wth

            dove.Height = dove.RowHeights(0) + dove.RowHeights(1) + dove.RowHeights(2) + dove.RowHeights(3)

        ElseIf dove Is gridEER Then

            dove.ColCount = 4
            dove.RowCount = 4
            ' Row headers are turned off, so column 0 does not show and each row is one set of EER
            ' values.
            dove.Properties.RowHeaders = False
            dove(0, 1).Text = "FC %"
            dove(0, 2).Text = "EER"
            dove(0, 3).Text = "T1 [°C]"
            dove(0, 4).Text = "T2 [°C]"

            dove.ColStyles(1).Format = "#,##0"
            dove.ColStyles(2).Format = "#,##0.000"
            dove.ColStyles(3).Format = "#,##0.0"
            dove.ColStyles(4).Format = "#,##0.0"

            ' The validation ranges are FC% 1 to 100, EER 0 to 100, and T1/T2 -30 to 50 °C.
            dove.ColStyles(1).ValidateValue.Minimum = 1
            dove.ColStyles(1).ValidateValue.Maximum = 100
            dove.ColStyles(1).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor0
            dove.ColStyles(2).ValidateValue.Minimum = 0
            dove.ColStyles(2).ValidateValue.Maximum = 100
            dove.ColStyles(2).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor1
            dove.ColStyles(3).ValidateValue.Minimum = -30
            dove.ColStyles(3).ValidateValue.Maximum = 50
            dove.ColStyles(3).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor2
            dove.ColStyles(4).ValidateValue.Minimum = -30
            dove.ColStyles(4).ValidateValue.Maximum = 50
            dove.ColStyles(4).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor2


            ' Column 1 (FC%) is static, so the user cannot edit it.
            dove.ColStyles(1).CellType = GridCellTypeName.Static

            For c As Integer = 1 To 4

                dove.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Right
                dove.ColStyles(c).CellValueType = GetType(Double)
                ' StrictValueType with a Double value type makes the cells hold numbers. The
                ' decimal separator follows the program setting.
                dove.ColStyles(c).StrictValueType = True
                dove.ColStyles(c).CurrencyEdit.CurrencyDecimalSeparator = TERMOLOG.Strumenti.Programma.Sep_Dec
                dove(0, c).Font.Bold = True
                dove(0, c).TextColor = Color.Gray

                dove(c, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Drawing.Color.Silver, GridBorderWeight.Thin)
            Next
            dove(0, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Drawing.Color.Silver, GridBorderWeight.Thin)

            dove.ColWidths(1) = dove.Width / 2
            dove.ColWidths(2) = dove.Width / 2

            ' T1 and T2 are hidden, yet Registra still reads them when their text is numeric.
            dove.HideCols(3) = True
            dove.HideCols(4) = True

        ElseIf dove Is grid14825 Then

            ' The layout is four part-load conditions (A to D) across the columns with seven rows
            ' of values. Row 1 holds the fixed reference temperatures -7, 2, 7 and 12 °C.
            dove.ColCount = 4
            dove.RowCount = 7
            dove.DefaultColWidth = 80

            dove(0, 0).Text = "Condizioni di parzializzazione"
            dove(1, 0).Text = "Temperatura di riferimento [°C]"
            dove(2, 0).Text = "Fattore di carico climatico PLR [%]"
            dove(3, 0).Text = "Potenza DC a pieno carico [kW]"
            dove(4, 0).Text = "COP a carico parziale"
            dove(5, 0).Text = "COP a pieno carico"
            dove(6, 0).Text = "Fattore di carico CR [-]"
            dove(7, 0).Text = "Fattore correttivo fCOP"

            dove.ColWidths(0) = 220

            dove(0, 1).Text = "A"
            dove(0, 2).Text = "B"
            dove(0, 3).Text = "C"
            dove(0, 4).Text = "D"

            dove(1, 1).Text = "-7"
            dove(1, 2).Text = "2"
            dove(1, 3).Text = "7"
            dove(1, 4).Text = "12"

            dove.RowStyles(1).BackColor = Drawing.Color.Silver
            dove.RowStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
            dove.RowStyles(1).Font.Bold = True
            dove.RowStyles(1).BaseStyle = "Header"
            ' The reference-temperature row is static. Rows 2 to 7 get TextBox cells so the values
            ' can be typed in.
            dove.RowStyles(1).CellType = GridCellTypeName.Static
            '**** passaggio al non modale ***************
            For i As Integer = 2 To dove.RowCount
                dove.RowStyles(i).HorizontalAlignment = GridHorizontalAlignment.Right
                dove.RowStyles(i).CellType = GridCellTypeName.TextBox
            Next
            '*********************************************
            dove.Height = dove.RowHeights(0) + dove.DefaultRowHeight * dove.RowCount
            ' The size is computed from the fixed widths: 220 + 80 * 4 = 540 wide, so the
            ' horizontal scroll bar can be disabled.
            dove.Width = dove.ColWidths(0) + dove.DefaultColWidth * dove.ColCount

            dove.HScrollBehavior = GridScrollbarMode.Disabled

            '*** sistemati x passaggio a non modale ***
        Else
            ' Any other grid is treated as an efficiency table. There is one column per hot-side
            ' temperature (at least 4), and one row per cold-side temperature plus row 1 for the
            ' hot-side values. For example, 3 hot and 5 cold values give 4 columns and 6 rows,
            ' with column 4 left blank.
            dove.ColCount = istanzaGeneratore.TCalda.Count
            If dove.ColCount < 4 Then dove.ColCount = 4
            dove.RowCount = istanzaGeneratore.TFredda.Count + 1
            dove.DefaultColWidth = 80

            dove(0, 0).Text = "Tpf [°C]"
            dove(0, 1).Text = "Tpc [°C]"
            dove(0, 1).TextColor = dove(0, 0).TextColor
            dove.RowHeights(0) = dove.DefaultRowHeight * 1.2
            dove.ColWidths(0) = 55

            dove.RowStyles(1).BackColor = Drawing.Color.Silver
            dove.RowStyles(1).HorizontalAlignment = GridHorizontalAlignment.Right

            dove.RowStyles(1).Font.Bold = True

            ' Row 1 is filled with the hot-side temperatures first, then styled as a header.
            Call SistemaColonneTabelleEfficienza(dove, istanzaGeneratore.TCalda.ToArray)
            dove.RowStyles(1).BaseStyle = "Header"

            Call SistemaRigheTabelleEfficienza(dove, istanzaGeneratore.TFredda.ToArray)

            Call SistemaHeaderTabelleEfficienza()

            ' The freeze keeps row 1 (the hot-side temperatures) fixed when the grid scrolls.
            dove.Rows.FreezeRange(1, 1)

        End If

        ' Header cells are shaded silver. Only non-numeric header text is bolded, so numeric
        ' headers such as 0.1 or temperatures keep a regular weight.
        For i As Integer = 0 To dove.RowCount
            dove(i, 0).BackColor = Drawing.Color.Silver
            If IsNumeric(dove(i, 0).Text) Then Continue For
            dove(i, 0).Font.Bold = True
        Next

        For i As Integer = 0 To dove.ColCount
            dove(0, i).BackColor = Drawing.Color.Silver
            If IsNumeric(dove(0, i).Text) Then Continue For
            dove(0, i).Font.Bold = True
        Next


        ' With row selection off and only cell clicks allowed, the user edits single cells rather
        ' than selecting whole rows.
        dove.ListBoxSelectionMode = SelectionMode.None
        dove.ControllerOptions = GridControllerOptions.ClickCells

        dove.EndUpdate()
    End Sub

    ''' <summary>
    ''' Writes the hot-side temperatures into row 1. Columns beyond the array length become static
    ''' and blank, which covers the padding when fewer than 4 temperatures exist.
    ''' </summary>
    Private Sub SistemaColonneTabelleEfficienza(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, ByVal TCalda As Double())
        On Error Resume Next


        For i As Integer = 1 To dove.ColCount

            If i <= TCalda.Length Then
                dove.ColStyles(i).CellType = GridCellTypeName.TextBox
                dove(1, i).Text = TCalda(i - 1).ToString("0.0")
            Else
                dove.ColStyles(i).CellType = GridCellTypeName.Static
                dove(1, i).Text = String.Empty
            End If
        Next


    End Sub

    ''' <summary>
    ''' Writes each cold-side temperature into column 0, shifted down one row, because row 1 already
    ''' holds the hot-side temperatures. TFredda(0) goes into row 2.
    ''' </summary>
    Private Sub SistemaRigheTabelleEfficienza(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, ByVal TFredda As Double())
        On Error Resume Next

        For r As Integer = 1 To TFredda.Length
            dove(r + 1, 0).BackColor = Drawing.Color.Silver
            dove(r + 1, 0).Text = TFredda(r - 1).ToString("0.0")
            dove(r + 1, 0).HorizontalAlignment = GridHorizontalAlignment.Right
            dove(r + 1, 0).Font.Bold = True
        Next

    End Sub


End Class
