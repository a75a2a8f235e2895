' Part of a WinForms user control for one heated zone's emission section. It handles three things:
' the zone design power, a read-only grid of hydronic emission terminals, and a structures grid
' whose description fills in a U value and an id. ChkRicavaDaTerminaliEmissione_Idronico switches
' between two modes: manual entry, where the CalcolaFieDes link is active, and terminal-derived
' values that CalcolaSommaTerminali_Fi_e_Des writes into locked fields. Terminal edits change
' pCollTerminaliEmissione first; MostraTabella_TerminaliEmissione then rebuilds the grid from it
' and the totals are recomputed. Every routine uses On Error Resume Next, so a failing statement
' is skipped and the next one still runs.
Imports System.Windows.Forms
Imports RensaTra
Imports RensaTra.Controlli
Imports Syncfusion.Windows.Forms.Grid
Imports RensaTra.HelperUserControl.HelperTextBox
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Math
Imports TERMOLOG.Archivi.ClGlobal
Imports System.Drawing
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO
Imports Syncfusion.Drawing


Partial Public Class ctrZONA_Emissione_2013
    Inherits UserControl

#Region "FUNZIONI PUBBLICHE esterne al componente"
    ''' <summary>
    ''' Shared, so it can be called without an instance. If the project has winter design
    ''' calculation enabled, it runs the winter calculation for this one zone and reads back the
    ''' value, passing the zone id as text for both source and target. Otherwise it builds the zone
    ''' envelope from the zone GUID and takes the certifiers' peak-power estimate. The result starts
    ''' at 0 and stays 0 if every call fails.
    ''' </summary>
    Public Shared Function CalcolaFieDes(Edificio As Archivi.Edificio.Edificio, progettoCorrente As clProgetto, folderTemp As String, ID_ZR As Integer) As Double
        On Error Resume Next
        Dim FIdes As Double = 0
        If (progettoCorrente.HO_CalcoloProgetto_Invernale) Then

            ' The zone calculation is invoked before the read-back below, both scoped to the
            ' single heated zone.
            cl11300.Calcola_ProgettoInvernale(ID_ZR.ToString(), E_QUANTO_CALCOLO.Una_Zona_Riscaldata, Edificio, progettoCorrente, folderTemp)
            FIdes = cl11300_2017.Epix5_Recupera_FIhl_ProgettoInvernale_2013(ID_ZR.ToString(), E_QUANTO_CALCOLO.Una_Zona_Riscaldata, ID_ZR.ToString(), E_QUANTO_CALCOLO.Una_Zona_Riscaldata, Edificio, progettoCorrente, folderTemp)

        Else
            Dim cINVOLUCRO As clInvolucro = mdRisultati11300.CalcolaInvolucro(progettoCorrente.IstanzaProprieta.GetGUIDZona(ID_ZR), E_QUANTO_CALCOLO.Una_Zona_Riscaldata, Edificio, progettoCorrente, folderTemp)
            FIdes = clInvolucro.Calcola_PotenzaDiPicco_Certificatori_DaCalcolo_INVOLUCRO(progettoCorrente, cINVOLUCRO.ZoneRiscaldate_INV, Nothing)
            ' The envelope object is only needed for the peak-power call and is released right
            ' after it.
            cINVOLUCRO = Nothing
        End If

        ' Any non-numeric result, for example NaN from the calculation, is returned as 0 rather
        ' than shown in the power box.
        If (Not isNumero(FIdes)) Then FIdes = 0
        Return FIdes
    End Function
#End Region

    Private Sub LinkLabel_CalcolaFieDes_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_CalcolaFieDes.LinkClicked
        On Error Resume Next
        ' Uses the global building, project and temp folder with the current zone's id, writes the
        ' result into the zone power box and marks the control as modified.
        txtFi_des_Zona.TextBox.Value = CalcolaFieDes(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, Me.pZonaConLocali.Id)
        FlipModificato(True)
    End Sub

    Private Sub ChkRicavaDaTerminaliEmissione_Idronico_CheckedChanged(sender As Object, e As EventArgs) Handles ChkRicavaDaTerminaliEmissione_Idronico.CheckedChanged
        On Error Resume Next
        ' Toggling the checkbox only switches which fields are editable; the terminal totals are
        ' written by CalcolaSommaTerminali_Fi_e_Des.
        Sistema_Fi_des()
    End Sub

#Region "GRIGLIA"

    Private Sub GridStrutture_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles GridStrutture.CurrentCellKeyPress
        On Error Resume Next
        FlipModificato(True)
        Dim gridTemp As GridControl = CType(sender, Syncfusion.Windows.Forms.Grid.GridControl)
        ' Only columns after 2 get separator remapping, so the description in column 1 and the
        ' value in column 2 are typed as they come.
        If gridTemp.CurrentCell.ColIndex > 2 Then
            If (e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(","))) Then
                ' A '.' or ',' that is not the program's decimal separator is swallowed, and the
                ' proper separator is appended to the end of the cell text instead. For example,
                ' with separator "," typing "." after "12" gives "12,". The separator is appended
                ' at the end whatever the caret position.
                If Not Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                    e.Handled = True
                    ' TextBox.SelectionStart e SelectionLength non funzionano sulla textbox della cella
                    ' bisogna intervenire sulla textbox della griglia
                    Dim txtTemp As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = gridTemp.CurrentCell.Renderer
                    txtTemp.ControlText = txtTemp.ControlText & Strumenti.Programma.Sep_Dec
                    ' Moves the caret to the end of the text so typing continues after the
                    ' appended separator.
                    txtTemp.TextBox.SelectionStart = txtTemp.TextBox.TextLength
                    txtTemp.TextBox.SelectionLength = 1
                End If
            End If
        End If
    End Sub

    Private Sub GridStrutturePavimento_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles GridStrutture.CurrentCellCloseDropDown
        On Error Resume Next
        FlipModificato(True)
        Dim cella As Syncfusion.Windows.Forms.Grid.GridCurrentCell = GridStrutture.CurrentCell
        Dim riga As Integer = cella.RowIndex
        Dim DES As String = ""
        ' Only a drop-down closed on column 1 (description) yields a name; for other columns DES
        ' stays empty and no cell is written.
        Select Case cella.ColIndex
            Case 1  'DESCRIZIONE
                DES = cella.Renderer.ControlText
        End Select
        Dim pContoTermico As Double
        Dim pIDelem_Termolog As Integer
        If DES <> "" Then
            ' The ByRef locals start at 0, so a name matching no opaque structure writes 0 into
            ' the U column (2) and the id column (5).
            DammiInfo_Struttura_Tramite_Descrizione(DES, pContoTermico, pIDelem_Termolog)

            GridStrutture.Item(riga, 2).CellValue = pContoTermico
            GridStrutture.Item(riga, 5).CellValue = pIDelem_Termolog

        End If
        ' Lets pending window messages run before the grid is repainted with the new values.
        Application.DoEvents()
        GridStrutture.Refresh()
    End Sub

    ''' <summary>
    ''' Fills row nRiga with defaults: the first opaque-structure name from pItemsOPACA, its U in
    ''' column 2 and id in column 5, 100 in column 4 and 50 in column 3.
    ''' </summary>
    Private Sub RigaStruttura_Default(nRiga As Integer)
        On Error Resume Next
        Dim descrizione As String = pItemsOPACA(0)
        GridStrutture(nRiga, 1).Text = descrizione
        Dim pContoTermico As Double
        Dim pIDelem_Termolog As Integer
        DammiInfo_Struttura_Tramite_Descrizione(descrizione, pContoTermico, pIDelem_Termolog)
        GridStrutture(nRiga, 2).CellValue = pContoTermico
        GridStrutture(nRiga, 5).CellValue = pIDelem_Termolog
        GridStrutture(nRiga, 4).CellValue = 100
        Dim opaca As New Archivi.Elementi.Opaca
        opaca.RetrieveFromId(ClGlobal.File_DB, pIDelem_Termolog, False, Nothing)
        GridStrutture(nRiga, 3).CellValue = 50
    End Sub

    ''' <summary>
    ''' Column 0 is hidden. Columns 1–6 hold name, power in W, supply and return temperature, mass
    ''' flow and element count. Column 7 carries each terminal's GUID, hidden, and the delete
    ''' handler uses it as the key into the collection.
    ''' </summary>
    Private Sub InizializzaTabella_TerminaliEmissione()
        On Error Resume Next
        GridTerminali.BeginUpdate()
        Strumenti.Griglia.initGriglia(Me.GridTerminali, Color.White, New BrushInfo(Color.FromArgb(224, 224, 224)))
        Strumenti.Griglia.PulisciGriglia(Me.GridTerminali)
        Strumenti.Griglia.GrigliaDefaultAlignRight(Me.GridTerminali)
        'Il motivo della altezza riga impostata a 120 come default, era perchè le celle contenevano una combo
        'Adesso con le combo non ci lavoriamo più quindi 20
        Me.GridTerminali.DefaultRowHeight = 20
        Me.GridTerminali.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.GridTerminali.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.GridTerminali.VScrollBehavior = GridScrollbarMode.Automatic
        Me.GridTerminali.HScrollBehavior = GridScrollbarMode.Automatic
        Me.GridTerminali.HScroll = False
        Me.GridTerminali.AutoScrolling = System.Windows.Forms.ScrollBars.Vertical
        Me.GridTerminali.NumberedRowHeaders = True
        Me.GridTerminali.HideCols.SetRange(0, 0, True)
        'STADIO INIZIALE DEFINISCO LE COLONNE E LE RIGHE DI DEFAULT
        Me.GridTerminali.ColCount = 7
        Me.GridTerminali.RowCount = 0
        Me.GridTerminali(0, 1).Text = My.Resources.Resources.Nome0
        Me.GridTerminali.ColStyles(1).CellValueType = GetType(String)
        Me.GridTerminali.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        Me.GridTerminali(0, 2).Text = My.Resources.Resources.Potenza_W
        Me.GridTerminali.ColStyles(2).CellValueType = GetType(Single)
        Me.GridTerminali.ColStyles(2).Format = "#,##0"
        Me.GridTerminali.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.GridTerminali(0, 3).Text = "Tm [°C]"
        Me.GridTerminali.ColStyles(3).CellValueType = GetType(Single)
        Me.GridTerminali.ColStyles(3).Format = "#,##0.0"
        Me.GridTerminali.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.GridTerminali(0, 4).Text = "Tr [°C]"
        Me.GridTerminali.ColStyles(4).CellValueType = GetType(Single)
        Me.GridTerminali.ColStyles(4).Format = "#,##0.0"
        Me.GridTerminali.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.GridTerminali(0, 5).Text = "m [kg/s]"
        Me.GridTerminali.ColStyles(5).CellValueType = GetType(Single)
        Me.GridTerminali.ColStyles(5).Format = "#,##0.0000"
        Me.GridTerminali.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Right
        Me.GridTerminali(0, 6).Text = "N°elem."
        Me.GridTerminali.ColStyles(6).CellValueType = GetType(Single)
        Me.GridTerminali.ColStyles(6).Format = "#,##0.0"
        Me.GridTerminali.ColStyles(6).HorizontalAlignment = GridHorizontalAlignment.Right

        'NASCONDO LE COLONNE DEL GUID
        Me.GridTerminali(0, 7).Text = ""
        Me.GridTerminali.ColStyles(7).CellValueType = GetType(String)

        ' The Static cell type stops in-place editing in every cell; terminals change only through
        ' the toolbar buttons.
        Me.GridTerminali.BaseStylesMap("Standard").StyleInfo.CellType = "Static"

        Me.GridTerminali.HideCols.SetRange(7, 7, True)
        Resize_GridTerminali()

        Me.GridTerminali.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Solid, Color.Silver)

        Me.GridTerminali.RowStyles(0).Borders.Top() = New Syncfusion.Windows.Forms.Grid.GridBorder(GridBorderStyle.Solid, Color.Silver)
        ' Disables horizontal scrolling after sizing, overriding the Automatic setting made
        ' earlier in this routine.
        Me.GridTerminali.HScrollBehavior = GridScrollbarMode.Disabled
        AbilitazioneBottoni_GridTerminali()
        Me.GridTerminali.EndUpdate()
        Me.GridTerminali.Refresh()
    End Sub

    ''' <summary>
    ''' For air systems the power box is always editable, and the routine returns before touching
    ''' the temperature boxes or the link. For hydronic systems the checkbox decides: unchecked
    ''' unlocks temperatures, power and the calculation link; checked locks and greys them and
    ''' highlights the terminals label as the source.
    ''' </summary>
    Private Sub Sistema_Fi_des()
        On Error Resume Next
        If Me.pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then
            Me.txtFi_des_Zona.Enabled = True
            Me.txtFi_des_Zona.BackColor = Color.White
            Me.txtFi_des_Zona.Highlighted = True
            Me.lblTerminali.Highlighted = False

            Exit Sub
        End If
        If Me.ChkRicavaDaTerminaliEmissione_Idronico.Checked = False Then
            Me.txtTeta_f_des.Enabled = True
            Me.txtTeta_r_des.Enabled = True
            Me.txtFi_des_Zona.Enabled = True
            Me.txtFi_des_Zona.BackColor = Color.White
            Me.txtFi_des_Zona.Highlighted = True
            Me.lblTerminali.Highlighted = False

            ' Focus goes to the power box because in this mode the user is expected to type it or
            ' use the link.
            txtFi_des_Zona.Focus()

            LinkLabel_CalcolaFieDes.Enabled = True

        Else
            Me.txtTeta_f_des.Enabled = False
            Me.txtTeta_r_des.Enabled = False
            Me.txtFi_des_Zona.Enabled = False
            Me.txtFi_des_Zona.BackColor = Color.WhiteSmoke
            Me.txtFi_des_Zona.Highlighted = False
            Me.lblTerminali.Highlighted = True
            LinkLabel_CalcolaFieDes.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless the values are derived from terminals. It sums every terminal's Fi_des
    ''' into the zone power and takes the highest supply and the highest return temperature among
    ''' them. For example, terminals of 1000 W at 70/55 °C and 500 W at 80/60 °C give 1500 W, 80 °C
    ''' and 60 °C.
    ''' </summary>
    Private Sub CalcolaSommaTerminali_Fi_e_Des()
        On Error Resume Next
        If Not ChkRicavaDaTerminaliEmissione_Idronico.Checked Then

            Exit Sub
        End If
        ' With no terminals the zone power is reset to 0. The temperatures keep their values, as
        ' the checks want at least 18 °C in these locked fields.
        If pCollTerminaliEmissione.Count = 0 Then
            txtFi_des_Zona.TextBox.Value = 0
            Exit Sub
        End If
        Dim FiDes_ As Double
        Dim TMinFiDes_ As Double
        Dim TRitMinFiDes_ As Double
        For Each terminale In pCollTerminaliEmissione
            FiDes_ = FiDes_ + terminale.Fi_des
            ' Max starts from 0, so the temperatures shown are never below 0 while at least one
            ' terminal exists.
            TMinFiDes_ = Max(TMinFiDes_, terminale.T_mandata)
            TRitMinFiDes_ = Max(TRitMinFiDes_, terminale.T_ritorno)
        Next
        txtFi_des_Zona.TextBox.Value = FiDes_
        txtTeta_f_des.Value = TMinFiDes_
        txtTeta_r_des.Value = TRitMinFiDes_

    End Sub

    ''' <summary>
    ''' Clears and refills the grid in collection order, so row n shows item n-1. Each terminal is
    ''' recalculated for heating service at the zone's internal heating temperature before its
    ''' power, temperatures and flow are read, so the grid never shows stale values.
    ''' </summary>
    Private Sub MostraTabella_TerminaliEmissione()
        On Error Resume Next
        GridTerminali.BeginUpdate()
        GridTerminali.RowCount = 0
        For Each terminale In pCollTerminaliEmissione
            GridTerminali.RowCount += 1
            terminale.Calcola(E_SERVIZIO.H, pZonaConLocali.TempIntRiscaldamento)

            GridTerminali(GridTerminali.RowCount, 1).Text = ControlliStringhe.controlloStringaDaVisualizzare(Trim(terminale.Nome))
            ' The Grafico flag is kept in column 1's Tag; the delete handler reads it to refuse
            ' removing such terminals.
            GridTerminali(GridTerminali.RowCount, 1).Tag = terminale.Grafico
            GridTerminali(GridTerminali.RowCount, 2).CellValue = terminale.Fi_des
            GridTerminali(GridTerminali.RowCount, 3).CellValue = terminale.T_mandata
            GridTerminali(GridTerminali.RowCount, 4).CellValue = terminale.T_ritorno
            GridTerminali(GridTerminali.RowCount, 5).CellValue = terminale.Portata_massica_progetto
            GridTerminali(GridTerminali.RowCount, 6).CellValue = terminale.CoeffMolt
            GridTerminali(GridTerminali.RowCount, 7).Text = terminale.GUID
            ' Terminals with Grafico set are drawn in blue with an explanatory tooltip.
            If terminale.Grafico Then
                GridTerminali.RowStyles(GridTerminali.RowCount).CellTipText = My.Resources.Resources.Terminale_introdotto_da_input_
                GridTerminali.RowStyles(GridTerminali.RowCount).TextColor = Color.RoyalBlue
            End If


        Next
        GridTerminali.EndUpdate()
        ' Button states are refreshed after every rebuild because they depend on the rows now
        ' present.
        AbilitazioneBottoni_GridTerminali()
    End Sub

    ''' <summary>
    ''' Scans project structures 1 to gb_numStrutture and stops at the first opaque one whose name
    ''' matches exactly. U and id are returned through ByRef; if nothing matches, both keep the
    ''' caller's values.
    ''' </summary>
    Private Function DammiInfo_Struttura_Tramite_Descrizione(nomeStruttura As String, ByRef U As Double, ByRef IDStruttura As Integer) As Double
        On Error Resume Next
        Dim j As Integer
        With prog.IstanzaProprieta
            For j = 1 To .gb_numStrutture
                With .gb_Strutture(j)
                    If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And .Nome = nomeStruttura Then
                        U = .U
                        IDStruttura = CInt(.id)
                        Exit For
                    End If
                End With
            Next j
        End With

    End Function

