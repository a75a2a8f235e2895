''' <summary>
''' Edits one Archivi.cl_UTA record: heat recovery, supply and return fans, pre/post heating,
''' pre-cooling, humidification and dehumidification, and the link to heating and cooling
''' installation systems that are aeraulic. The constructor builds the fixed widgets and the
''' DataListener. The caller may set UTA, then must call New_Load, which reads the building and
''' project from Archivi.ClGlobal, filters the system lists, creates or clones a record when none
''' was given, fills the combos and calls Mostra to copy the record into the controls. Registra
''' validates through Controllo and CellaNumerica, then writes the controls back, saves the project
''' and adds new records to Edificio.UTA. The listener is suspended while loading and reset after
''' loading and saving, so Modificato only reports user edits.
''' </summary>
Public Class ctrIMPIANTO_UTA
    Private Enum e_ROW
        PortataNom = 1
        AssEle = 2
        PercPotenzaEffettiva = 3
    End Enum

    ''' <summary>
    ''' Set by New_Load: True when UTA was Nothing on entry. It decides how Registra checks for
    ''' duplicate names and whether it adds the record to Edificio.UTA.
    ''' </summary>
    Private NuovoInserimento As Boolean
    ''' <summary>
    ''' Scenario-mode flag passed to New_Load. When True, ExpandablePanel1 and the year and code
    ''' fields are hidden, txtNomeScenario replaces txtNome, and a new record is cloned from an
    ''' existing unit.
    ''' </summary>
    Private pBoolInterventoMigliorativo As Boolean
    ''' <summary>
    ''' Watches both expandable panels for edits. It is created in the constructor, so Modificato
    ''' only returns False for Nothing before that point.
    ''' </summary>
    Private DataListener As RensaTra.Controlli.DataChangeListener

    ''' <summary>
    ''' After New_Load these hold only aeraulic systems, in the same order as the items of
    ''' cmb2014_SIH and cmb2014_SIC. A combo's SelectedIndex is used directly as an index into them.
    ''' </summary>
    Private SistemiImpiantistici_H_Aria As Archivi.cl_Collezione_SistemaImpiantistico_H
    Private SistemiImpiantistici_C_Aria As Archivi.cl_Collezione_SistemaImpiantistico_C

    Private pUTATemp As Archivi.cl_Accumulo
    Private pUTA As Archivi.cl_UTA
    Private Edificio As Archivi.Edificio.Edificio
    Private FolderTemp As String
    Private progettoCorrente As Archivi.clProgetto

    ''' <summary>
    ''' True when any control inside the two registered panels changed since the last ResetListener
    ''' in New_Load or Registra.
    ''' </summary>
    Public ReadOnly Property Modificato() As Boolean
        Get
            Return Not DataListener Is Nothing AndAlso DataListener.IsDataChanged
        End Get
    End Property

    ''' <summary>
    ''' Same object as pUTA. Leave it Nothing before New_Load to create a new unit, or set it to
    ''' edit an existing one in place.
    ''' </summary>
    Public Property UTA() As Archivi.cl_UTA
        Get
            Return pUTA
        End Get
        Set(ByVal Value As Archivi.cl_UTA)
            pUTA = Value
        End Set
    End Property

    ''' <summary>
    ''' Only sets up widgets that do not depend on the building or project. Anything needing
    ''' Edificio or progettoCorrente waits for New_Load.
    ''' </summary>
    Public Sub New()
        pUTATemp = Nothing
        FolderTemp = ""

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.BackColor = Color.White
        Strumenti.RibbonControl.initExpandable(ExpandablePanel1, True, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanel2, True, True, True)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtRecuperoCalore_PortatNom, 1000000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtRecuperoCalore_EfficienzaNom, 100, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPortataAriaRichiesta_Raff, 1000000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtUmidificazione_Efficienza, 100, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtAnnoInstallazione, 3000, 0, 1920)

        tipTipoUm.SetMsgTip(Strumenti.Programma.File_Tooltip, "000137_Generatori_UTA_umidificazione_RL", Strumenti.Programma.Folder_ImmaginiHelp)
        TipUm.SetMsgTip(Strumenti.Programma.File_Tooltip, "000111_Uta_EfficienzaUM", Strumenti.Programma.Folder_ImmaginiHelp)

        ' Item order matters: index 0 means nominal efficiency and index 1 means the per-flow
        ' values in the grid. Mostra, Registra, Controllo and the SelectedIndexChanged handler all
        ' test these indexes.
        cmbRecuperoCalore_Scelta.Items.Clear()
        cmbRecuperoCalore_Scelta.Items.Add("Efficienza nominale")
        cmbRecuperoCalore_Scelta.Items.Add("Rendimenti secondo UNI EN 308")

        ' tipoUmidificazione is stored as this combo's SelectedIndex and restored the same way in
        ' Mostra, so the item order must stay in step with the stored values.
        Archivi.Globale.FillComboWithEnum(cmbTipoUm, Archivi.cl_UTA.E_TIPO_UMIDIFICAZIONE.Ugelli)

        ' Created last, so the filling done above is not seen as user edits.
        DataListener = New RensaTra.Controlli.DataChangeListener
        DataListener.RegistraControllo(ExpandablePanel1)
        DataListener.RegistraControllo(ExpandablePanel2)
    End Sub

    ''' <summary>
    ''' Must run before Registra, because it sets Edificio, progettoCorrente and the filtered system
    ''' lists. With On Error Resume Next, a statement that fails is skipped and the next one runs.
    ''' </summary>
    Public Sub New_Load(_boolInterventoMigliorativo As Boolean, Optional ByVal GUID_UTADaSostituire As String = "")
        On Error Resume Next
        ' Suspended so that filling combos, grids and text boxes in code does not count as
        ' changes.
        DataListener.SospendiListener()

        initGrid()

        Edificio = Archivi.ClGlobal.edificio
        FolderTemp = Archivi.ClGlobal.folderTemp
        progettoCorrente = Archivi.ClGlobal.prog

        pBoolInterventoMigliorativo = _boolInterventoMigliorativo
        ExpandablePanel1.Visible = Not pBoolInterventoMigliorativo
        lblNomeScenario.Visible = pBoolInterventoMigliorativo
        txtNomeScenario.Visible = pBoolInterventoMigliorativo
        LblAnno.Visible = Not pBoolInterventoMigliorativo
        txtAnnoInstallazione.Visible = Not pBoolInterventoMigliorativo
        lblcodice.Visible = Not pBoolInterventoMigliorativo
        txtCodice.Visible = Not pBoolInterventoMigliorativo

        ' The panel height ends just below its last visible control plus 10 pixels. In scenario
        ' mode the year and code fields are hidden, so chkDeUmido is the lowest control.
        If pBoolInterventoMigliorativo Then
            ExpandablePanel2.Height = ExpandablePanel2.TitleHeight + Me.chkDeUmido.Bottom + 10
        Else
            ExpandablePanel2.Height = ExpandablePanel2.TitleHeight + Me.txtCodice.Bottom + 10
        End If

        ' The loop runs backwards so RemoveAt does not shift items not yet visited. For example,
        ' with [A aeraulic, B not, C not]: index 2 removes C, index 1 removes B, index 0 keeps A.
        SistemiImpiantistici_H_Aria = Edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
        For __i As Integer = SistemiImpiantistici_H_Aria.Count - 1 To 0 Step -1
            If Not SistemiImpiantistici_H_Aria.Item(__i).IsAeraulico Then
                SistemiImpiantistici_H_Aria.RemoveAt(__i)
            End If
        Next

        SistemiImpiantistici_C_Aria = Edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")
        For __i As Integer = SistemiImpiantistici_C_Aria.Count - 1 To 0 Step -1
            If Not SistemiImpiantistici_C_Aria.Item(__i).IsAeraulico Then
                SistemiImpiantistici_C_Aria.RemoveAt(__i)
            End If
        Next

        ' No record was supplied, so this is a new insertion. Scenario mode copies an existing
        ' unit; otherwise a blank one is made.
        If UTA Is Nothing Then
            NuovoInserimento = True
            If pBoolInterventoMigliorativo Then
                ' The clone gets a fresh GUID, so Registra's duplicate check and later lookups
                ' treat it as a separate unit. The "NEW " prefix keeps its name from matching the
                ' original's, and Stato is set to the clone's own GUID.
                UTA = Edificio.UTA.Find(GUID_UTADaSostituire).Clone
                UTA.GUID = Guid.NewGuid.ToString
                UTA.Nome = "NEW " & UTA.Nome
                UTA.Stato = UTA.GUID
            Else
                UTA = New Archivi.cl_UTA
                ' The default name is built from how many units the building already has.
                UTA.Nome = Archivi.cl_UTA.CreaNome_Default(Edificio.UTA.Count)
            End If
        Else
            NuovoInserimento = False
        End If

        ' Items are the strings from Servizio_DaEnum_aString. Mostra, Registra and
        ' cmb2014_Servizio_SelectedIndexChanged match on Text against the same strings, so these
        ' strings must stay distinct. Cooling services are offered only when the project flag
        ' allows them.
        cmb2014_Servizio.BeginUpdate()
        cmb2014_Servizio.Items.Clear()
        cmb2014_Servizio.Items.Add(Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.H))
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            cmb2014_Servizio.Items.Add(Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.C))
            cmb2014_Servizio.Items.Add(Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.HC))
        End If
        cmb2014_Servizio.EndUpdate()
        ' Setting the index raises SelectedIndexChanged, which enables the system combos that
        ' Mostra checks before choosing a system.
        cmb2014_Servizio.SelectedIndex = 0


        cmb2014_SIH.Items.Clear()
        For __i As Integer = 0 To SistemiImpiantistici_H_Aria.Count - 1
            cmb2014_SIH.Items.Add(SistemiImpiantistici_H_Aria.Item(__i).Nome)
        Next
        ' With no aeraulic system the combo stays at -1. Registra then refuses to save a service
        ' that needs that system.
        If cmb2014_SIH.Items.Count > 0 Then
            cmb2014_SIH.SelectedIndex = 0
        End If


        cmb2014_SIC.Items.Clear()
        For __i As Integer = 0 To SistemiImpiantistici_C_Aria.Count - 1
            cmb2014_SIC.Items.Add(SistemiImpiantistici_C_Aria.Item(__i).Nome)
        Next
        If cmb2014_SIC.Items.Count > 0 Then
            cmb2014_SIC.SelectedIndex = 0
        End If

        ' The tip is shown only for projects where IsLombardia is set.
        tipTipoUm.Visible = progettoCorrente.IsLombardia
        Mostra()

        ' Activated and reset after Mostra, so the values just loaded become the baseline and
        ' Modificato starts False.
        DataListener.AttivaListener()
        DataListener.ResetListener()
    End Sub

    ''' <summary>
    ''' Copies pUTA and the project's ventilation fields into the controls. Setting SelectedIndex to
    ''' -1 before Text makes the service handler run again for the record's own service, so the
    ''' right combos are enabled before the loops below.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        cmb2014_Servizio.SelectedIndex = -1
        cmb2014_Servizio.Text = Archivi.cl_UTA.Servizio_DaEnum_aString(pUTA.Servizio)
        ' Searched only when the service handler enabled the combo. If no GUID matches, the combo
        ' keeps the first item chosen in New_Load.
        If cmb2014_SIH.Enabled Then
            For __i As Integer = 0 To SistemiImpiantistici_H_Aria.Count - 1
                If pUTA.GUID_SI_H = SistemiImpiantistici_H_Aria.Item(__i).GUID Then
                    cmb2014_SIH.SelectedIndex = __i
                    Exit For
                End If
            Next
        End If

        If cmb2014_SIC.Enabled Then
            For __i As Integer = 0 To SistemiImpiantistici_C_Aria.Count - 1
                If pUTA.GUID_SI_C = SistemiImpiantistici_C_Aria.Item(__i).GUID Then
                    cmb2014_SIC.SelectedIndex = __i
                    Exit For
                End If
            Next
        End If


        txtNome.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(pUTA.Nome)
        ' In scenario mode only txtNomeScenario is visible. Registra copies it back into txtNome
        ' before saving.
        txtNomeScenario.Text = txtNome.Text


        chkRecuperoCalore.Checked = pUTA.boolRecuperoCalore
        txtRecuperoCalore_EfficienzaNom.Value = pUTA.RecuperoCalore_PercEfficienzaNom
        txtRecuperoCalore_PortatNom.Value = pUTA.RecuperoCalore_PortataNom

        If pUTA.boolRecuperoCalore_Rendimenti_secondo_UNI_EN_308 Then
            cmbRecuperoCalore_Scelta.SelectedIndex = 1
        Else
            cmbRecuperoCalore_Scelta.SelectedIndex = 0
        End If

        ' The seven values live in grid row 5, columns 2 to 8. Array index i goes to column i+2,
        ' so i=0 is column 2 (100%/100%) and i=6 is column 8 (150%/100%). Registra reads them back
        ' with the same mapping.
        For __i As Integer = 0 To 6
            gridRecuperoCalore_Rendimenti(5, __i + 2).CellValue = pUTA.RecuperoCalore_ValoriRendimenti(__i)
        Next

        chkVentilatoreRipresa.Checked = pUTA.boolVentilatoreRipresa
        ' In both fan grids, column 3 of rows 1, 2 and 3 holds nominal flow, electrical absorption
        ' and effective power percentage. Values are written as text here and read back as
        ' CellValue with CDbl in Registra.
        gridVentilatoreRipresa(1, 3).Text = CStr(pUTA.VentilatoreRipresa_PortataNom)
        gridVentilatoreRipresa(2, 3).Text = CStr(pUTA.VentilatoreRipresa_AssEle)
        gridVentilatoreRipresa(3, 3).Text = CStr(pUTA.VentilatoreRipresa_PercPotenzaEffettiva)

        chkVentilatoreMandata.Checked = pUTA.boolVentilatoreMandata
        gridVentilatoreMandata(1, 3).Text = CStr(pUTA.VentilatoreMandata_PortataNom)
        gridVentilatoreMandata(2, 3).Text = CStr(pUTA.VentilatoreMandata_AssEle)
        gridVentilatoreMandata(3, 3).Text = CStr(pUTA.VentilatoreMandata_PercPotenzaEffettiva)

        chkPreRiscPostRisc.Checked = pUTA.boolPrePostRiscaldamento
        ' The stored type is a combo index, so it must match the item order of cmbPreRiscPostRisc.
        ' The same holds for cmbPreRaff below.
        cmbPreRiscPostRisc.SelectedIndex = pUTA.PrePostRiscaldamento_Tipo

        chkPreRaff.Checked = pUTA.boolPreRaffrescamento
        cmbPreRaff.SelectedIndex = pUTA.PreRaffrescamento_Tipo
        txtPortataAriaRichiesta_Raff.Value = pUTA.PortataAriaRichiesta_Raff


        chkUmido.Checked = pUTA.boolUmidificazione
        txtUmidificazione_Efficienza.Value = pUTA.Umidificazione_EfficienzaUmidificatore
        cmbTipoUm.SelectedIndex = pUTA.tipoUmidificazione


        chkDeUmido.Checked = pUTA.boolDeUmidificazione

        ' The installation year and code belong to progettoCorrente, not to the unit, so every
        ' unit in the project shows and saves the same pair.
        txtAnnoInstallazione.Value = progettoCorrente.Vent_AnnoInstallazione
        txtCodice.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(progettoCorrente.Vent_CodiceCatasto)
    End Sub

    ''' <summary>
    ''' Returns False only when a check fails and shows a message. With SalvataggioMomentaneo True,
    ''' the checks and the add to Edificio.UTA are skipped, but the fields are still written into
    ''' the record and the project is saved. Under On Error Resume Next, a failing statement is
    ''' skipped and True can still be returned.
    ''' </summary>
    Public Function Registra(Optional ByVal SalvataggioMomentaneo As Boolean = False) As Boolean
        On Error Resume Next
        ' Scenario mode edits the name in txtNomeScenario. Copying it here lets the duplicate
        ' check and the save use txtNome alone.
        If pBoolInterventoMigliorativo Then txtNome.Text = txtNomeScenario.Text
        If Not SalvataggioMomentaneo Then


            If Not Controllo() Then Return False

            ' Names are compared after trimming and normalising with controlloStringaDaRegistrare.
            ' A new unit clashes with any existing name. An edited unit ignores its own entry by
            ' GUID, so keeping "UTA 1" on "UTA 1" is allowed, while renaming it to another unit's
            ' name is refused.
            Dim b_ValoreDuplicato As Boolean = False
            For Each _UTA As Archivi.cl_UTA In Edificio.UTA
                If NuovoInserimento Then
                    If _UTA.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) Then
                        b_ValoreDuplicato = True
                        Exit For
                    End If
                Else
                    If (_UTA.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)) And Not (_UTA.GUID = UTA.GUID) Then
                        b_ValoreDuplicato = True
                        Exit For
                    End If
                End If
            Next

            If b_ValoreDuplicato Then
                MsgBox(My.Resources.L_uta_con_il_nome_inserito_ris, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtNome.Focus()
                Return False
            End If

            ' Each service needs a selected system of the matching kind; HC needs both. If the
            ' text matches no service string, nothing is required.
            Select Case cmb2014_Servizio.Text
                Case Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.H)
                    If cmb2014_SIH.SelectedIndex = -1 Then
                        MsgBox(My.Resources.E_necessario_selezionare_il_si2, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        cmb2014_SIH.Focus()
                        Return False
                    End If

                Case Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.C)
                    If cmb2014_SIC.SelectedIndex = -1 Then
                        MsgBox(My.Resources.E_necessario_selezionare_il_si3, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        cmb2014_SIC.Focus()
                        Return False
                    End If

                Case Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.HC)
                    If cmb2014_SIH.SelectedIndex = -1 Then
                        MsgBox(My.Resources.E_necessario_selezionare_il_si2, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        cmb2014_SIH.Focus()
                        Return False
                    End If
                    If cmb2014_SIC.SelectedIndex = -1 Then
                        MsgBox(My.Resources.E_necessario_selezionare_il_si3, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        cmb2014_SIC.Focus()
                        Return False
                    End If

            End Select
        End If
        UTA.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)

        ' Only the GUIDs for the chosen service are written. The other GUID keeps its previous
        ' value; for example, switching from HC to H leaves GUID_SI_C as it was.
        Select Case cmb2014_Servizio.Text
            Case Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.H)
                UTA.Servizio = Archivi.cl_UTA.E_SERVIZIO_UTA.H
                UTA.GUID_SI_H = SistemiImpiantistici_H_Aria.Item(cmb2014_SIH.SelectedIndex).GUID

            Case Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.C)
                UTA.Servizio = Archivi.cl_UTA.E_SERVIZIO_UTA.C
                UTA.GUID_SI_C = SistemiImpiantistici_C_Aria.Item(cmb2014_SIC.SelectedIndex).GUID

            Case Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.HC)
                UTA.Servizio = Archivi.cl_UTA.E_SERVIZIO_UTA.HC
                UTA.GUID_SI_H = SistemiImpiantistici_H_Aria.Item(cmb2014_SIH.SelectedIndex).GUID
                UTA.GUID_SI_C = SistemiImpiantistici_C_Aria.Item(cmb2014_SIC.SelectedIndex).GUID

        End Select

        ' Sub-values are written even when their checkbox is cleared, so unchecking a section
        ' keeps its numbers for the next time it is enabled.
        pUTA.boolRecuperoCalore = chkRecuperoCalore.Checked
        pUTA.RecuperoCalore_PercEfficienzaNom = CDbl(txtRecuperoCalore_EfficienzaNom.Value)
        pUTA.RecuperoCalore_PortataNom = CDbl(txtRecuperoCalore_PortatNom.Value)

        ' True only for the second combo item; index 0 or -1 gives False.
        pUTA.boolRecuperoCalore_Rendimenti_secondo_UNI_EN_308 = cmbRecuperoCalore_Scelta.SelectedIndex = 1

        ' Inverse of the mapping in Mostra: column i+2 of row 5 goes to array slot i.
        For __i As Integer = 0 To 6
            pUTA.RecuperoCalore_ValoriRendimenti(__i) = CDbl(gridRecuperoCalore_Rendimenti(5, __i + 2).CellValue)
        Next

        pUTA.boolVentilatoreRipresa = chkVentilatoreRipresa.Checked
        pUTA.VentilatoreRipresa_PortataNom = CDbl(gridVentilatoreRipresa(1, 3).CellValue)
        pUTA.VentilatoreRipresa_AssEle = CDbl(gridVentilatoreRipresa(2, 3).CellValue)
        pUTA.VentilatoreRipresa_PercPotenzaEffettiva = CDbl(gridVentilatoreRipresa(3, 3).CellValue)

        pUTA.boolVentilatoreMandata = chkVentilatoreMandata.Checked
        pUTA.VentilatoreMandata_PortataNom = CDbl(gridVentilatoreMandata(1, 3).CellValue)
        pUTA.VentilatoreMandata_AssEle = CDbl(gridVentilatoreMandata(2, 3).CellValue)
        pUTA.VentilatoreMandata_PercPotenzaEffettiva = CDbl(gridVentilatoreMandata(3, 3).CellValue)

        pUTA.boolPrePostRiscaldamento = chkPreRiscPostRisc.Checked
        pUTA.PrePostRiscaldamento_Tipo = cmbPreRiscPostRisc.SelectedIndex

        pUTA.boolPreRaffrescamento = chkPreRaff.Checked
        pUTA.PreRaffrescamento_Tipo = cmbPreRaff.SelectedIndex
        pUTA.PortataAriaRichiesta_Raff = CDbl(txtPortataAriaRichiesta_Raff.Value)


        pUTA.boolUmidificazione = chkUmido.Checked
        pUTA.Umidificazione_EfficienzaUmidificatore = CDbl(txtUmidificazione_Efficienza.Value)
        pUTA.tipoUmidificazione = cmbTipoUm.SelectedIndex

        pUTA.boolDeUmidificazione = chkDeUmido.Checked

        ' Stored as text. The project is saved on every call, temporary or not, because these
        ' fields live on the project rather than on the unit.
        progettoCorrente.Vent_AnnoInstallazione = CStr(txtAnnoInstallazione.Value)
        progettoCorrente.Vent_CodiceCatasto = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtCodice.Text, False)
        progettoCorrente.Salva(False)

        If Not SalvataggioMomentaneo Then
            ' A temporary save of a new unit updates the object without adding it to the building.
            ' A later full Registra adds it, while NuovoInserimento is still True.
            If NuovoInserimento Then Edificio.UTA.Add(UTA)
        End If

        ' Makes the saved state the new baseline, so Modificato turns False.
        DataListener.ResetListener()
        Return True
    End Function

    ''' <summary>
    ''' Checks only grid cells in enabled sections. The seven values are checked only when heat
    ''' recovery is on and the per-flow option (index 1) is chosen. The fans are checked in column
    ''' 3, rows 1 to 3. It stops at the first non-numeric cell, and CellaNumerica has already warned
    ''' the user.
    ''' </summary>
    Private Function Controllo() As Boolean
        If chkRecuperoCalore.Checked AndAlso cmbRecuperoCalore_Scelta.SelectedIndex = 1 Then
            For __iCol As Integer = 2 To 8
                If Not CellaNumerica(gridRecuperoCalore_Rendimenti, 5, __iCol) Then Return False
            Next
        End If
        If chkVentilatoreRipresa.Checked Then
            For __iRow As Integer = 1 To 3
                If Not CellaNumerica(gridVentilatoreRipresa, __iRow, 3) Then Return False
            Next
        End If
        If chkVentilatoreMandata.Checked Then
            For __iRow As Integer = 1 To 3
                If Not CellaNumerica(gridVentilatoreMandata, __iRow, 3) Then Return False
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Accepts any CellValue that IsNumeric accepts. Otherwise it shows a warning, focuses the grid
    ''' and scrolls the bad cell into view as the current cell, so the user can fix it.
    ''' </summary>
    Private Function CellaNumerica(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal iRow As Integer, ByVal iCol As Integer) As Boolean
        If IsNumeric(griglia(iRow, iCol).CellValue) Then Return True
        MsgBox(My.Resources.Valore_non_numerico, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        griglia.Focus()
        griglia.CurrentCell.MoveTo(iRow, iCol, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView)
        Return False
    End Function

    ''' <summary>
    ''' Builds the three grids' headers, merged cells, editable areas and borders. Their cell
    ''' coordinates must match the ones used by Mostra, Registra and Controllo.
    ''' </summary>
    Private Sub initGrid()
        Strumenti.Griglia.initGriglia(gridRecuperoCalore_Rendimenti, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(gridRecuperoCalore_Rendimenti)

        gridRecuperoCalore_Rendimenti.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
        gridRecuperoCalore_Rendimenti.Properties.BackgroundColor = Color.White
        gridRecuperoCalore_Rendimenti.Properties.GridLineColor = Color.Silver
        gridRecuperoCalore_Rendimenti.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        gridRecuperoCalore_Rendimenti.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        gridRecuperoCalore_Rendimenti.VScroll = False

        ' Rows 1 to 4 are headers. Row 3 gives supply percentages and row 4 exhaust percentages
        ' for each value column. Columns 2 to 4 have equal pairs (balanced flows); columns 5 to 8
        ' have unequal pairs (unbalanced flows). Row 5 holds the values the user edits.
        gridRecuperoCalore_Rendimenti(1, 1).Text = My.Resources.Lato
        gridRecuperoCalore_Rendimenti(1, 2).Text = My.Resources.Valore_relativo_della_portata_
        gridRecuperoCalore_Rendimenti(2, 2).Text = My.Resources.portate_bilanciate
        gridRecuperoCalore_Rendimenti(2, 5).Text = My.Resources.portate_sbilanciate
        gridRecuperoCalore_Rendimenti(3, 1).Text = My.Resources.Immissione
        gridRecuperoCalore_Rendimenti(3, 2).Text = "100%"
        gridRecuperoCalore_Rendimenti(3, 3).Text = "67%"
        gridRecuperoCalore_Rendimenti(3, 4).Text = "150%"
        gridRecuperoCalore_Rendimenti(3, 5).Text = "67%"
        gridRecuperoCalore_Rendimenti(3, 6).Text = "100%"
        gridRecuperoCalore_Rendimenti(3, 7).Text = "100%"
        gridRecuperoCalore_Rendimenti(3, 8).Text = "150%"
        gridRecuperoCalore_Rendimenti(4, 1).Text = My.Resources.Espulsione
        gridRecuperoCalore_Rendimenti(4, 2).Text = "100%"
        gridRecuperoCalore_Rendimenti(4, 3).Text = "67%"
        gridRecuperoCalore_Rendimenti(4, 4).Text = "150%"
        gridRecuperoCalore_Rendimenti(4, 5).Text = "100%"
        gridRecuperoCalore_Rendimenti(4, 6).Text = "67%"
        gridRecuperoCalore_Rendimenti(4, 7).Text = "150%"
        gridRecuperoCalore_Rendimenti(4, 8).Text = "100%"
        gridRecuperoCalore_Rendimenti.Width = 650

        ' Row 1 is merged across all value columns. Row 2 is split into the balanced group
        ' (columns 2 to 4) and the unbalanced group (columns 5 to 8), to match the pairs above.
        gridRecuperoCalore_Rendimenti.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 2, 1, gridRecuperoCalore_Rendimenti.ColCount))
        gridRecuperoCalore_Rendimenti.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(2, 2, 2, 4))
        gridRecuperoCalore_Rendimenti.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(2, 5, 2, 8))

        ' Header rows 1 to 4 and the row 5 label cell are Static, so only row 5, columns 2 to 8,
        ' can be edited.
        For __iRowS As Integer = 1 To 4
            gridRecuperoCalore_Rendimenti.RowStyles(__iRowS).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            gridRecuperoCalore_Rendimenti.RowStyles(__iRowS).CellType = "Static"
        Next

        gridRecuperoCalore_Rendimenti(5, 1).CellType = "Static"

        gridRecuperoCalore_Rendimenti.RowStyles(5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        ' Silver top and left borders frame the grid, since DefaultGridBorderStyle is Custom.
        For iCol As Integer = 1 To gridRecuperoCalore_Rendimenti.ColCount
            gridRecuperoCalore_Rendimenti(1, iCol).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.Silver)
        Next
        For iRow As Integer = 1 To gridRecuperoCalore_Rendimenti.RowCount
            gridRecuperoCalore_Rendimenti(iRow, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.Silver)
        Next

        ' RowCount is set before the height is computed: three rows of default height plus 10
        ' pixels. Scrolling is turned off, so every row stays visible.
        gridVentilatoreMandata.RowCount = 3
        gridVentilatoreMandata.Width = 400
        gridVentilatoreMandata.Height = gridVentilatoreMandata.DefaultRowHeight * gridVentilatoreMandata.RowCount + 10
        Strumenti.Griglia.initGriglia(gridVentilatoreMandata, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(gridVentilatoreMandata)

        gridVentilatoreMandata.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
        gridVentilatoreMandata.Properties.BackgroundColor = Color.White
        gridVentilatoreMandata.Properties.GridLineColor = Color.Silver
        gridVentilatoreMandata.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        gridVentilatoreMandata.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        gridVentilatoreMandata.VScroll = False

        gridVentilatoreMandata(1, 1).Text = My.Resources.Portata_nominale
        gridVentilatoreMandata(1, 2).Text = "m³/h"
        gridVentilatoreMandata(2, 1).Text = My.Resources.Assorbimenti_elettrici_potenza
        gridVentilatoreMandata(2, 2).Text = "W"
        gridVentilatoreMandata(3, 1).Text = My.Resources.Percentuale_di_potenza_effetti
        gridVentilatoreMandata(3, 2).Text = "%"

        gridVentilatoreMandata.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridVentilatoreMandata.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        ' Column 1 (label) takes whatever width is left after the unit and value columns. Columns
        ' 1 and 2 are Static, so only column 3 can be edited, which is the column Controllo
        ' validates.
        gridVentilatoreMandata.ColWidths(1) = gridVentilatoreMandata.GridBounds.Width - (gridVentilatoreMandata.ColWidths(2) + gridVentilatoreMandata.ColWidths(3))
        gridVentilatoreMandata.ColStyles(1).CellType = "Static"
        gridVentilatoreMandata.ColStyles(2).CellType = "Static"

        For iCol As Integer = 1 To gridVentilatoreMandata.ColCount
            gridVentilatoreMandata(1, iCol).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.Silver)
        Next
        For iRow As Integer = 1 To gridVentilatoreMandata.RowCount
            gridVentilatoreMandata(iRow, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.Silver)
        Next

        ' Same layout as the supply fan grid, so both fans share the row and column positions used
        ' by Mostra and Registra.
        gridVentilatoreRipresa.RowCount = 3
        gridVentilatoreRipresa.Width = 400
        gridVentilatoreRipresa.Height = gridVentilatoreRipresa.DefaultRowHeight * gridVentilatoreRipresa.RowCount + 10
        Strumenti.Griglia.initGriglia(gridVentilatoreRipresa, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(gridVentilatoreRipresa)

        gridVentilatoreRipresa.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
        gridVentilatoreRipresa.Properties.BackgroundColor = Color.White
        gridVentilatoreRipresa.Properties.GridLineColor = Color.Silver
        gridVentilatoreRipresa.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        gridVentilatoreRipresa.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        gridVentilatoreRipresa.VScroll = False

        gridVentilatoreRipresa(1, 1).Text = My.Resources.Portata_nominale
        gridVentilatoreRipresa(1, 2).Text = "m³/h"
        gridVentilatoreRipresa(2, 1).Text = My.Resources.Assorbimenti_elettrici_potenza
        gridVentilatoreRipresa(2, 2).Text = "W"
        gridVentilatoreRipresa(3, 1).Text = My.Resources.Percentuale_di_potenza_effetti
        gridVentilatoreRipresa(3, 2).Text = "%"

        gridVentilatoreRipresa.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridVentilatoreRipresa.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        gridVentilatoreRipresa.ColWidths(1) = gridVentilatoreRipresa.GridBounds.Width - (gridVentilatoreRipresa.ColWidths(2) + gridVentilatoreRipresa.ColWidths(3))
        gridVentilatoreRipresa.ColStyles(1).CellType = "Static"
        gridVentilatoreRipresa.ColStyles(2).CellType = "Static"

        For iCol As Integer = 1 To gridVentilatoreRipresa.ColCount
            gridVentilatoreRipresa(1, iCol).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.Silver)
        Next
        For iRow As Integer = 1 To gridVentilatoreRipresa.RowCount
            gridVentilatoreRipresa(iRow, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, Color.Silver)
        Next
    End Sub


    ''' <summary>
    ''' Index 1 enables the grid and starts editing its first value cell (5, 2). Index 0 enables the
    ''' nominal efficiency field instead. At -1 both are disabled.
    ''' </summary>
    Private Sub cmbRecuperoCalore_Scelta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRecuperoCalore_Scelta.SelectedIndexChanged
        On Error Resume Next
        lblRendim.Enabled = cmbRecuperoCalore_Scelta.SelectedIndex = 1
        gridRecuperoCalore_Rendimenti.Enabled = cmbRecuperoCalore_Scelta.SelectedIndex = 1

        lblEffNom.Enabled = cmbRecuperoCalore_Scelta.SelectedIndex = 0
        lblEffNom2.Enabled = lblEffNom.Enabled
        txtRecuperoCalore_EfficienzaNom.Enabled = lblEffNom.Enabled

        If cmbRecuperoCalore_Scelta.SelectedIndex = 1 Then
            gridRecuperoCalore_Rendimenti.Focus()
            gridRecuperoCalore_Rendimenti.CurrentCell.MoveTo(5, 2, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView)
            gridRecuperoCalore_Rendimenti.CurrentCell.BeginEdit(True)
        Else
            txtRecuperoCalore_EfficienzaNom.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Calls the option handler after enabling the panel, so the grid and efficiency field match
    ''' the chosen option and the focus moves into the section.
    ''' </summary>
    Private Sub chkRecuperoCalore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRecuperoCalore.CheckedChanged
        On Error Resume Next
        PanelRecuperoCalore.Enabled = chkRecuperoCalore.Checked
        cmbRecuperoCalore_Scelta_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Enabling the grid puts the caret in the flow value cell (1, 3), so typing can start right
    ''' away. Disabling it moves the focus back to the checkbox.
    ''' </summary>
    Private Sub chkVentilatoreRipresa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVentilatoreRipresa.CheckedChanged
        On Error Resume Next
        gridVentilatoreRipresa.Enabled = chkVentilatoreRipresa.Checked
        If chkVentilatoreRipresa.Checked Then
            gridVentilatoreRipresa.Focus()
            gridVentilatoreRipresa.CurrentCell.MoveTo(1, 3, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView)
            gridVentilatoreRipresa.CurrentCell.BeginEdit(True)
        Else
            chkVentilatoreRipresa.Focus()
        End If
    End Sub

    Private Sub chkVentilatoreMandata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVentilatoreMandata.CheckedChanged
        On Error Resume Next
        gridVentilatoreMandata.Enabled = chkVentilatoreMandata.Checked
        If chkVentilatoreMandata.Checked Then
            gridVentilatoreMandata.Focus()
            gridVentilatoreMandata.CurrentCell.MoveTo(1, 3, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions.ScrollInView)
            gridVentilatoreMandata.CurrentCell.BeginEdit(True)
        Else
            chkVentilatoreMandata.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The type combo can only be changed while its checkbox is checked. The same holds for
    ''' pre-cooling below.
    ''' </summary>
    Private Sub chkPreRiscPostRisc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreRiscPostRisc.CheckedChanged
        On Error Resume Next
        cmbPreRiscPostRisc.Enabled = chkPreRiscPostRisc.Checked
        If chkPreRiscPostRisc.Checked Then cmbPreRiscPostRisc.Focus()
    End Sub

    Private Sub chkPreRaff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreRaff.CheckedChanged
        On Error Resume Next
        cmbPreRaff.Enabled = chkPreRaff.Checked
        If chkPreRaff.Checked Then cmbPreRaff.Focus()
    End Sub

    ''' <summary>
    ''' Shared by all three grids. A '.' or ',' that differs from the program's decimal separator is
    ''' blocked, and the separator is added at the end of the cell text. For example, with separator
    ''' "," typing "." in "12" gives "12,". The caret is then placed at the end.
    ''' </summary>
    Private Sub gridRecuperoCalore_Rendimenti_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridRecuperoCalore_Rendimenti.CurrentCellKeyPress, gridVentilatoreRipresa.CurrentCellKeyPress, gridVentilatoreMandata.CurrentCellKeyPress
        On Error Resume Next

        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True

                Dim renderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = CType(CType(sender, Syncfusion.Windows.Forms.Grid.GridControl).CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                renderer.ControlText &= Strumenti.Programma.Sep_Dec
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Everything is disabled first, then enabled for the chosen service: H enables heating, C
    ''' enables cooling, and HC enables both. Text matching no service leaves everything disabled.
    ''' </summary>
    Private Sub cmb2014_Servizio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb2014_Servizio.SelectedIndexChanged
        On Error Resume Next
        Me.cmb2014_SIH.Enabled = False
        Me.cmb2014_SIC.Enabled = False
        PanelRiscaldamento.Enabled = False
        PanelRaffrescamento.Enabled = False
        Select Case cmb2014_Servizio.Text
            Case Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.H)
                Me.cmb2014_SIH.Enabled = True
                PanelRiscaldamento.Enabled = True

            Case Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.C)
                Me.cmb2014_SIC.Enabled = True
                PanelRaffrescamento.Enabled = True

            Case Archivi.cl_UTA.Servizio_DaEnum_aString(Archivi.cl_UTA.E_SERVIZIO_UTA.HC)
                Me.cmb2014_SIH.Enabled = True
                Me.cmb2014_SIC.Enabled = True
                PanelRiscaldamento.Enabled = True
                PanelRaffrescamento.Enabled = True

        End Select
    End Sub

    ''' <summary>
    ''' The efficiency field gets the focus only when humidification is switched on.
    ''' </summary>
    Private Sub chkUmido_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUmido.CheckedChanged
        PanelUmidificazione.Enabled = chkUmido.Checked
        If chkUmido.Checked Then
            txtUmidificazione_Efficienza.Focus()
        End If
    End Sub

End Class
