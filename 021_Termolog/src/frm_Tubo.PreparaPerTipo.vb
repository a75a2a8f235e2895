' Configures the pipe form's combos, panels and picture from the selected pipe type, the loaded
' pipe `tubo` and the current project's structures and zones. PreparaPerTipo first disables every
' parameter panel, clears cmbDisposizione and refills it through one of the cmbDisposizione_
' helpers. It then re-enables only the panels that the chosen type uses and calls CalcolaU.
' CaricaCombo fills the type, layer, percentage, wall and secondary/tertiary selectors; cmbTipo's
' index is the value that PreparaPerTipo switches on. PanelZonaCompetenza_Enabled decides from the
' selected placement whether a zone is needed, then always calls Carica_cmbZona to refill that
' list. Every method begins with On Error Resume Next, so a failing statement is skipped and the
' rest of the method still runs.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.pompaTubazione
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Tools
Imports RensaTra

Partial Public Class frm_Tubo
    Inherits LogicalForm

    ''' <summary>
    ''' Appends the placements offered for type 6 without clearing first, so the caller must empty
    ''' cmbDisposizione beforehand, as PreparaPerTipo does.
    ''' </summary>
    Private Sub cmbDisposizione_Precalcolate()
        On Error Resume Next


        Dim appoggio(0) As String
        progettoCorrente.IstanzaProprieta.Recupera_Nomi_ZoneNon(appoggio)
        ' The precalculated type lists seven placements; index 0 is the exterior one.
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Corrente_esterno))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Incassata_isolata_interno))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Incassata_isolata_esterno))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Corrente_in_ambienti_climatizzati))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.In_centrale_termica))
        ' Index 0 is the first item added above, so the exterior placement becomes the default.
        cmbDisposizione.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Used for types 1 and 3, which allow one placement only; after this call the combo holds a
    ''' single item, which is selected.
    ''' </summary>
    Private Sub cmbDisposizione_Esterno()
        On Error Resume Next
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Corrente_esterno))
        cmbDisposizione.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Used for types 4 and 5: seven embedded or buried placements are appended, and
    ''' Incassata_isolata_interno, added first, becomes the default.
    ''' </summary>
    Private Sub cmbDisposizione_Incassate()
        On Error Resume Next
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Incassata_isolata_interno))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Incassata_isolata_esterno))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Incassata_non_isolata))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Incassata_interna))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Interrata))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Incassata_isolata_esterno_ambienti_non_climatizzati))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Incassata_non_isolata_esterno_ambienti_non_climatizzati))
        cmbDisposizione.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Used for types 0 and 2: four indoor placements are appended, with
    ''' Corrente_in_ambienti_climatizzati as the default at index 0.
    ''' </summary>
    Private Sub cmbDisposizione_Interno()
        On Error Resume Next
        Dim appoggio(0) As String
        progettoCorrente.IstanzaProprieta.Recupera_Nomi_ZoneNon(appoggio)
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Corrente_in_ambienti_climatizzati))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Corrente_ambiente_non_climatizzato_adiacente_ambienti_climatizzati))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati))
        cmbDisposizione.Items.Add(Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(Archivi.clTubazione.E_Disposizione_2013.In_centrale_termica))
        cmbDisposizione.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Works by reset-then-enable: all panels are switched off, then the Select Case turns on only
    ''' what the type needs. For example, type 4 with service H ends with PanelStrati, PanelLambdaG
    ''' and Panelz enabled, while PanelAlfa, PanelPrecalcolate and PanelE stay disabled.
    ''' </summary>
    Private Sub PreparaPerTipo()
        On Error Resume Next

        ' Without this reset, a panel enabled for the previously selected type would stay active
        ' after the type changes, because the cases below only ever enable panels.
        PanelAlfa.Enabled = False
        PanelPrecalcolate.Enabled = False
        PanelStrati.Enabled = False
        PanelLambdaG.Enabled = False
        Panelz.Enabled = False
        PanelE.Enabled = False

        ' Only four panels can be hidden; PanelAlfa and Panelz are only ever disabled and stay
        ' visible.
        If nascondiCampiInattivi Then
            PanelPrecalcolate.Visible = False
            PanelStrati.Visible = False
            PanelLambdaG.Visible = False
            PanelE.Visible = False
        End If

        ' Type 0 forces the automatic U and locks the checkbox. For any other type the box is
        ' unlocked but keeps whatever check state it already had.
        If cmbTipo.SelectedIndex = 0 Then
            chkUAutomatica.Enabled = False
            chkUAutomatica.Checked = True
        Else
            chkUAutomatica.Enabled = True
        End If

        ' The helpers only append items, so the list must be emptied here or placements from the
        ' previous type would pile up.
        cmbDisposizione.Items.Clear()
        ' An index outside 0–6, including -1 when nothing is selected, matches no case: every
        ' panel stays disabled, cmbDisposizione stays empty, and CalcolaU still runs.
        Select Case cmbTipo.SelectedIndex
            Case 0
                ' The image path is the executable folder plus a fixed relative path; if Load
                ' raises an error, it is skipped and the previous picture remains.
                PictureBox1.Load(Programma.Folder_Eseguibile + "\immagini\tubo1.png")
                cmbDisposizione_Interno()
            ' Type 1 enables no panels and offers only the exterior placement.
            Case 1
                PictureBox1.Load(Programma.Folder_Eseguibile + "\immagini\tubo1.png")
                cmbDisposizione_Esterno()
            Case 2
                PictureBox1.Load(Programma.Folder_Eseguibile + "\immagini\tubo2.png")
                cmbDisposizione_Interno()
                ' This case's panels stay disabled for a hot-water pipe of the user's secondary
                ' circuit. The same test repeats in every case below.
                PanelAlfa.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                PanelStrati.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                If nascondiCampiInattivi Then
                    PanelStrati.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                End If

                ' Type 2 sets lblAlfa to "4" and type 3 sets it to "10"; the other types leave the
                ' label's text unchanged.
                lblAlfa.Text = "4"
            Case 3
                PictureBox1.Load(Programma.Folder_Eseguibile + "\immagini\tubo2.png")
                cmbDisposizione_Esterno()
                PanelAlfa.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                PanelStrati.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)

                If nascondiCampiInattivi Then
                    PanelStrati.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                End If

                lblAlfa.Text = "10"
            ' Types 4 and 5 never enable PanelAlfa, so it keeps the disabled state set at the top.
            Case 4
                PictureBox1.Load(Programma.Folder_Eseguibile + "\immagini\tubo3.png")
                cmbDisposizione_Incassate()

                PanelStrati.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                PanelLambdaG.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)

                If nascondiCampiInattivi Then
                    PanelStrati.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                    PanelLambdaG.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                End If

                ' Unlike the other panels, Panelz is enabled here regardless of service and
                ' membership.
                Panelz.Enabled = True

            Case 5
                PictureBox1.Load(Programma.Folder_Eseguibile + "\immagini\tubo4.png")
                cmbDisposizione_Incassate()

                PanelStrati.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                PanelLambdaG.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                ' Type 5 enables the same panels as type 4 plus PanelE.
                PanelE.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)

                If nascondiCampiInattivi Then
                    PanelStrati.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                    PanelLambdaG.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                    PanelE.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                End If

                Panelz.Enabled = True
            ' Type 6 reuses the first picture and is the only type that enables the percentage
            ' panel filled by CaricaCombo.
            Case 6
                PictureBox1.Load(Programma.Folder_Eseguibile + "\immagini\tubo1.png")
                cmbDisposizione_Precalcolate()
                PanelPrecalcolate.Enabled = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)

                If nascondiCampiInattivi Then
                    PanelPrecalcolate.Visible = Not (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.W And tubo.Appartenenza_2013 = Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario)
                End If

        End Select



        ' Runs after the panels and placement list are set, so the U computation sees the new
        ' type's state.
        CalcolaU()

    End Sub

    ''' <summary>
    ''' Converts the shown placement text to its enum, then to its calculation method. Only the two
    ''' listed methods enable the zone panel; any other result disables it.
    ''' </summary>
    Private Sub PanelZonaCompetenza_Enabled()
        On Error Resume Next
        ' The text-to-enum lookup works because every item in cmbDisposizione was produced by
        ' E_Disposizione_2013_DaEnum_aString.
        Select Case Archivi.clTubazione.E_Disposizione_2013_ComeCalcoloTa(Archivi.clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text))
            Case Archivi.clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati, Archivi.clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre
                PanelZonaCompetenza.Enabled = True
                ' The jump skips the disabling line, so both paths reach Carica_cmbZona, which
                ' clears the zone list and refills it only when the panel is enabled.
                GoTo ESCI
        End Select
        PanelZonaCompetenza.Enabled = False
ESCI:
        Carica_cmbZona()
    End Sub

    ''' <summary>
    ''' Fills the form's fixed and project-driven selectors. The secondary/tertiary part reads the
    ''' zone linked to `tubo`, so `tubo` and progettoCorrente must already be loaded.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next

        ' Percentages are stored as plain strings; "30%" at index 0 is the default.
        cmbPrecalcolate.Items.Clear()
        cmbPrecalcolate.Items.Add("30%")
        cmbPrecalcolate.Items.Add("50%")
        cmbPrecalcolate.Items.Add("100%")
        cmbPrecalcolate.SelectedIndex = 0

        ' Layer counts 1 to 6 are stored as text, so the selected index is always the count minus
        ' one.
        cmbNStratiIsolanti.Items.Clear()
        cmbNStratiIsolanti.Items.Add("1")
        cmbNStratiIsolanti.Items.Add("2")
        cmbNStratiIsolanti.Items.Add("3")
        cmbNStratiIsolanti.Items.Add("4")
        cmbNStratiIsolanti.Items.Add("5")
        cmbNStratiIsolanti.Items.Add("6")
        cmbNStratiIsolanti.SelectedIndex = 0

        cmbOpaca.Items.Clear()
        Dim EL_INFO_AGGIUNTIVA As clElementoComboInfoAggiuntiva
        ' gb_Strutture is read from index 1 to gb_numStrutture. Only opaque structures of type
        ' E_PARETE are listed, and each item keeps the structure id in InfoAggiuntiva so a
        ' selection can be mapped back to it.
        For k As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            With progettoCorrente.IstanzaProprieta.gb_Strutture(k)
                If .Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And
                    .TipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PARETE Then

                    EL_INFO_AGGIUNTIVA = New clElementoComboInfoAggiuntiva
                    EL_INFO_AGGIUNTIVA.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(.Nome)
                    EL_INFO_AGGIUNTIVA.InfoAggiuntiva = .id
                    cmbOpaca.Items.Add(EL_INFO_AGGIUNTIVA)
                    EL_INFO_AGGIUNTIVA = Nothing
                End If
            End With
        Next
        ' With no wall structures in the project, the combo keeps no selection instead of raising
        ' an error.
        If cmbOpaca.Items.Count > 0 Then cmbOpaca.SelectedIndex = 0

        ' The types are added in enum order 0 to 6, so a combo index equals the type value used by
        ' PreparaPerTipo's Select Case.
        cmbTipo.Items.Clear()
        cmbTipo.Items.Add(Archivi.clTubazione.E_Tipo_DaEnum_aString(0))
        cmbTipo.Items.Add(Archivi.clTubazione.E_Tipo_DaEnum_aString(1))
        cmbTipo.Items.Add(Archivi.clTubazione.E_Tipo_DaEnum_aString(2))
        cmbTipo.Items.Add(Archivi.clTubazione.E_Tipo_DaEnum_aString(3))
        cmbTipo.Items.Add(Archivi.clTubazione.E_Tipo_DaEnum_aString(4))
        cmbTipo.Items.Add(Archivi.clTubazione.E_Tipo_DaEnum_aString(5))
        cmbTipo.Items.Add(Archivi.clTubazione.E_Tipo_DaEnum_aString(6))

        ' The selector starts hidden and empty; only the membership cases below can make it
        ' visible.
        lblSecondarioTerziario_2013.Visible = False
        cmbSecondarioTerziario_2013.Visible = False
        cmbSecondarioTerziario_2013.Items.Clear()
        ' For a secondary pipe, the zone is read by tubo.IDZR and the pipe's branch is looked up
        ' by its GUID. The selector is shown only for service H when that branch has
        ' boolPresenteValvola_sc set.
        Select Case tubo.Appartenenza_2013
            Case Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario
                Dim ZR As New Archivi.Edificio.clZonaRiscaldata_11300(progettoCorrente, folderTemp)
                ZR.readFromDB(Nothing, tubo.IDZR, False, False)
                Select Case tubo.Servizio_2013
                    Case ClGlobal.E_SERVIZIO.H
                        lblSecondarioTerziario_2013.Visible = ZR.Get_Ramificazioni_H_Attive("STATODIFATTO").Find_ByGUID(tubo.GUID_Ramificazione_2013).boolPresenteValvola_sc
                        cmbSecondarioTerziario_2013.Visible = ZR.Get_Ramificazioni_H_Attive("STATODIFATTO").Find_ByGUID(tubo.GUID_Ramificazione_2013).boolPresenteValvola_sc
                    Case ClGlobal.E_SERVIZIO.C
                        lblSecondarioTerziario_2013.Visible = False
                        cmbSecondarioTerziario_2013.Visible = False
                    Case ClGlobal.E_SERVIZIO.W
                        lblSecondarioTerziario_2013.Visible = False
                        cmbSecondarioTerziario_2013.Visible = False
                End Select
                ZR = Nothing
            Case Archivi.clTubazione.E_APPARTENENZA_2013.Di_Terziario
                ' A tertiary pipe shows the selector for services H and C, and hides it for any
                ' other service.
                lblSecondarioTerziario_2013.Visible = (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.H Or tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.C)
                cmbSecondarioTerziario_2013.Visible = (tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.H Or tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.C)
        End Select
        ' This second block fills the selector's label and items, and it runs only for services H
        ' and C, matching the cases in which it can be visible.
        If tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.H Or tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.C Then

            Select Case tubo.Appartenenza_2013
                Case Archivi.clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario
                    lblSecondarioTerziario_2013.Text = My.Resources.Posizione_del_tubo
                    ' Two fixed position entries are added, but no SelectedIndex is set, so a
                    ' secondary pipe starts with nothing selected.
                    cmbSecondarioTerziario_2013.Items.Add(My.Resources.A_valle_della_valvola_miscelat)
                    cmbSecondarioTerziario_2013.Items.Add(My.Resources.A_monte_della_valvola_miscelat)

                Case Archivi.clTubazione.E_APPARTENENZA_2013.Di_Terziario
                    lblSecondarioTerziario_2013.Text = My.Resources.Terminale_di_emissione_associa
                    Dim ZR As New Archivi.Edificio.clZonaRiscaldata_11300(progettoCorrente, folderTemp)
                    ' The tertiary zone id comes from converting tubo.GUID_appartenenza with CInt,
                    ' not from IDZR as in the secondary case.
                    ZR.readFromDB(Nothing, CInt(tubo.GUID_appartenenza), False, False)
                    If tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.H Then
                        Dim ram_H As Archivi.cl_Ramificazione_H = ZR.Get_Ramificazioni_H_Attive("STATODIFATTO").Find_ByGUID(tubo.GUID_Ramificazione_2013)
                        ' The terminal objects themselves are stored as items; DisplayMember makes
                        ' the combo show their NameProperty value.
                        For Each TE As Archivi.cl_Ramificazione_TerminaleEmissione In ram_H.coll_TerminaliEmissione
                            cmbSecondarioTerziario_2013.Items.Add(TE)
                            cmbSecondarioTerziario_2013.DisplayMember = "NameProperty"
                        Next
                        ' If the branch has no terminals, setting index 0 on the empty list raises
                        ' an error, which is skipped, leaving nothing selected.
                        cmbSecondarioTerziario_2013.SelectedIndex = 0
                        ram_H = Nothing
                    ElseIf tubo.Servizio_2013 = ClGlobal.E_SERVIZIO.C Then
                        Dim ram_C As Archivi.cl_Ramificazione_C = ZR.Get_Ramificazioni_C_Attive("STATODIFATTO").Find_ByGUID(tubo.GUID_Ramificazione_2013)
                        For Each TE As Archivi.cl_Ramificazione_TerminaleEmissione In ram_C.coll_TerminaliEmissione
                            cmbSecondarioTerziario_2013.Items.Add(TE)
                            cmbSecondarioTerziario_2013.DisplayMember = "NameProperty"
                        Next
                        cmbSecondarioTerziario_2013.SelectedIndex = 0
                        ram_C = Nothing
                    End If
                    ZR = Nothing


            End Select
        End If

        ' Shown on every call, whatever the membership or service.
        chkEscludiRecupero_2013.Visible = True

    End Sub

    ''' <summary>
    ''' Rebuilds the zone list for the current placement. The list is always cleared but filled only
    ''' when PanelZonaCompetenza is enabled, so a disabled panel leaves it empty.
    ''' </summary>
    Private Sub Carica_cmbZona()
        On Error Resume Next

        cmbZonaCompetenza.Items.Clear()

        If PanelZonaCompetenza.Enabled Then
            Dim EL_INFO_AGGIUNTIVA As clElementoComboInfoAggiuntiva
            Select Case Archivi.clTubazione.E_Disposizione_2013_ComeCalcoloTa(Archivi.clTubazione.E_Disposizione_2013_DaString_aEnum(cmbDisposizione.Text))
                Case Archivi.clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_Riscaldate_Edifici_Confinanti_Riscaldati
                    lblZonaCompetenza.Text = My.Resources.Zona_climatizzata_di_competenz
                    Dim ZONE As Archivi.clProprietaProgetto.TIPO_ZONE
                    ' Climatized zones are read from index 1 to gb_numZones and stored with their
                    ' positive id.
                    For i16 As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                        ZONE = progettoCorrente.IstanzaProprieta.gb_Zone(i16)
                        EL_INFO_AGGIUNTIVA = New clElementoComboInfoAggiuntiva
                        EL_INFO_AGGIUNTIVA.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(ZONE.Nome)
                        EL_INFO_AGGIUNTIVA.InfoAggiuntiva = ZONE.id
                        cmbZonaCompetenza.Items.Add(EL_INFO_AGGIUNTIVA)
                        EL_INFO_AGGIUNTIVA = Nothing
                        ZONE = Nothing
                    Next i16
                    ' Unclimatized zones with TipoZNR 2 go into the same list with a negated id,
                    ' so the sign tells which table a selection came from: zone id 3 is stored as
                    ' 3, while unclimatized zone id 3 is stored as -3.
                    For CONTA As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                        With progettoCorrente.IstanzaProprieta.gb_ZoneNon(CONTA)
                            If .TipoZNR = 2 Then
                                EL_INFO_AGGIUNTIVA = New clElementoComboInfoAggiuntiva
                                EL_INFO_AGGIUNTIVA.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(.Nome)
                                EL_INFO_AGGIUNTIVA.InfoAggiuntiva = -.id
                                cmbZonaCompetenza.Items.Add(EL_INFO_AGGIUNTIVA)
                                EL_INFO_AGGIUNTIVA = Nothing
                            End If


                        End With
                    Next
                    cmbZonaCompetenza.DisplayMember = "Text"
                    ' If no zone qualified, selecting index 0 raises an error, which is skipped,
                    ' leaving the list with no selection.
                    cmbZonaCompetenza.SelectedIndex = 0
                ' For this method only unclimatized zones with TipoZNR 0 or 1 are listed, and
                ' their ids stay positive.
                Case Archivi.clTubazione.E_CALCOLO_TETA_ATTRAVERSO.Zone_non_Riscaldate_Serre
                    lblZonaCompetenza.Text = My.Resources.Zona_non_climatizzata
                    For CONTA As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                        With progettoCorrente.IstanzaProprieta.gb_ZoneNon(CONTA)
                            If .TipoZNR = 0 Or .TipoZNR = 1 Then
                                EL_INFO_AGGIUNTIVA = New clElementoComboInfoAggiuntiva
                                EL_INFO_AGGIUNTIVA.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(.Nome)
                                EL_INFO_AGGIUNTIVA.InfoAggiuntiva = .id
                                cmbZonaCompetenza.Items.Add(EL_INFO_AGGIUNTIVA)
                                EL_INFO_AGGIUNTIVA = Nothing
                            End If
                        End With
                    Next
                    cmbZonaCompetenza.DisplayMember = "Text"
                    cmbZonaCompetenza.SelectedIndex = 0
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Builds a three-column suggestion list with fixed rows and leaves it hidden; it is placed
    ''' under txtLambdaG.
    ''' </summary>
    Private Sub CaricaListView_Suggerisci()
        On Error Resume Next
        With ListView_Suggerisci
            Dim IntestazioneColonna As ColumnHeader
            IntestazioneColonna = .Columns.Add("", My.Resources.Categoria, 60)
            IntestazioneColonna = .Columns.Add("", My.Resources.Descrizione, 100)
            IntestazioneColonna = .Columns.Add("", My.Resources.Cond_Termica, 100)
            .GridLines = True
            .View = View.Details
            .FullRowSelect = True
            .BorderStyle = BorderStyle.FixedSingle
            .GridLines = True
            .Visible = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
        End With
        ' Positions the list directly under txtLambdaG at 260 by 80 pixels, using txtLambdaG's
        ' bounds at the moment of the call.
        ListView_Suggerisci.SetBounds(txtLambdaG.Left, txtLambdaG.Top + txtLambdaG.Height, 260, 80)

        Dim l As ListViewItem
        ' Items.Add creates an item whose only subitem is its own text, so Count is 1 here and the
        ' Insert branches run; the Count checks let the same code overwrite subitems that already
        ' exist.
        l = ListView_Suggerisci.Items.Add("1")
        If l.SubItems.Count > 1 Then
            l.SubItems(1).Text = "Argilla o limo"
        Else
            l.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Argilla o limo"))
        End If

        If l.SubItems.Count > 2 Then
            ' Conductivity values are stored as text with a comma as the decimal separator,
            ' exactly as they are displayed.
            l.SubItems(2).Text = "1,5"
        Else
            l.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "1,5"))
        End If

        l = ListView_Suggerisci.Items.Add("2")
        If l.SubItems.Count > 1 Then
            l.SubItems(1).Text = "Sabbia o ghiaia"
        Else
            l.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Sabbia o ghiaia"))
        End If
        If l.SubItems.Count > 2 Then
            l.SubItems(2).Text = "2,0"
        Else
            l.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "2,0"))
        End If

        ' Third and last fixed row; the list therefore always holds three suggestions, in
        ' categories 1 to 3.
        l = ListView_Suggerisci.Items.Add("3")
        If l.SubItems.Count > 1 Then
            l.SubItems(1).Text = "Roccia omogenea"
        Else
            l.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Roccia omogenea"))
        End If
        If l.SubItems.Count > 2 Then
            l.SubItems(2).Text = "3,5"
        Else
            l.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "3,5"))
        End If
    End Sub

End Class
