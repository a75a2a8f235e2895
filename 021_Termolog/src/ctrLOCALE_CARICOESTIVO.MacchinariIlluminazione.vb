' Validates and saves the summer-load inputs of a room edited in this user control: design
' temperature and humidity, occupants, lighting and machinery lists, infiltration air, and the
' pre-cooling and pre-humidification settings. NewLoad stores the zone and owner, sets the button
' images and clears Modificato. The Mostra methods copy the room's lighting and machinery lists
' into grids, and ControlliCampi is meant to pass before Registra copies control values back into
' a clLocale_11300 object. Both ControlliCampi and Registra do nothing while Modificato is False,
' and Registra clears it again. Every method runs under On Error Resume Next, so a failing
' statement is skipped rather than raised.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi

Partial Public Class ctrLOCALE_CARICOESTIVO
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Returns True when nothing needs checking or every check passes; on the first failing field
    ''' it shows a message, brings that field's tab and control into view and returns False, so only
    ''' one problem is reported per call.
    ''' </summary>
    Public Function ControlliCampi() As Boolean
        On Error Resume Next

        ' An unmodified control is accepted without checks, matching Registra, which also saves
        ' nothing in that case.
        If Modificato = False Then Return True

        If IlLocale Is Nothing Then Return True

        Dim msgTitolo As String = My.Resources.Progetto_estivo

        ' Setting the function's return value here means every later Exit Function returns False
        ' without restating it.
        ControlliCampi = False

        'Controllo Temperatura estiva di progetto
        Dim isNumeric As Single = 0
        isNumeric = CSng(txtTProgetto_C.Value)

        If isNumeric <= 0 Then
            MsgBox(My.Resources.La_temperatura_estiva_di_proge, MsgBoxStyle.Information, msgTitolo)
            txtTProgetto_C.Focus()
            Return False
        End If

        'Controllo umidita
        isNumeric = 0
        isNumeric = CSng(txtUmidita_C.Value)

        ' Humidity is a percentage, accepted from 0 to 100 inclusive; after a failed conversion
        ' the 0 left in isNumeric falls inside this range and passes.
        If isNumeric < 0 Or isNumeric > 100 Then
            MsgBox(My.Resources.La_umidità_relativa_estiva_di_, MsgBoxStyle.Information, msgTitolo)
            txtUmidita_C.Focus()
            Return False
        End If

        'Se deve considerare il numero di persone specifico per il mese estivo in esame
        If chkSpecificaNPersone.Checked Then
            isNumeric = 0
            isNumeric = CSng(txtNPersone.Value)

            If isNumeric <= 0 Then
                MsgBox(My.Resources.E_necessario_inserire_il_numer, MsgBoxStyle.Information, msgTitolo)
                ' Switching tabs first makes the focused field visible, because it may sit on a
                ' page that is not shown.
                Me.TabControlESTIVO.SelectedTab = Me.TabPagePersone
                txtNPersone.Focus()
                Exit Function
            End If
        End If

        'Se il locale non è ILLUMINAZIONE ASSENTE d'estate
        If chkIll_Analitica.Checked Then
            'Controllo che ogni tipologia illuminazione sia completa dei campi richiesti
            If GridListaIlluminazione.RowCount = 0 Then
                MsgBox(My.Resources.E_necessario_inserire_le_tipol, MsgBoxStyle.Information, msgTitolo)
                Me.TabControlESTIVO.SelectedTab = Me.TabPageIlluminazione
                Exit Function
            Else
                ' Grid rows start at 1 because row 0 holds the column headers; columns 2 and 3 are
                ' the absorbed power and the quantity.
                For r As Integer = 1 To GridListaIlluminazione.RowCount
                    isNumeric = 0
                    isNumeric = CSng(GridListaIlluminazione(r, 2).Text)
                    If isNumeric <= 0 Then
                        ' The message is the row number concatenated between two resource strings,
                        ' so for the third row it reads as the first string, then 3, then the
                        ' second string.
                        MsgBox(My.Resources.E_necessario_inserire_l_assorb & r & My.Resources._delle_tipologie_di_illuminazi, MsgBoxStyle.Information, msgTitolo)
                        Me.TabControlESTIVO.SelectedTab = Me.TabPageIlluminazione
                        ' Places the current cell on the offending value without opening its
                        ' editor.
                        GridListaIlluminazione.CurrentCell.SetCurrentCellNoActivate(r, 2)
                        Exit Function
                    End If

                    isNumeric = 0
                    isNumeric = CSng(GridListaIlluminazione(r, 3).Text)
                    If isNumeric <= 0 Then
                        MsgBox(My.Resources.E_necessario_inserire_la_quant & r & My.Resources._delle_tipologie_di_illuminazi, MsgBoxStyle.Information, msgTitolo)
                        Me.TabControlESTIVO.SelectedTab = Me.TabPageIlluminazione
                        GridListaIlluminazione.CurrentCell.SetCurrentCellNoActivate(r, 3)
                        Exit Function
                    End If
                Next
            End If
        End If

        'Se il locale non ha MACCHINARI ASSENTI d'estate
        If chkMacch_Analitica.Checked Then
            'Controllo che ogni tipologia di macchinario sia completa dei campi richiesti
            If GridListaMacchinari.RowCount = 0 Then
                MsgBox(My.Resources.E_necessario_inserire_i_macchi, MsgBoxStyle.Information, msgTitolo)
                Me.TabControlESTIVO.SelectedTab = Me.TabPageMacchinari
                Exit Function
            Else
                ' Same rule as the lighting grid: each machine needs a power in column 2 and a
                ' quantity in column 3, both greater than zero.
                For r As Integer = 1 To GridListaMacchinari.RowCount
                    isNumeric = 0
                    isNumeric = CSng(GridListaMacchinari(r, 2).Text)
                    If isNumeric <= 0 Then
                        MsgBox(My.Resources.E_necessario_inserire_la_poten0 & r & My.Resources._dei_macchinari_presenti, MsgBoxStyle.Information, msgTitolo)
                        Me.TabControlESTIVO.SelectedTab = Me.TabPageMacchinari
                        GridListaMacchinari.CurrentCell.SetCurrentCellNoActivate(r, 2)
                        Exit Function
                    End If

                    isNumeric = 0
                    isNumeric = CSng(GridListaMacchinari(r, 3).Text)
                    If isNumeric <= 0 Then
                        MsgBox(My.Resources.E_necessario_inserire_la_quant & r & My.Resources._dei_macchinari_presenti, MsgBoxStyle.Information, msgTitolo)
                        Me.TabControlESTIVO.SelectedTab = Me.TabPageMacchinari
                        GridListaMacchinari.CurrentCell.SetCurrentCellNoActivate(r, 3)
                        Exit Function
                    End If
                Next
            End If
        End If

        ' An empty bypass factor gets its own message before the range check below.
        If txtBF.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor18, MsgBoxStyle.Information, msgTitolo)
            Me.TabControlESTIVO.SelectedTab = Me.TabPageAriaInfiltrazioni
            txtBF.Focus()
            Exit Function
        End If

        'Controlla che il fattore di by pass sia compreso tra 0 e 1
        isNumeric = 0
        isNumeric = CSng(txtBF.Value)

        ' The bypass factor is a fraction from 0 to 1 inclusive; for example 0.15 passes while 1.2
        ' or -0.1 is rejected.
        If isNumeric < 0 Or isNumeric > 1 Then
            MsgBox(My.Resources.Il_valore_del_fattore_di_by_pa, MsgBoxStyle.Information, msgTitolo)
            Me.TabControlESTIVO.SelectedTab = Me.TabPageAriaInfiltrazioni
            txtBF.Focus()
            Exit Function
        End If


        If chkPreRaff_ProgettoC.Checked Then
            If txtTProgetto_C_PreRaff.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor19, MsgBoxStyle.Information, msgTitolo)
                Me.TabControlESTIVO.SelectedTab = Me.TabPageAriaInfiltrazioni
                txtTProgetto_C_PreRaff.Focus()
                Exit Function
            Else
                isNumeric = 0
                isNumeric = CSng(txtTProgetto_C_PreRaff.Value)
                ' The pre-cooling temperature must not be below the summer design temperature:
                ' with a design value of 26, a pre-cooling value of 24 is rejected and 28 is
                ' accepted.
                If isNumeric < CDbl(txtTProgetto_C.Value) Then
                    MsgBox(My.Resources.Il_valore_di_pre_raffrescament, vbInformation, msgTitolo)
                    Me.TabControlESTIVO.SelectedTab = Me.TabPageAriaInfiltrazioni
                    txtTProgetto_C_PreRaff.Focus()
                    Exit Function
                End If
            End If
        End If

        If chkPreUm_ProgettoC.Checked Then
            If txtUmidita_C_PreUm.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor20, MsgBoxStyle.Information, msgTitolo)
                Me.TabControlESTIVO.SelectedTab = Me.TabPageAriaInfiltrazioni
                txtUmidita_C_PreUm.Focus()
                Exit Function
            Else
                isNumeric = 0
                isNumeric = CSng(txtUmidita_C_PreUm.Value)
                ' Likewise the pre-humidification humidity must be at least the design humidity;
                ' with 50 as design, 45 is rejected.
                If isNumeric < CDbl(txtUmidita_C.Value) Then
                    MsgBox(My.Resources.Il_valore_di_controllo_dell_um, vbInformation, msgTitolo)
                    Me.TabControlESTIVO.SelectedTab = Me.TabPageAriaInfiltrazioni
                    txtUmidita_C_PreUm.Focus()
                    Exit Function
                End If
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Copies every summer field from the controls into the given room and then clears Modificato;
    ''' it writes nothing when there are no changes or no room. The parameter shadows the control's
    ''' own IlLocale only inside this method, while SalvaIlluminazione and SalvaMacchinari fill the
    ''' lists of the control's IlLocale field.
    ''' </summary>
    Public Sub Registra(ByRef IlLocale As Archivi.Edificio.clLocale_11300)
        On Error Resume Next

        'Se non ho fatto modifiche esco altrimenti registro le modifiche
        If Me.Modificato = False Then Exit Sub

        If IlLocale Is Nothing Then Exit Sub

        IlLocale.TProgetto_C = txtTProgetto_C.Value

        ' Combo boxes are stored by SelectedIndex, so the order of their items must match the way
        ' the room object reads these values.
        IlLocale.cmbTipoAttivita = cmbTipoAttivita.SelectedIndex
        IlLocale.boolSpecificaNPersone = chkSpecificaNPersone.Checked
        IlLocale.NPersone = txtNPersone.Value
        IlLocale.boolConsideraContemporaneita = chkConsideraFattoreContemporaneita.Checked
        IlLocale.boolOccupazioneBreve = chkOccupazioneBreve.Checked
        ' Twenty-four hourly flags: hour g is read from grid row g + 1 in column 1, and a flag is
        ' set only when the cell text equals TESTO_Si exactly.
        For g As Integer = 0 To 23
            IlLocale.boolPersone_Presenti(g) = (GridPersonePresenti(1, g + 1).Text = TESTO_Si)
        Next

        'SEZIONE RIGUARDANTE LE ILLUMINAZIONI
        IlLocale.boolIll_Assente = chkIll_Assente.Checked
        IlLocale.boolIll_Analitica = chkIll_Analitica.Checked
        IlLocale.cmbIll_Densita = cmbIll_Densita.SelectedIndex

        For g As Integer = 0 To 23
            IlLocale.boolIll_Accesa(g) = (GridIlluminazioneAccesa(1, g + 1).Text = TESTO_Si)
        Next
        ' The lighting list is rebuilt from the grid in the middle of the lighting section, after
        ' the hourly flags.
        SalvaIlluminazione()
        IlLocale.TipoPrevalente_Ill = cmbTipologiaPrevalente_Ill.SelectedIndex

        'SEZIONE RIGUARDANTE I MACCHINARI
        IlLocale.boolMacch_Assente = chkMacch_Assenti.Checked
        IlLocale.boolMacch_Analitica = chkMacch_Analitica.Checked
        IlLocale.cmbMacch_Densita = cmbMacch_Densita.SelectedIndex
        For g As Integer = 0 To 23
            IlLocale.boolMacch_Accesa(g) = (GridMacchinariAccesi(1, g + 1).Text = TESTO_Si)
        Next

        SalvaMacchinari()

        'SEZIONE RIGUARDANTE L ARIA E  INFILTRAZIONI
        IlLocale.Umidita_C = txtUmidita_C.Value
        IlLocale.PortataAria_Inf = txtPortataAria_Inf.Value
        IlLocale.PortataAria_Est = txtPortataAria_Est.Value
        IlLocale.BF = txtBF.Value

        IlLocale.boolPreRaff_ProgettoC = chkPreRaff_ProgettoC.Checked
        IlLocale.TProgetto_C_PreRaff = txtTProgetto_C_PreRaff.Value
        IlLocale.boolPreUm_ProgettoC = chkPreUm_ProgettoC.Checked
        IlLocale.Umidita_C_PreUm = txtUmidita_C_PreUm.Value

        'Annullo la variabile delle modifiche
        Me.Modificato = False
    End Sub
    ''' <summary>
    ''' Loads the room's machinery list into the grid, one row per entry in list order, then moves
    ''' the current cell to the last row and refreshes the add and delete buttons.
    ''' </summary>
    Private Sub MostraMacchinari()
        On Error Resume Next

        ' BeginUpdate and EndUpdate bracket the bulk changes so the grid repaints once, at the
        ' end.
        GridListaMacchinari.BeginUpdate()

        ' Sizing the grid to the list first means the loop can address rows 1 to Count directly,
        ' and an empty list leaves no data rows.
        GridListaMacchinari.RowCount = IlLocale.listaMacchinari.Count

        Dim r As Integer

        For Each myStruct As Archivi.Edificio.clLocale_11300.STRUCT_MACCHINARI In IlLocale.listaMacchinari
            r += 1
            GridListaMacchinari(r, 1).Text = myStruct.Macchina
            GridListaMacchinari(r, 2).CellValue = myStruct.Potenza
            GridListaMacchinari(r, 3).CellValue = myStruct.Quantita
        Next

        ' With an empty list r stays 0 and the current cell is not moved, since row 0 is the
        ' header.
        If r > 0 Then GridListaMacchinari.CurrentCell.SetPositionNoActivate(r, 1)

        GridListaMacchinari.EndUpdate()
        GridListaMacchinari.Refresh()

        AbilitaDisabilita_BottoniMacchinari()
    End Sub
    ''' <summary>
    ''' Mirrors MostraMacchinari for lighting, turning each entry's type enum into its display text
    ''' through Stringa_TipologiaIlluminazione before writing power and quantity.
    ''' </summary>
    Private Sub MostraIlluminazione()
        On Error Resume Next

        GridListaIlluminazione.BeginUpdate()

        GridListaIlluminazione.RowCount = IlLocale.listaIlluminazione.Count

        Dim r As Integer = 0

        For Each myStruct As Archivi.Edificio.clLocale_11300.STRUCT_ILLUMINAZIONE In IlLocale.listaIlluminazione
            r += 1
            'Seleziono la tipologia di illuminazione
            Select Case myStruct.Tipologia
                Case Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Incandescenza
                    GridListaIlluminazione(r, 1).Text = Archivi.Edificio.clLocale_11300.Stringa_TipologiaIlluminazione(Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Incandescenza)
                Case Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Alogena
                    GridListaIlluminazione(r, 1).Text = Archivi.Edificio.clLocale_11300.Stringa_TipologiaIlluminazione(Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Alogena)
                Case Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza
                    GridListaIlluminazione(r, 1).Text = Archivi.Edificio.clLocale_11300.Stringa_TipologiaIlluminazione(Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza)
                Case Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza
                    GridListaIlluminazione(r, 1).Text = Archivi.Edificio.clLocale_11300.Stringa_TipologiaIlluminazione(Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza)
            End Select

            GridListaIlluminazione(r, 2).CellValue = myStruct.Assorbimento
            GridListaIlluminazione(r, 3).CellValue = myStruct.Quantita
        Next

        If r > 0 Then GridListaIlluminazione.CurrentCell.SetPositionNoActivate(r, 1)

        GridListaIlluminazione.EndUpdate()
        GridListaIlluminazione.Refresh()

        AbilitaDisabilita_BottoniIlluminazione()
    End Sub
    ''' <summary>
    ''' Rebuilds the room's machinery list from scratch: the list is cleared and one structure is
    ''' added per grid row, in row order, so deleted rows disappear and row order becomes list
    ''' order.
    ''' </summary>
    Private Sub SalvaMacchinari()
        On Error Resume Next

        IlLocale.listaMacchinari.Clear()

        Dim righe As Integer = GridListaMacchinari.RowCount

        For r As Integer = 1 To righe
            Dim MyStruct As Archivi.Edificio.clLocale_11300.STRUCT_MACCHINARI
            MyStruct = New Archivi.Edificio.clLocale_11300.STRUCT_MACCHINARI
            MyStruct.Macchina = GridListaMacchinari(r, 1).Text

            ' Empty cells are set to 0 before being read, so a blank power or quantity is stored
            ' as 0 rather than left unset.
            If GridListaMacchinari(r, 2).Text = "" Then GridListaMacchinari(r, 2).CellValue = 0
            If GridListaMacchinari(r, 3).Text = "" Then GridListaMacchinari(r, 3).CellValue = 0

            MyStruct.Potenza = GridListaMacchinari(r, 2).CellValue
            MyStruct.Quantita = GridListaMacchinari(r, 3).CellValue
            IlLocale.listaMacchinari.Add(MyStruct)
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the lighting list the same way, mapping each row's display text back to the type
    ''' enum by comparing it with Stringa_TipologiaIlluminazione for each type.
    ''' </summary>
    Private Sub SalvaIlluminazione()
        On Error Resume Next

        IlLocale.listaIlluminazione.Clear()

        Dim righe As Integer = GridListaIlluminazione.RowCount

        For r As Integer = 1 To righe
            Dim MyStruct As Archivi.Edificio.clLocale_11300.STRUCT_ILLUMINAZIONE
            MyStruct = New Archivi.Edificio.clLocale_11300.STRUCT_ILLUMINAZIONE
            ' If the text matches none of the type strings, Tipologia keeps the value it has in a
            ' newly created structure.
            Select Case GridListaIlluminazione(r, 1).Text
                Case Archivi.Edificio.clLocale_11300.Stringa_TipologiaIlluminazione(Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Incandescenza)
                    MyStruct.Tipologia = Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Incandescenza
                Case Archivi.Edificio.clLocale_11300.Stringa_TipologiaIlluminazione(Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Alogena)
                    MyStruct.Tipologia = Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Alogena
                Case Archivi.Edificio.clLocale_11300.Stringa_TipologiaIlluminazione(Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza)
                    MyStruct.Tipologia = Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza
                Case Archivi.Edificio.clLocale_11300.Stringa_TipologiaIlluminazione(Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza)
                    MyStruct.Tipologia = Archivi.Edificio.clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza
            End Select
            If GridListaIlluminazione(r, 2).Text = "" Then GridListaIlluminazione(r, 2).CellValue = 0
            If GridListaIlluminazione(r, 3).Text = "" Then GridListaIlluminazione(r, 3).CellValue = 0

            MyStruct.Assorbimento = GridListaIlluminazione(r, 2).CellValue
            MyStruct.Quantita = GridListaIlluminazione(r, 3).CellValue
            IlLocale.listaIlluminazione.Add(MyStruct)
        Next
    End Sub
    ''' <summary>
    ''' Add is allowed only while there are fewer than five rows; Delete needs at least one row and
    ''' a current cell below the header row 0.
    ''' </summary>
    Private Sub AbilitaDisabilita_BottoniIlluminazione()
        On Error Resume Next

        btnIlluminazione_Nuovo.Enabled = GridListaIlluminazione.RowCount < 5
        ' VB's And evaluates both sides, so CurrentCell.RowIndex is read even when the grid is
        ' empty.
        btnIlluminazione_Elimina.Enabled = GridListaIlluminazione.RowCount > 0 And GridListaIlluminazione.CurrentCell.RowIndex > 0
    End Sub

    Private Sub AbilitaDisabilita_BottoniMacchinari()
        On Error Resume Next

        btnMacchinari_Nuovo.Enabled = GridListaMacchinari.RowCount < 5
        btnMacchinari_Elimina.Enabled = GridListaMacchinari.RowCount > 0 And GridListaMacchinari.CurrentCell.RowIndex > 0
    End Sub
    ''' <summary>
    ''' Entry point for loading the control: stores the zone and owner, assigns the add and delete
    ''' icons, runs Inizializza and then marks the control unmodified.
    ''' </summary>
    Public Sub NewLoad(ByVal _Owner As Windows.Forms.Control, ByVal folder As String, ByVal Ledificio As Archivi.Edificio.Edificio, ByVal _Zona As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next

        ZR = _Zona
        Owner = _Owner

        btnIlluminazione_Nuovo.Image = Archivi.My.Resources.aggiungi_16
        btnMacchinari_Nuovo.Image = Archivi.My.Resources.aggiungi_16
        btnIlluminazione_Elimina.Image = Archivi.My.Resources.elimina_16
        btnMacchinari_Elimina.Image = Archivi.My.Resources.elimina_16

        Inizializza()
        ' Clearing Modificato after Inizializza means the control starts unmodified, so
        ' ControlliCampi and Registra do nothing until Modificato is set again.
        Modificato = False
    End Sub

    ''' <summary>
    ''' Resets one of the two list grids to an empty, three-column layout; the header texts and cell
    ''' types depend on which grid is passed, and any other grid gets only the shared styling.
    ''' </summary>
    Private Sub PulisciGrigliaIlluminazioneMacchinari(ByVal grid As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        grid.BeginUpdate()

        TERMOLOG.Strumenti.Griglia.initGriglia(grid, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(213, 220, 226)))
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(grid)
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(grid)

        grid.ColCount = 3
        ' Starting with no rows leaves the Mostra methods to size the grid from the room's lists.
        grid.RowCount = 0

        grid.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        grid.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        ' Column 0 is the row-header column and is hidden, so the data columns 1 to 3 are the only
        ' visible ones.
        grid.HideCols(0) = True

        grid.ListBoxSelectionMode = SelectionMode.One

        grid.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        ' Borders on the first and last visible columns frame the grid, because column 0 is
        ' hidden.
        grid.ColStyles(grid.ColCount).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        grid.BackColor = Color.White
        grid.Properties.BackgroundColor = Color.White
        grid.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NextRow

        If grid Is GridListaIlluminazione Then
            grid(0, 1).Text = My.Resources.Tipologia
            grid.ColStyles(1).CellValueType = GetType(String)
            grid.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            ' The type column is an exclusive drop-down filled from itemsTipologia, so users
            ' choose from the list rather than typing; SalvaIlluminazione only recognises text
            ' that equals one of the Stringa_TipologiaIlluminazione values.
            grid.Model.ColStyles(1).CellType = "ComboBox"
            grid.ColStyles(1).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
            grid.ColStyles(1).ChoiceList = itemsTipologia

            grid(0, 2).Text = My.Resources.Assorbimento_W
            ' Values are stored as Double, but the "#,##0" format shows them as whole numbers with
            ' thousands separators, for example 1234.6 shown as 1,235.
            grid.ColStyles(2).CellValueType = GetType(Double)
            grid.ColStyles(2).Format = "#,##0"

            grid(0, 3).Text = My.Resources.Quantità
            grid.ColStyles(3).CellValueType = GetType(Double)
            grid.ColStyles(3).Format = "#,##0"

        ElseIf grid Is GridListaMacchinari Then
            grid(0, 1).Text = My.Resources.Macchina
            grid.ColStyles(1).CellValueType = GetType(String)
            grid.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

            grid(0, 2).Text = My.Resources.Potenza_W
            grid.ColStyles(2).CellValueType = GetType(Double)
            grid.ColStyles(2).Format = "#,##0"

            grid(0, 3).Text = My.Resources.Quantità
            grid.ColStyles(3).CellValueType = GetType(Double)
            grid.ColStyles(3).Format = "#,##0"
        End If

        ' Column 1 takes whatever width is left after the two fixed 100-pixel columns: a 500-pixel
        ' grid gives a 300-pixel first column.
        grid.Model.ColWidths.SetSize(1, grid.Width - 200)
        grid.Model.ColWidths.SetSize(2, 100)
        grid.Model.ColWidths.SetSize(3, 100)

        grid.EndUpdate()
    End Sub

End Class