#End Region


#Region "INIZIALIZZAZIONE"
    Public Sub New()
        ' The terminal collection is created before InitializeComponent and initForm, so both run
        ' with it already in place.
        pCollTerminaliEmissione = New cl_Ramificazione_Collezione_TerminaleEmissione

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        Me.initForm()
    End Sub

    Private Sub initForm()
        On Error Resume Next
        ' Three panels are registered with the change listener. Listening is suspended while
        ' defaults such as 80/65 °C and the first combo entry are set, then re-enabled at the end
        ' of initForm, so setup is not recorded as a user edit.
        dataListener = New DataChangeListener
        dataListener.RegistraControllo(Me.ExpandablePanel_H)
        dataListener.RegistraControllo(Me.ExpandablePanel_AusiliariElettrici)
        dataListener.RegistraControllo(Me.ExpandablePanel_TerminaliEmissione)
        dataListener.SospendiListener()

        Me.btnNuova_Struttura.Image = My.Resources.aggiungi_16
        Me.btnNuova_Struttura.ToolTipText = My.Resources.Aggiunge_una_struttura_all_ele
        Me.btnElimina_Struttura.Image = Archivi.My.Resources.Resources.elimina_16
        Me.btnElimina_Struttura.ToolTipText = My.Resources.Elimina_la_struttura_seleziona
        Me.btnNuovo_Terminale.Image = My.Resources.aggiungi_16
        Me.btnNuovo_Terminale.ToolTipText = My.Resources.Aggiunge_un_terminale_di_emiss
        Me.btnModifica_Terminale.Image = Archivi.My.Resources.Resources.modifica_16
        Me.btnModifica_Terminale.ToolTipText = My.Resources.Modifica_il_terminale_di_emiss
        Me.btnDuplica_Terminale.Image = Archivi.My.Resources.Resources.duplica_16
        Me.btnDuplica_Terminale.ToolTipText = My.Resources.Duplica_il_terminale_di_emissi
        Me.btnElimina_Terminale.Image = Archivi.My.Resources.Resources.elimina_16
        Me.btnElimina_Terminale.ToolTipText = My.Resources.Elimina_il_terminale_di_emissi
        Me.btnCopiaTerminaliDa.Image = Archivi.My.Resources.Resources.duplica_16

        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        Me.ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiatta

        RibbonControl.initExpandable(Me.ExpandablePanel_H, True, False, True)
        RibbonControl.initExpandable(Me.ExpandablePanel_AusiliariElettrici, True, False, True)
        RibbonControl.initExpandable(Me.ExpandablePanel_TerminaliEmissione, True, False, True)
        RibbonControl.initExpandable(Me.ExpandablePanel_PortateAria, True, False, True)

        ExpandablePanel_H.ExpandButtonVisible = False
        ExpandablePanel_AusiliariElettrici.ExpandButtonVisible = False
        ExpandablePanel_TerminaliEmissione.ExpandButtonVisible = False
        ExpandablePanel_PortateAria.ExpandButtonVisible = False
        ExpandablePanel_H.ExpandOnTitleClick = False
        ExpandablePanel_AusiliariElettrici.ExpandOnTitleClick = False
        ExpandablePanel_TerminaliEmissione.ExpandOnTitleClick = False
        ExpandablePanel_PortateAria.ExpandOnTitleClick = False

        tipApplicaTutte.SetMsgTip(Strumenti.Programma.File_Tooltip, "000067_ClimaInv_Applicatutte", Strumenti.Programma.Folder_ImmaginiHelp)
        tip11300.SetMsgTip(Strumenti.Programma.File_Tooltip, "000064_ClimaInv_Radiatori", Strumenti.Programma.Folder_ImmaginiHelp)
        tipStrutture.SetMsgTip(Strumenti.Programma.File_Tooltip, "000065_ClimaInv_Pannelliradianti", Strumenti.Programma.Folder_ImmaginiHelp)
        TipTerminali.SetMsgTip(Strumenti.Programma.File_Tooltip, "000167_ClimaInv_PotenzaTerminali", Strumenti.Programma.Folder_ImmaginiHelp)
        tipPortateVentilazione.SetMsgTip(Strumenti.Programma.File_Tooltip, "000066_ClimaInv_Sistemaaria", Strumenti.Programma.Folder_ImmaginiHelp)

        InitNumericTextbox(Me.txtTeta_f_des, 100, 1, 0)
        InitNumericTextbox(Me.txtTeta_r_des, 100, 1, 0)
        InitNumericTextbox(Me.lblDeltaTeta_des, 100, 1, 0)
        InitNumericTextbox(Me.txtFi_des_Zona.TextBox, 1000000, Strumenti.Formattazione.DecimaliW, 0)
        InitNumericTextbox(Me.txtPotenzaAusiliari_11300, 1000000, Strumenti.Formattazione.DecimaliW, 0)
        InitNumericTextbox(Me.txtGH2O, 1000000, 3, 0)
        InitNumericTextbox(Me.txtWdir, 1000000, 2, 0)
        InitNumericTextbox(Me.txtWind, 1000000, 2, 0)

        Me.lblStrutture.Text = My.Resources.Strutture_con_stratigrafia
        Me.lblTerminali.Text = My.Resources.Terminali
        ' Default design supply and return temperatures. A first new terminal copies them.
        txtTeta_f_des.Value = 80
        txtTeta_r_des.Value = 65
        Me.GridStrutture.ShowDisabledGridAsGray = True
        Me.GridTerminali.ShowDisabledGridAsGray = True

        Me.cmbSerieParallelo.BeginUpdate()
        cmbSerieParallelo.Items.Add("Serie")
        cmbSerieParallelo.Items.Add("Parallelo")
        cmbSerieParallelo.SelectedIndex = 0
        cmbSerieParallelo.EndUpdate()

        Inizializza_ListViewPortate()
        dataListener.AttivaListener()
    End Sub
