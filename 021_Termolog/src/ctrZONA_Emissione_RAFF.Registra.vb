' Edits and saves the cooling-side emission settings of a heated zone's branch: emission terminal
' type, auxiliary fan power, design supply and return temperatures, the list of emission terminals
' and the mechanical air flows assigned to the branch. Registra validates the fields, then copies
' the chosen sections into the cl_Ramificazione_C object. Only a full save also reassigns air
' flows across the zone's branches. The terminal, category and air-flow combos form a cascade:
' each selection repopulates the next combo and selects its first item, which ends by setting a
' default electrical power. A DataChangeListener together with FlipModificato tracks unsaved
' edits; it is suspended while the constructor fills the controls.
Imports RensaTra.Controlli
Imports Syncfusion.Windows.Forms.Grid
Imports System.Windows
Imports System.Windows.Forms
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.cl_Ramificazione_C

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Web

Imports Syncfusion.Windows.Forms


Partial Public Class ctrZONA_Emissione_RAFF
    Inherits UserControl


#Region "DICHIARAZIONI"


    ''' <summary>
    ''' Terminals edited by this control: shown in GridTerminali, summed into the zone design power
    ''' when that option is checked, and handed to the branch on save unless pSkippaSalvaTerminali
    ''' is set.
    ''' </summary>
    Private pCollTerminaliEmissione As New cl_Ramificazione_Collezione_TerminaleEmissione

#End Region

#Region "TERMINALI DI EMISSIONE"

    ''' <summary>
    ''' Rebuilds the grid from scratch. Each terminal is recalculated for the cooling service at the
    ''' zone's internal cooling temperature before its Fi_des is read, so the grid shows current
    ''' values, not stale ones.
    ''' </summary>
    Private Sub MostraTabella_TerminaliEmissione()
        On Error Resume Next

        GridTerminali.RowCount = 0

        For Each Item In pCollTerminaliEmissione
            ' Rows are 1-based: the row count grows first and the new count is used as the row
            ' index for this terminal.
            GridTerminali.RowCount += 1

            Item.Calcola(ClGlobal.E_SERVIZIO.C, pZonaConLocali.TempIntRaffrescamento)
            GridTerminali.Item(GridTerminali.RowCount, 1).Text = ControlliStringhe.controlloStringaDaVisualizzare(Trim(Item.Nome))
            GridTerminali.Item(GridTerminali.RowCount, 2).CellValue = Item.Fi_des
            ' Column 3 keeps the terminal GUID, so a grid row can be matched back to its
            ' collection item.
            GridTerminali.Item(GridTerminali.RowCount, 3).Text = Item.GUID

        Next

        GridTerminali.ColWidths(2) = 100
        ' Column 2 is fixed at 100 and column 1 takes the rest of the grid width; for a 500-wide
        ' grid, column 1 becomes 400.
        GridTerminali.ColWidths(1) = GridTerminali.GridBounds.Width - GridTerminali.ColWidths(2)

        AbilitazioneBottoni_GridTerminali()

    End Sub

    ''' <summary>
    ''' Adding is always possible; modify, duplicate and delete need at least one row, so an empty
    ''' collection leaves only the new button active.
    ''' </summary>
    Private Sub AbilitazioneBottoni_GridTerminali()
        On Error Resume Next

        btnNuovo_Terminale.Enabled = True
        btnModifica_Terminale.Enabled = GridTerminali.RowCount > 0
        btnDuplica_Terminale.Enabled = GridTerminali.RowCount > 0
        btnElimina_Terminale.Enabled = GridTerminali.RowCount > 0

    End Sub