#End Region

#Region "Combo DESCRIZIONE minore 4 "
    ''' <summary>
    ''' Maps the combo text to the enum, then updates the panels. For hydronic systems it suggests
    ''' supply and return temperatures, and it re-checks which electrical auxiliaries apply.
    ''' </summary>
    Private Sub cmbDescrizione_Minore4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDescrizione_Minore4.SelectedIndexChanged
        On Error Resume Next
        pSelezione_Hminore4 = cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaStringAEnum(Me.cmbDescrizione_Minore4.Text)
        Pannelli()
        If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then
            Idronico_Suggerisci_TMandata_TRitorno_Minore4()
        End If
        ControlloPossibilita_AusiliariElettrici()


    End Sub
#End Region

#Region "Combo11300"

    Private Sub cmbPortataAria_11300_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPortataAria_11300.SelectedIndexChanged
        On Error Resume Next
        ' A new air-flow choice changes the auxiliary power, so it is recalculated at once.
        CalcolaPotenzeAusiliari_11300()
    End Sub
#End Region

#Region "Nuovo Terminale di Emissione"
    ''' <summary>
    ''' When terminals exist, the last one is cloned; the clone replaces the object built just
    ''' above, so name, temperatures and regulation flag come from that last terminal. Otherwise a
    ''' radiator-type default is built from the current design temperatures.
    ''' </summary>
    Private Sub btnNuovo_Terminale_Click(sender As Object, e As EventArgs) Handles btnNuovo_Terminale.Click
        On Error Resume Next
        Dim terminale As New cl_Ramificazione_TerminaleEmissione
        terminale.Nome = cl_Ramificazione_TerminaleEmissione.CreaNome_Default(pCollTerminaliEmissione.Count)
        terminale.T_mandata = CDbl(txtTeta_f_des.Value)
        terminale.T_ritorno = CDbl(txtTeta_r_des.Value)
        terminale.boolSenzaRegolazione = True
        If pCollTerminaliEmissione.Count > 0 Then
            'Se ho terminali già immessi clono l'ultimo
            terminale = pCollTerminaliEmissione(pCollTerminaliEmissione.Count - 1).Clone
            terminale.Nome = cl_Ramificazione_TerminaleEmissione.CreaNome_Default(pCollTerminaliEmissione.Count)
            'dipende dai valori inseriti per il primo terminale
            'su un terminale derivato non ha valore
            terminale.CoeffMolt = 0
            ' A fresh GUID keeps the clone distinct from its source, since deletion and pipe
            ' cleanup look terminals up by GUID.
            terminale.GUID = Guid.NewGuid.ToString
        Else
            terminale.Esponente_curva = 1.3 'RADIATORI
            terminale.boolRicavaB = True
            terminale.Potenza_termica_nominale = 65 'W/m²
            ' Mean water temperature minus zone indoor temperature. Example: 80/65 °C with 20 °C
            ' indoors gives 72.5 - 20 = 52.5 K.
            terminale.Differenza_T_media_fluido_ambiente = (terminale.T_mandata + terminale.T_ritorno) / 2 - pZonaConLocali.TempIntRiscaldamento

            ' B is chosen so that B·ΔT^n equals the nominal output. Fi_primo_des on the next line
            ' therefore comes back as 65 for any positive ΔT.
            terminale.B = terminale.Potenza_termica_nominale / ((terminale.Differenza_T_media_fluido_ambiente ^ terminale.Esponente_curva))
            terminale.Fi_primo_des = terminale.B * (terminale.Differenza_T_media_fluido_ambiente ^ terminale.Esponente_curva)
            ' For radiant panels the multiplier becomes the zone's useful area, with exponent 1
            ' and 80 W/m². B and Fi_primo_des were already computed from the radiator values
            ' above.
            If PanelPannelli_Visible Then
                terminale.CoeffMolt = Me.pZonaConLocali.SupUtile
                terminale.Esponente_curva = 1
                terminale.Potenza_termica_nominale = 80 'W/m²

            End If
        End If
        ' True marks the terminal as new for Nuovo_Modifica_Terminale.
        Nuovo_Modifica_Terminale(terminale, True)
        FlipModificato(True)
    End Sub
#End Region

#Region "Elimina Terminale di Emissione"
    Private Sub btnElimina_Terminale_Click(sender As Object, e As EventArgs) Handles btnElimina_Terminale.Click
        On Error Resume Next
        Dim riga As Integer

        riga = Me.GridTerminali.CurrentCell.RowIndex
        ' RowIndex 0 is the header row, and a value at or below 0 also means no terminal row is
        ' current.
        If riga <= 0 Then
            MsgBox(My.Resources.Seleziona_il_terminale_da_elim,
                   MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Several ranges, or one range covering more than one row, take the multi-row path with a
        ' single confirmation for all of them.
        If GridTerminali.Selections.Count > 1 OrElse
            GridTerminali.Selections.Ranges(0).Top <> GridTerminali.Selections.Ranges(0).Bottom Then
            If MsgBox(My.Resources.Elimino_i_terminali_di_emissio, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Exit Sub
            For Each r As Syncfusion.Windows.Forms.Grid.GridRangeInfo In GridTerminali.Selections.Ranges
                ' GUIDs are read from the grid while it still matches the collection; the grid is
                ' only rebuilt after the loop. Rows tagged as Grafico are skipped without a
                ' message.
                For riga = r.Top To r.Bottom
                    If Not GridTerminali(riga, 1).Tag = True Then
                        Dim GUID_Eliminare As String = GridTerminali(riga, 7).Text
                        pCollTerminaliEmissione.RemoveBy_GUID(GUID_Eliminare)

                        ' Tertiary water pipes tied to the removed terminal's GUID are deleted
                        ' together with it.
                        ClGlobal.edificio.Tubazioni_ACQUA_Terziario_H.EliminaTubazioni_Terziario_EliminatoTerminaleEmissione_2013(GUID_Eliminare)
                    End If

                Next riga
            Next r
        Else
            ' A single Grafico terminal is refused with a message instead of being skipped.
            If GridTerminali(riga, 1).Tag = True Then
                MsgBox(My.Resources.Non_posso_eliminare_un_termina, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
            If MsgBox(My.Resources.Elimino_il_terminale_di_emissi & GridTerminali(riga, 1).Text & "]?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Exit Sub
            Dim GUID_Eliminare As String = GridTerminali(riga, 7).Text
            pCollTerminaliEmissione.RemoveBy_GUID(GUID_Eliminare)

            ClGlobal.edificio.Tubazioni_ACQUA_Terziario_H.EliminaTubazioni_Terziario_EliminatoTerminaleEmissione_2013(GUID_Eliminare)

        End If

        ' The grid is rebuilt from the collection first, then the zone totals and the terminal
        ' heights are recomputed from what remains.
        MostraTabella_TerminaliEmissione()
        CalcolaSommaTerminali_Fi_e_Des()
        calcolaAltezzaTerminali()

        FlipModificato(True)

    End Sub
#End Region

End Class