#End Region

    ''' <summary>
    ''' Returns False, after showing a message and focusing the offending field, on the first failed
    ''' check of the hydronic temperatures; hidden panels are not checked, and when both panels are
    ''' hidden it returns True.
    ''' </summary>
    Private Function controlliCampi() As Boolean

        Dim Valore As Boolean = False

        If PanelTemperature_Idronico.Visible = True Then

            If txtTeta_f_des.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_la_tempe4, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtTeta_f_des.Focus()
                Exit Function
            End If

            If CDbl(txtTeta_f_des.Value) < 0 Then
                MsgBox(My.Resources.La_temperatura_di_mandata_al_t0, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtTeta_f_des.Focus()
                Exit Function
            End If

            If txtTeta_r_des.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_la_tempe5, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtTeta_r_des.Focus()
                Exit Function
            End If

            If CDbl(txtTeta_r_des.Value) < 0 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_dal_2, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtTeta_r_des.Focus()
                Exit Function
            End If

            ' Supply must not be above return. For example, supply 7 with return 12 passes, but
            ' supply 15 with return 12 is rejected.
            If CDbl(txtTeta_f_des.Value) > CDbl(txtTeta_r_des.Value) Then
                MsgBox(My.Resources.La_temperatura_di_mandata_al_t1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtTeta_r_des.Focus()
                Exit Function
            End If

            ' Supply and return must differ by at least 1 degree; 10 and 10.5 fail, while 10 and
            ' 11 pass.
            If Math.Abs(CDbl(txtTeta_r_des.Value) - CDbl(txtTeta_f_des.Value)) < 1 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_dal_1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtTeta_r_des.Focus()
                Exit Function
            End If

        End If


        If ExpandablePanel_PortateAria.Visible = True Then

            Dim FlagChecked As Boolean = False

            For Each itm As ListViewItem In ListViewPortate.Items
                If itm.Checked = True Then
                    FlagChecked = True
                End If
            Next

        End If

        Valore = True

        Return Valore

    End Function

    ''' <summary>
    ''' Copies the chosen section of the form into Ramificazione_C. Validation comes first, and
    ''' nothing is written if it fails. A section value of 0 or the matching ESEZIONE member selects
    ''' each block; air flows are written only for ESEZIONE.Tutto. On success the modified flag is
    ''' cleared and True is returned.
    ''' </summary>
    Public Function Registra(ByVal ZonaDaRegistrare As Archivi.Edificio.clZonaRiscaldata_11300, ByVal Ramificazione_C As cl_Ramificazione_C, Optional sezioneDaSalvare As ESEZIONE = ESEZIONE.Tutto) As Boolean
        On Error Resume Next

        Registra = False

        If controlliCampi() = False Then Exit Function

        If sezioneDaSalvare = 0 OrElse sezioneDaSalvare = ESEZIONE.SistemaEmissione Then


            If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then

                ' In Lombardy the zone power must come from the terminals, so the option is forced
                ' on and locked before the sum is taken.
                If ClGlobal.prog.IsLombardia Then
                    ChkRicavaDaTerminaliEmissione_Idronico.Checked = True
                    ChkRicavaDaTerminaliEmissione_Idronico.Enabled = False
                End If

                ' Recomputes txtFi_des_Zona from the terminals before the terminal section below
                ' reads it into Fi_des, so a full save stores the up-to-date sum.
                CalcolaSommaTerminali_Fi_e_Des()

            End If

            'Terminali di erogazione
            Ramificazione_C.cmbTerminaleErogazione = cl_Ramificazione_C.TerminaleDiErogazione_DaStringAEnum(cmbTerminaleErogazione_EMI.Text)
            Ramificazione_C.Eta_e = txtEtaE.Value

        End If

        If sezioneDaSalvare = 0 OrElse sezioneDaSalvare = ESEZIONE.Aux Then
            'Pompe
            Ramificazione_C.cmbCategorieTerminali = cl_Ramificazione_C.CategorieTerminali_DaStringAEnum(cmbCategorieTerminali_EMI.Text)
            ' The air-flow and fan choices are stored as list indexes, so the order of the combo
            ' items is part of the saved data; a disabled air-flow combo stores -1.
            Ramificazione_C.cmbPortataAria = cmbPortataAria_EMI.SelectedIndex
            Ramificazione_C.PotenzaElettrica = txtPotenzaElettrica_EMI.Value
            Ramificazione_C.cmbVentilatore = cmbVentilatore_EMI.SelectedIndex


        End If

        'Terminali di emissione/terminali di retro
        If sezioneDaSalvare = 0 OrElse sezioneDaSalvare = ESEZIONE.TerminaliEmissione Then

            ' The design power counts as a known input only when it is not derived from the
            ' terminals.
            Ramificazione_C.conoscoDato_Fi_des = (Not ChkRicavaDaTerminaliEmissione_Idronico.Checked)
            Ramificazione_C.Teta_f_des = txtTeta_f_des.Value
            Ramificazione_C.Teta_r_des = txtTeta_r_des.Value
            ' Delta theta is recomputed from the current supply and return fields rather than read
            ' from the form.
            Ramificazione_C.DeltaTeta_des = CalcolaDeltaTeta_des()
            Ramificazione_C.Fi_des = txtFi_des_Zona.TextBox.Value
            ' Index 1 is "Parallelo", the second item added in the constructor; "Serie" at index 0
            ' maps to False.
            Ramificazione_C.boolTerminaliEmissione_InParallelo = (cmbSerieParallelo.SelectedIndex = 1)

            ' When pSkippaSalvaTerminali is set, the branch keeps whatever terminal collection it
            ' already had.
            If Not pSkippaSalvaTerminali Then
                Ramificazione_C.coll_TerminaliEmissione = pCollTerminaliEmissione
            End If

        End If

        'Portate aria
        If sezioneDaSalvare = ESEZIONE.Tutto Then
            Registra_PortateAria(Ramificazione_C, ZonaDaRegistrare)
        End If


        ' Clearing the flag also resets the listener, so later edits are measured against the
        ' state just saved.
        FlipModificato(False)

        Registra = True

    End Function

    ''' <summary>
    ''' Sets this branch's mechanical air flows to the GUIDs stored in the Tag of the checked list
    ''' items, then removes those GUIDs from every other branch of the zone. For example, if A and B
    ''' are checked here and another branch held B and C, that branch keeps only C. In this way a
    ''' checked air flow ends up on only one branch.
    ''' </summary>
    Private Sub Registra_PortateAria(ByVal Ram_C As TERMOLOG.Archivi.cl_Ramificazione_C, ByVal ZR As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next


        ' Used only as a fast set of the checked GUIDs for the removal pass below; keys and values
        ' are the same.
        Dim dicGUID As New Dictionary(Of String, String)


        ' A new list replaces the old one, so items that are now unchecked drop off this branch.
        Ram_C.listaGUID_PortateAriaMeccaniche = New List(Of String)

        For Each Item As ListViewItem In ListViewPortate.Items
            If Item.Checked = True Then
                Ram_C.listaGUID_PortateAriaMeccaniche.Add(Item.Tag)

                If Not dicGUID.ContainsKey(Item.Tag) Then
                    dicGUID.Add(Item.Tag, Item.Tag)
                End If

            End If
        Next


        For Each Item As cl_Ramificazione_C In ZR.Ramificazioni_C

            ' The branch being saved is matched by GUID and skipped, so its new list is not
            ' stripped of its own air flows.
            If Item.GUID = Ram_C.GUID Then Continue For

            Dim lstTemp As New List(Of String)

            For Each Portata In Item.listaGUID_PortateAriaMeccaniche
                If Not dicGUID.ContainsKey(Portata) Then
                    lstTemp.Add(Portata)
                End If
            Next

            ' Rebuilt list of the other branch, keeping its original order minus the GUIDs claimed
            ' here.
            Item.listaGUID_PortateAriaMeccaniche = lstTemp

        Next


    End Sub


#Region "Utilities"

    ''' <summary>
    ''' Does nothing while the listener is suspended, so changes made during setup never mark the
    ''' control as modified. Passing False also resets the listener's baseline.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        On Error Resume Next

        If dataListener.IsSospeso Then Exit Sub

        pModificato = Valore

        If Valore = False Then
            dataListener.ResetListener()
        End If

    End Sub

    ''' <summary>
    ''' Picks the curve exponent from the branch's terminal type: 1.0 for the MT convective
    ''' generator and 1.1 for both centralised condensing types. The other types leave the Double
    ''' result at its default of 0.
    ''' </summary>
    Private Shared Function function_esponentiCurva(ByVal Ramificazione_C As cl_Ramificazione_C) As Double
        On Error Resume Next

        Select Case Ramificazione_C.cmbTerminaleErogazione

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MT_CONVET
                function_esponentiCurva = 1.0#

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MT_RADIANT


            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MP_CONVET


            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MP_RADIANT


            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.CONDENSAZ_CENTRALIZZ_CONVET
                function_esponentiCurva = 1.1


            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.CONDENSAZ_CENTRALIZZ_RADIANT
                function_esponentiCurva = 1.1

        End Select


    End Function


    ''' <summary>
    ''' Fills the default values of a terminal from its branch: the curve exponent, a multiplier of
    ''' 1 and, for three terminal types, supply 10 and return 15.
    ''' </summary>
    Public Shared Sub DatiDefault_TerminaliEmissione(ByVal Ramificazione_C As cl_Ramificazione_C, ByVal Terminale As cl_Ramificazione_TerminaleEmissione)
        On Error Resume Next

        'esponente curva
        Dim Esponente_curva As Double = function_esponentiCurva(Ramificazione_C)
        Terminale.Esponente_curva = Esponente_curva

        'TF_TR_TERMINALE
        Terminale.CoeffMolt = 1.0

        ' Both start at 0 so that types without defaults can be told apart by the checks at the
        ' end.
        Dim T_mandata As Double = 0.0#
        Dim T_ritorno As Double = 0.0#

        Select Case Ramificazione_C.cmbTerminaleErogazione

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MT_CONVET

                T_mandata = 10.0#
                T_ritorno = 15.0#

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MT_RADIANT

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MP_CONVET

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MP_RADIANT

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.CONDENSAZ_CENTRALIZZ_CONVET

                T_mandata = 10.0#
                T_ritorno = 15.0#

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.CONDENSAZ_CENTRALIZZ_RADIANT

                T_mandata = 10.0#
                T_ritorno = 15.0#


        End Select

        ' A zero temperature means no default for this type, and the terminal keeps the supply and
        ' return it already had.
        If T_mandata > 0.0# Then
            Terminale.T_mandata = T_mandata
        End If

        If T_ritorno > 0.0# Then
            Terminale.T_ritorno = T_ritorno
        End If

    End Sub

#End Region

#Region "Form Terminali di emissione"

    ''' <summary>
    ''' Opens the terminal dialog for a new or existing terminal. The whole control is saved into
    ''' pRamificazioneC first, so the dialog sees the current data; if validation fails, the dialog
    ''' does not open. On OK a new terminal is appended, the grid is refreshed and the zone sum is
    ''' recomputed. The modified flag is set after both OK and cancel.
    ''' </summary>
    Private Sub Nuovo_Modifica_Terminale(ByVal Terminale As cl_Ramificazione_TerminaleEmissione, ByVal nuovo As Boolean)
        On Error Resume Next


        If Not Registra(pZonaConLocali, pRamificazioneC, ESEZIONE.Tutto) Then Exit Sub

        Dim frmTemp As New frmTerminaliEmissione_2013(ClGlobal.E_SERVIZIO.C, pZonaConLocali, pRamificazioneC, Terminale)


        If frmTemp.ShowDialog() = DialogResult.OK Then

            If nuovo Then
                pCollTerminaliEmissione.Add(Terminale)
            End If

            MostraTabella_TerminaliEmissione()
            CalcolaSommaTerminali_Fi_e_Des()

        End If


        ' The dialog is disposed after the result has been used, whichever button closed it.
        frmTemp.Dispose()
        frmTemp = Nothing

        FlipModificato(True)

    End Sub

    ''' <summary>
    ''' Sets the zone design power to the sum of the terminals' Fi_des, only when the
    ''' derive-from-terminals option is checked. For example, terminals of 1200 and 800 give 2000,
    ''' and an empty collection gives 0.
    ''' </summary>
    Private Sub CalcolaSommaTerminali_Fi_e_Des()

        On Error Resume Next

        If ChkRicavaDaTerminaliEmissione_Idronico.Checked = False Then Exit Sub

        Dim Fi_des As Double

        For Each itm In pCollTerminaliEmissione
            Fi_des += itm.Fi_des
        Next

        txtFi_des_Zona.TextBox.Value = Fi_des


    End Sub

#End Region


    ''' <summary>
    ''' Builds the control with the listener suspended, so that loading combo items and default
    ''' selections does not count as user edits, and reactivates it as the last step.
    ''' </summary>
    Public Sub New()


        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()


        dataListener = New DataChangeListener

        ' Only these three panels are watched for changes; the air-flow panel is not registered.
        dataListener.RegistraControllo(ExpandablePanel_C)
        dataListener.RegistraControllo(ExpandablePanel_Ausiliari)
        dataListener.RegistraControllo(ExpandablePanel_TerminaliEmissione)

        dataListener.SospendiListener()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        btnNuovo_Terminale.Image = My.Resources.Resources.nuovo_
        btnNuovo_Terminale.ToolTipText = My.Resources.Aggiunge_un_terminale_di_emiss

        btnModifica_Terminale.Image = My.Resources.Resources.modifica_16
        btnModifica_Terminale.ToolTipText = My.Resources.Modifica_il_terminale_di_emiss

        btnDuplica_Terminale.Image = My.Resources.Resources.duplica_16
        btnDuplica_Terminale.ToolTipText = My.Resources.Duplica_il_terminale_di_emissi

        btnElimina_Terminale.Image = My.Resources.Resources.elimina_16
        btnElimina_Terminale.ToolTipText = My.Resources.Elimina_il_terminale_di_emissi

        btnCopiaTerminaliDa.Image = My.Resources.Resources.duplica_16

        ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiatta


        RibbonControl.initExpandable(ExpandablePanel_C, True, False, True)
        RibbonControl.initExpandable(ExpandablePanel_Ausiliari, True, False, True)
        RibbonControl.initExpandable(ExpandablePanel_TerminaliEmissione, True, False, True)
        RibbonControl.initExpandable(ExpandablePanel_PortateAria, True, False, True)

        tipApplicaTutte.SetMsgTip(Programma.File_Tooltip, "000067_ClimaInv_Applicatutte", Programma.Folder_ImmaginiHelp)
        tipPortateVentilazione.SetMsgTip(Programma.File_Tooltip, "000132_ClimaEst_Sistemaaria", Programma.Folder_ImmaginiHelp)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtEtaE, 1.0#, 3, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPotenzaElettrica_EMI, 1000000, Formattazione.DecimaliW, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTeta_f_des, 100, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTeta_r_des, 100, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtFi_des_Zona.TextBox, 1000000, Formattazione.DecimaliW, 0)


        lblTerminali.Text = My.Resources.Terminali

        cmbSerieParallelo.BeginUpdate()
        cmbSerieParallelo.Items.Add(My.Resources.Serie)
        cmbSerieParallelo.Items.Add(My.Resources.Parallelo)
        ' Serie is selected by default, which Registra saves as not in parallel.
        cmbSerieParallelo.SelectedIndex = 0
        cmbSerieParallelo.EndUpdate()

        cmbVentilatore_EMI.BeginUpdate()
        cmbVentilatore_EMI.Items.Clear()
        cmbVentilatore_EMI.Items.Add(My.Resources.Sempre_in_funzione)
        cmbVentilatore_EMI.Items.Add(My.Resources.Con_arresto_al_raggiungimento_)
        cmbVentilatore_EMI.EndUpdate()

        Inizializza_ListViewPortate()

        ' Activated last, after every control has been filled and initialised.
        dataListener.AttivaListener()

    End Sub

    Private Sub txtDescrizione_TextChanged(sender As Object, e As EventArgs) Handles txtFi_des_Zona.TextChanged
        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' First step of the cascade. The efficiency is set from the chosen terminal type, and the
    ''' category list is refilled with the categories allowed for that type. Selecting the first
    ''' category then runs the category handler, which in turn refills the air-flow combo.
    ''' </summary>
    Private Sub cmbTerminaleRegolazione_EMI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTerminaleErogazione_EMI.SelectedIndexChanged
        On Error Resume Next

        txtEtaE.Value = cl_Ramificazione_C.CalcolaEtaE(cl_Ramificazione_C.TerminaleDiErogazione_DaStringAEnum(cmbTerminaleErogazione_EMI.Text))

        cmbCategorieTerminali_EMI.Items.Clear()

        Select Case cl_Ramificazione_C.TerminaleDiErogazione_DaStringAEnum(cmbTerminaleErogazione_EMI.Text)

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MT_CONVET

                cmbCategorieTerminali_EMI.Items.Add(cl_Ramificazione_C.CategorieTerminali_DaEnumAString(cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore))

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MT_RADIANT

                cmbCategorieTerminali_EMI.Items.Add(cl_Ramificazione_C.CategorieTerminali_DaEnumAString(cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore))
                cmbCategorieTerminali_EMI.Items.Add(cl_Ramificazione_C.CategorieTerminali_DaEnumAString(cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore)) 'Non ha il ventilatore


            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MP_CONVET

                cmbCategorieTerminali_EMI.Items.Add(cl_Ramificazione_C.CategorieTerminali_DaEnumAString(cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore))

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.GENERATORE_CALDO_MP_RADIANT

                cmbCategorieTerminali_EMI.Items.Add(cl_Ramificazione_C.CategorieTerminali_DaEnumAString(cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore))
                cmbCategorieTerminali_EMI.Items.Add(cl_Ramificazione_C.CategorieTerminali_DaEnumAString(cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore))

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.CONDENSAZ_CENTRALIZZ_CONVET

                cmbCategorieTerminali_EMI.Items.Add(cl_Ramificazione_C.CategorieTerminali_DaEnumAString(cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria))

            Case cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.CONDENSAZ_CENTRALIZZ_RADIANT

                cmbCategorieTerminali_EMI.Items.Add(cl_Ramificazione_C.CategorieTerminali_DaEnumAString(cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria))

        End Select

        ' Selecting index 0 runs the category handler, which refills the air-flow options.
        cmbCategorieTerminali_EMI.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' Refills the air-flow combo for the chosen category. Categories without a fan and air-intake
    ''' categories disable it with no selection; the fan category gets three flow bands and selects
    ''' the first, which sets a default power.
    ''' </summary>
    Private Sub cmbCategorieTerminali_EMI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCategorieTerminali_EMI.SelectedIndexChanged
        On Error Resume Next

        cmbPortataAria_EMI.Items.Clear()
        cmbPortataAria_EMI.Enabled = True

        Select Case cl_Ramificazione_C.CategorieTerminali_DaStringAEnum(cmbCategorieTerminali_EMI.Text)

            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore, cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria

                cmbPortataAria_EMI.SelectedIndex = -1
                cmbPortataAria_EMI.Enabled = False


            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore

                cmbPortataAria_EMI.Items.Add("<= 200")
                cmbPortataAria_EMI.Items.Add("200 - 400")
                cmbPortataAria_EMI.Items.Add("400 - 600")
                cmbPortataAria_EMI.SelectedIndex = 0

            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore


                cmbPortataAria_EMI.Items.Add("1500")
                cmbPortataAria_EMI.Items.Add("2500")
                cmbPortataAria_EMI.Items.Add("3000")
                cmbPortataAria_EMI.Items.Add("4000")
                cmbPortataAria_EMI.Items.Add("6000")
                cmbPortataAria_EMI.Items.Add("8000")
                cmbPortataAria_EMI.SelectedIndex = 0

            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.AspirazioneMeccanica

                cmbPortataAria_EMI.SelectedIndex = -1

        End Select


    End Sub

    ''' <summary>
    ''' Sets the default auxiliary electrical power from the category and the air-flow band. Without
    ''' a fan or with air intake, power is fixed at 0 and made read-only. For the fan category,
    ''' bands 0 to 2 give 40, 50 or 60; for example, "200 - 400" gives 50. Mechanical extraction
    ''' keeps the current power, which stays editable.
    ''' </summary>
    Private Sub cmbPortataAria_EMI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPortataAria_EMI.SelectedIndexChanged
        On Error Resume Next

        txtPotenzaElettrica_EMI.ReadOnly = False

        Select Case cl_Ramificazione_C.CategorieTerminali_DaStringAEnum(cmbCategorieTerminali_EMI.Text)
            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_privi_di_ventilatore, cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria

                txtPotenzaElettrica_EMI.Value = 0
                txtPotenzaElettrica_EMI.ReadOnly = True

            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore

                Select Case cmbPortataAria_EMI.SelectedIndex
                    Case 0
                        txtPotenzaElettrica_EMI.Value = 40
                    Case 1
                        txtPotenzaElettrica_EMI.Value = 50
                    Case 2
                        txtPotenzaElettrica_EMI.Value = 60
                End Select

            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_ad_acqua_o_ad_espansione_diretta_con_ventilatore

                Select Case cmbPortataAria_EMI.SelectedIndex
                    Case 0
                        txtPotenzaElettrica_EMI.Value = 180
                    Case 1
                        txtPotenzaElettrica_EMI.Value = 340
                    Case 2
                        txtPotenzaElettrica_EMI.Value = 500
                    Case 3
                        txtPotenzaElettrica_EMI.Value = 700
                    Case 4
                        txtPotenzaElettrica_EMI.Value = 1400
                    Case 5
                        txtPotenzaElettrica_EMI.Value = 1800
                End Select

            Case cl_Ramificazione_C.E_CATEGORIE_TERMINALI.AspirazioneMeccanica


        End Select

    End Sub

    ''' <summary>
    ''' Recomputes delta theta whenever either design temperature changes; Registra calls
    ''' CalcolaDeltaTeta_des again when it saves.
    ''' </summary>
    Private Sub txtTeta_f_des_TextChanged(sender As Object, e As EventArgs) Handles txtTeta_f_des.TextChanged, txtTeta_r_des.TextChanged
        On Error Resume Next

        CalcolaDeltaTeta_des()

    End Sub

    ''' <summary>
    ''' Delta theta comes from cl_Ramificazione_C.Calcola_DetaTetaDes using supply, return and the
    ''' zone's internal cooling temperature. A non-numeric field counts as 0, and without a zone the
    ''' result is 0.
    ''' </summary>
    Private Function CalcolaDeltaTeta_des() As Double
        On Error Resume Next

        Dim Teta_f_des As Double
        If IsNumeric(txtTeta_f_des.Value) Then Teta_f_des = txtTeta_f_des.Value

        Dim Teta_r_des As Double
        If IsNumeric(txtTeta_r_des.Value) Then Teta_r_des = txtTeta_r_des.Value


        If Not pZonaConLocali Is Nothing Then
            Dim Temp As Double = cl_Ramificazione_C.Calcola_DetaTetaDes(Teta_f_des, Teta_r_des, pZonaConLocali.TempIntRaffrescamento)
            Return Temp
        Else
            Return 0.0#
        End If


    End Function

End Class
