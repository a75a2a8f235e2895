' Fills and lays out the general-data page of a project from the shared ClGlobal.prog object,
' choosing which fields, panels, tooltips and combo entries appear according to project flags such
' as SoloCERTIFICAZIONE, SuperBonus, SuperBonusProgettista, SoloBonusFiscali and IsLombardia.
' New_Load is the entry point: it raises pEsci while it fills combos and sets defaults, then
' lowers it and runs the Mostra_Layout_* routines inside one suspended layout of
' PanelGRANDE_SINISTRA. FlipModificato reads pEsci and StoCaricandoIDati, so changes made while
' either flag is set do not mark the page as modified. Most routines start with On Error Resume
' Next, so a failing statement is skipped and the following ones still run. A separate helper
' pastes GIS coordinates found on the clipboard.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports System.Math
Imports Termolog.Strumenti
Imports TERMOLOG.Archivi
Imports System.Web
Imports System.Drawing
Partial Public Class ctrHOME_DatiGenerali
    Inherits System.Windows.Forms.UserControl
#Region "Routine per lo SVUOTAMENTO CLIPBOARD e INCOLLA COORDINATE"
    ''' <summary>
    ''' Accepts clipboard text only when splitting it on commas gives exactly two parts, read with
    ''' Val as latitude then longitude. Val uses the period as decimal mark whatever the culture and
    ''' stops at the first character it cannot read. For example "45.46,9.19" gives Lat 45.46 and
    ''' Lon 9.19, which are inside the range and are copied. "45,46,9,19" gives four parts and is
    ''' ignored. Text that is not a number gives 0, which fails the range check. When Domanda is
    ''' True, the user is asked first and answering No leaves both fields unchanged.
    ''' </summary>
    Private Sub decodificaClipBoard(Optional Domanda As Boolean = False)
        On Error Resume Next
        If Clipboard.ContainsText Then
            Dim Lat, Lon As Single
            Dim data() As String = Clipboard.GetText.Split(",")
            If data.Length = 2 Then
                Lat = Val(data(0))
                Lon = Val(data(1))
                ' Pairs are used only when latitude is between 35 and 47 and longitude between 6
                ' and 19, both ends included; anything outside is ignored without a message.
                If Lat >= 35 And Lat <= 47 And Lon >= 6 And Lon <= 19 Then
                    If Domanda Then
                        If MsgBox(String.Format("Vuoi usare le coordinate che ho trovato degli appunti di windows: [{0},{1}]?", Lat.ToString, Lon.ToString), MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
                    End If
                    txtCoordinateGISLat.Value = Lat
                    txtCoordinateGISLon.Value = Lon
                End If
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Copies the enum value kept in InfoAggiuntiva of the selected item, which RiempiComboDecreti
    ''' stores there, into the project decree. With no selection, the decree is left unchanged.
    ''' </summary>
    Private Sub Setta_Decreto_Legge90()
        On Error Resume Next
        If cmbDecreto.SelectedItem Is Nothing Then Exit Sub
        ClGlobal.prog.Decreto = CType(cmbDecreto.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
    End Sub
    ''' <summary>
    ''' Calls made while pEsci or StoCaricandoIDati is set are ignored, so programmatic filling
    ''' during a load does not count as a user edit. Passing True also shows PanelRegistra; passing
    ''' False clears the flag but leaves the panel as it is.
    ''' </summary>
    Public Sub FlipModificato(Valore As Boolean)
        If pEsci OrElse StoCaricandoIDati Then Exit Sub
        Modificato = Valore
        If Valore Then PanelRegistra.Visible = True
    End Sub
    Public Sub New_Load()
        On Error Resume Next
        pEsci = True
        ImmagineCopertinaCorrente = ""
        Dim testoDescrizione As String = IO.Path.Combine(Strumenti.Programma.Folder_My(True), "analisi.txt")
        Dim Blu_Grigio As String = "<br/><font color=""Gray"">{0}</font>"
        Blu_Grigio = String.Format(Blu_Grigio, My.Resources.Immagini_e_documenti_allegati)
        RiempiComboImmobile()
        ' Uses the same text conversion with True as RiempiComboDecreti, so this text matches the
        ' Text of one of the decree items.
        cmbDecreto.Text = clDati.DECRETO_Da_Enum_a_String(ClGlobal.prog.Decreto, True)
        ' An existing project gets its dispersing surface and gross volume recomputed for every
        ' unit. A new project instead receives its defaults with StoCaricandoIDati raised, so the
        ' checkbox changes below do not reach FlipModificato.
        If Not ClGlobal.prog.NuovaRelazione Then
            clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(ClGlobal.edificio, ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        Else
            StoCaricandoIDati = True
            ' Only a new Lombardia project that is not certification-only has FiloFisso forced to
            ' Neutro.
            If ClGlobal.prog.IsLombardia And Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                ClGlobal.prog.FiloFisso = clProgetto.E_FILO_FISSO.Neutro
            End If

            ' Exactly one of the two checkboxes is checked: chkAPE for certification-only
            ' projects, chkLegge10 otherwise.
            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                chkAPE.Checked = True
            Else
                chkLegge10.Checked = True
            End If
            StoCaricandoIDati = False
        End If
        RiempiComboDecreti()
        ' pEsci is cleared before Mostra and the layout routines, so changes they cause can reach
        ' FlipModificato again.
        pEsci = False
        Mostra()
        ' Suspends layout so the many Visible changes below trigger a single relayout at
        ' ResumeLayout.
        PanelGRANDE_SINISTRA.SuspendLayout()
        Mostra_Layout_DataPermessoCostruire()
        ' Concession and variant fields show for any project that is not certification-only, or
        ' for one with SuperBonus set. For example, SoloCERTIFICAZIONE True with SuperBonus False
        ' hides both groups.
        Mostra_Layout_Concessione(Not (ClGlobal.prog.SoloCERTIFICAZIONE) OrElse ClGlobal.prog.SuperBonus)
        Mostra_Layout_Variante(Not (ClGlobal.prog.SoloCERTIFICAZIONE) OrElse ClGlobal.prog.SuperBonus)
        Mostra_Layout_ProgettoINVEST()
        Mostra_layout_Intervento(ClGlobal.prog.TipoIntervento_Legge90)
        Mostra_Layout_Autorizzazione()
        Mostra_LayoutExpandable()
        CreaControlliSuperBonus()
        Mostra_Layout_Hilite()
        Label16.Visible = ClGlobal.prog.SoloCERTIFICAZIONE

        PanelGRANDE_SINISTRA.ResumeLayout()
        txtComune.Focus()

    End Sub
    ''' <summary>
    ''' The two bonus sub-controls are created only once, when their field is still Nothing, so
    ''' repeated loads do not add duplicates to the panels. Each one is docked, given its panel
    ''' height (350 and 530), added to its panel and then loaded.
    ''' </summary>
    Private Sub CreaControlliSuperBonus()
        On Error Resume Next
        If ClGlobal.prog.SuperBonusProgettista Then
            If (ctrAnteOperam Is Nothing) Then
                ctrAnteOperam = New BonusFiscali.ctrAnteOperam
                ctrAnteOperam.Dock = DockStyle.Top
                ctrAnteOperam.Padding = New Padding(0, 10, 0, 0)
                Me.ExpandablePanelAnteOperam.Height = 350
                ExpandablePanelAnteOperam.Controls.Add(ctrAnteOperam)
                ctrAnteOperam.New_Load()
            End If
            If (ctrInterventiSuperbonus Is Nothing) Then
                ctrInterventiSuperbonus = New BonusFiscali.ctrDettagliInterventi
                ctrInterventiSuperbonus.Dock = DockStyle.Top
                ctrInterventiSuperbonus.Padding = New Padding(0, 10, 0, 0)
                Me.ExpandablePanelInterventi.Height = 530
                ExpandablePanelInterventi.Controls.Add(ctrInterventiSuperbonus)
                ctrInterventiSuperbonus.New_Load()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Panels follow the project flags. The APE/AQE panel also needs PossoCertificare, and it is
    ''' forced open for certification-only projects; otherwise it keeps its current expanded state.
    ''' The property panel opens whenever it is shown.
    ''' </summary>
    Private Sub Mostra_LayoutExpandable()
        On Error Resume Next
        ExpandablePanelDIA.Visible = (Not (ClGlobal.prog.SoloCERTIFICAZIONE) OrElse ClGlobal.prog.SuperBonus) AndAlso Not ClGlobal.prog.SoloProgettoPDC
        ExpandablePanelAPE_AQE.Visible = PossoCertificare AndAlso Not ClGlobal.prog.SoloBonusFiscali AndAlso Not ClGlobal.prog.SoloProgettoPDC
        If ExpandablePanelAPE_AQE.Visible Then ExpandablePanelAPE_AQE.Expanded = ClGlobal.prog.SoloCERTIFICAZIONE OrElse ExpandablePanelAPE_AQE.Expanded
        ExpandablePanelImmobile.Visible = ClGlobal.prog.SoloBonusFiscali
        If ExpandablePanelImmobile.Visible Then ExpandablePanelImmobile.Expanded = True
        ExpandablePanelAnteOperam.Visible = ClGlobal.prog.SuperBonusProgettista
        ExpandablePanelInterventi.Visible = ClGlobal.prog.SuperBonusProgettista
        ExpandablePanelInterevnto.Visible = Not ClGlobal.prog.SoloProgettoPDC
    End Sub

    ''' <summary>
    ''' chkSuperBonus stays visible while it is checked even when the other super bonus fields are
    ''' hidden, so a stored choice remains visible. The Legge10 and APE checkboxes are shown in
    ''' opposite cases.
    ''' </summary>
    Private Sub Mostra_Layout_Autorizzazione()
        On Error Resume Next
        lblTipoAutorizzazione.Visible = SuperBonusAbilitato AndAlso (ClGlobal.prog.SoloCERTIFICAZIONE OrElse ClGlobal.prog.SuperBonusProgettista)
        cmbTipoAutorizzazione.Visible = SuperBonusAbilitato AndAlso (ClGlobal.prog.SoloCERTIFICAZIONE OrElse ClGlobal.prog.SuperBonusProgettista)
        chkSuperBonus.Visible = chkSuperBonus.Checked OrElse (SuperBonusAbilitato AndAlso (ClGlobal.prog.SoloCERTIFICAZIONE OrElse ClGlobal.prog.SuperBonusProgettista))
        lblSuperBonus.Visible = SuperBonusAbilitato AndAlso (ClGlobal.prog.SoloCERTIFICAZIONE OrElse ClGlobal.prog.SuperBonusProgettista)
        cmbTipoSuperBonus.Visible = SuperBonusAbilitato AndAlso (ClGlobal.prog.SoloCERTIFICAZIONE OrElse ClGlobal.prog.SuperBonusProgettista)

        chkLegge10.Visible = Not (ClGlobal.prog.SoloCERTIFICAZIONE)
        chkAPE.Visible = ClGlobal.prog.SoloCERTIFICAZIONE
    End Sub
    ''' <summary>
    ''' Each season's project-calculation checkbox and label follow their own permission flag, and
    ''' the help icon shows if either is allowed. The NZEB tooltip key has a certification-only
    ''' variant. init_Form_ToolTip sets the generic key, so the routine that runs last decides which
    ''' tooltip the icon shows.
    ''' </summary>
    Private Sub Mostra_Layout_ProgettoINVEST()
        On Error Resume Next
        lblCalcoloProgetto.Visible = ClGlobal.prog.Permetto_CalcoloProgetto_Invernale
        chkEseguiCalcoloProgetto_H.Visible = ClGlobal.prog.Permetto_CalcoloProgetto_Invernale
        lblCalcoloProgettoC.Visible = ClGlobal.prog.Permetto_CalcoloProgetto_Estivo
        chkEseguiCalcoloProgetto_C.Visible = ClGlobal.prog.Permetto_CalcoloProgetto_Estivo

        PictureBoxCalcoloProgetto.Visible = ClGlobal.prog.Permetto_CalcoloProgetto_Invernale Or ClGlobal.prog.Permetto_CalcoloProgetto_Estivo
        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            PictureBoxNZEB.SetMsgTip(Programma.File_Tooltip, "000004_chkEdificioEnergiaQuasiZero_CERX", Programma.Folder_ImmaginiHelp())
        Else
            PictureBoxNZEB.SetMsgTip(Programma.File_Tooltip, "000004_chkEdificioEnergiaQuasiZero", Programma.Folder_ImmaginiHelp())
        End If
    End Sub
    ''' <summary>
    ''' Number and address fields are highlighted only for Lombardia certification-only projects;
    ''' every other case clears the highlight.
    ''' </summary>
    Private Sub Mostra_Layout_Hilite()
        On Error Resume Next
        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            txtNCivico.Highlighted = ClGlobal.prog.IsLombardia
            txtIndirizzo.Highlighted = ClGlobal.prog.IsLombardia

        Else
            txtNCivico.Highlighted = False
            txtIndirizzo.Highlighted = False
        End If
    End Sub

    ''' <summary>
    ''' Links each help icon to a keyed entry in Programma.File_Tooltip, with its images in
    ''' Programma.Folder_ImmaginiHelp.
    ''' </summary>
    Private Sub init_Form_ToolTip()
        On Error Resume Next

        txtComune.ToolTip = My.Resources.Digita_il_nome_del_comune_e_pr
        txtComune.SetMsgTip(Programma.File_Tooltip, "000001_txtComune", Programma.Folder_ImmaginiHelp())

        PictureBoxPubblico.SetMsgTip(Programma.File_Tooltip, "000139_ChkEdifPropPubbl", Programma.Folder_ImmaginiHelp())
        PictureBoxUsoPubblico.SetMsgTip(Programma.File_Tooltip, "000140_ChkEdifUsoPubblico", Programma.Folder_ImmaginiHelp())
        PictureBoxCentroStorico.SetMsgTip(Programma.File_Tooltip, "000164_BONUS_centroStorico", Programma.Folder_ImmaginiHelp())
        PictureBoxZonaCompletamento.SetMsgTip(Programma.File_Tooltip, "000163_BONUS_zonaCompletamento", Programma.Folder_ImmaginiHelp())
        PictureBoxVincolato.SetMsgTip(Programma.File_Tooltip, "000178_Relazione_Vincolato", Programma.Folder_ImmaginiHelp())
        PictureBoxNonMetanizzata.SetMsgTip(Programma.File_Tooltip, "000179_Relazione_Metanizzato", Programma.Folder_ImmaginiHelp())
        PictureBoxristrRilevante.SetMsgTip(Programma.File_Tooltip, "000002_ChkristrRilevante", Programma.Folder_ImmaginiHelp())
        PictureBoxCoinvolgeImpianto.SetMsgTip(Programma.File_Tooltip, "000003_ChkCoinvolgeImpianto", Programma.Folder_ImmaginiHelp())
        PictureBoxNZEB.SetMsgTip(Programma.File_Tooltip, "000004_chkEdificioEnergiaQuasiZero", Programma.Folder_ImmaginiHelp())
        PictureBoxStrumentale.SetMsgTip(Programma.File_Tooltip, "000166_BONUS_immStrumentale", Programma.Folder_ImmaginiHelp())
        PictureBoxInterventoTuttiSerramenti.SetMsgTip(Programma.File_Tooltip, "000165_BONUS_interventoSerramenti", Programma.Folder_ImmaginiHelp())
        PictureBoxDIA.SetMsgTip(Programma.File_Tooltip, "000005_DTDataDIA", Programma.Folder_ImmaginiHelp())
        PictureBoxMotivazioneRilascio.SetMsgTip(Programma.File_Tooltip, "000006_cmbMotivazioneRilascio", Programma.Folder_ImmaginiHelp())
        PictureBoxCaratteristicheCostruttive.SetMsgTip(Programma.File_Tooltip, "000007_lblCaratteristicheCostruttive_APE_Legge90", Programma.Folder_ImmaginiHelp())
        PictureBoxMetodoCalcolo.SetMsgTip(Programma.File_Tooltip, "000010_PictureBoxMetodoCalcoloCapacita", Programma.Folder_ImmaginiHelp())
        PictureBoxMetodoCalcoloZNR.SetMsgTip(Programma.File_Tooltip, "000011_PictureBoxMetodoCalcoloZNR", Programma.Folder_ImmaginiHelp())
        PictureBoxAlbedo.SetMsgTip(Programma.File_Tooltip, "000012_PictureBoxAlbedo", Programma.Folder_ImmaginiHelp())
        PictureBoxFiloFisso.SetMsgTip(Programma.File_Tooltip, "000013_PictureBoxFiloRiferimentoStrutture", Programma.Folder_ImmaginiHelp())
        PictureBoxCalcoloProgetto.SetMsgTip(Programma.File_Tooltip, "000014_PictureBoxCalcoloProgetto", Programma.Folder_ImmaginiHelp())
        PictureBoxServizioEnergia.SetMsgTip(Programma.File_Tooltip, "000015_PictureBoxServizioEnergia", Programma.Folder_ImmaginiHelp())
        PictureBoxAlbedo.SetMsgTip(Programma.File_Tooltip, "000012_PictureBoxAlbedo", Programma.Folder_ImmaginiHelp())
        PictureBoxAnaliticoterreno.SetMsgTip(Programma.File_Tooltip, "000017_RELAZIONE_AnaliticoTerreno", Programma.Folder_ImmaginiHelp())
        PictureBoxVerbale.SetMsgTip(Programma.File_Tooltip, "000204_BONUS_verbale", Programma.Folder_ImmaginiHelp())
        PictureBoxReddito.SetMsgTip(Programma.File_Tooltip, "000205_BONUS_reddito", Programma.Folder_ImmaginiHelp())
        PictureBoxSal.SetMsgTip(Programma.File_Tooltip, "000206_BONUS_sal", Programma.Folder_ImmaginiHelp())
        Tooltip_Crea(pctCopertina, My.Resources.COPERTINA, My.Resources.Immagine_della_copertina_clicc, "", False)

    End Sub
    ''' <summary>
    ''' Rebuilds the intervention list for the current decree and flags after saving the old index
    ''' and text. The default pick comes first: the diagnosis entry when AvviatoDIAGNOSI is set, the
    ''' decree's certification default for certification-only projects, or else the first item. If
    ''' the new list is empty, setting index 0 raises an error and On Error Resume Next moves on.
    ''' </summary>
    Private Sub Carica_TuttigliInterventiRispettoAlDecreto()
        On Error Resume Next
        Dim y As Integer = cmbIntervento.ComboBox.SelectedIndex
        Dim testoPrecedente As String = cmbIntervento.ComboBox.Text
        cmbIntervento.ComboBox.BeginUpdate()
        cmbIntervento.ComboBox.Items.Clear()
        Dim infoInterventi() As String = clDati.TuttigliInterventiRispettoAlDecreto(ClGlobal.prog.SoloCERTIFICAZIONE, ClGlobal.prog.SuperBonus, ClGlobal.prog.Decreto)
        Dim ciclo As Short
        For ciclo = 0 To infoInterventi.Length - 1
            Dim Item As ComboBoxItem = New ComboBoxItem(infoInterventi(ciclo))
            Item.Text = infoInterventi(ciclo)
            cmbIntervento.ComboBox.Items.Add(Item)
        Next
        cmbIntervento.ComboBox.DisplayMember = "Text"
        If ClGlobal.prog.AvviatoDIAGNOSI Then
            cmbIntervento.Text = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.DIAGNOSI_energetica_per_CERF_O_BONUS_FISCALI)
        Else
            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                cmbIntervento.Text = clDati.Testo_InterventoCertificazioneDefault_RispettoAlDecreto_Legge90(ClGlobal.prog.Decreto)
            Else
                cmbIntervento.ComboBox.SelectedIndex = 0
            End If
        End If
        ' The previous choice wins over the default when the new list still holds the same
        ' entry and no diagnosis has started. Otherwise the choice from above stays.
        If Not ClGlobal.prog.AvviatoDIAGNOSI AndAlso y >= 0 Then
            ' For example, a previous "X" at index 3 that sits at index 1 in the new list is
            ' selected at index 1. When the text is not found, FindStringExact returns -1 and the
            ' default from above is kept.
            Dim z As Integer = cmbIntervento.ComboBox.FindStringExact(testoPrecedente)
            If z >= 0 Then cmbIntervento.ComboBox.SelectedIndex = z
        End If
        cmbIntervento.ComboBox.EndUpdate()
    End Sub
    ''' <summary>
    ''' Shows the dialog modally and disposes of it when it closes.
    ''' </summary>
    Public Sub MostraSSuV()
        Using frmX As New frmSsuV
            frmX.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Centre and completion-zone fields show for bonus-only projects or when super bonus is
    ''' checked. Listed-building and no-gas-network fields show only with super bonus checked. The
    ''' construction fields use IsLombardia to choose between structure and construction-type rows.
    ''' </summary>
    Private Sub Mostra_Layout_Impostazioni()
        On Error Resume Next
        If ClGlobal.prog IsNot Nothing Then
            PictureBoxCentroStorico.Visible = ClGlobal.prog.SoloBonusFiscali OrElse chkSuperBonus.Checked
            ChkEdificioInZonaCompletamento.Visible = ClGlobal.prog.SoloBonusFiscali OrElse chkSuperBonus.Checked
            PictureBoxZonaCompletamento.Visible = ClGlobal.prog.SoloBonusFiscali OrElse chkSuperBonus.Checked

            ChkEdificioVincolato.Visible = chkSuperBonus.Checked
            PictureBoxVincolato.Visible = chkSuperBonus.Checked
            ChkAreaNonMetanizzata.Visible = chkSuperBonus.Checked
            PictureBoxNonMetanizzata.Visible = chkSuperBonus.Checked

            chkEdificioEnergiaQuasiZero.Visible = Not ClGlobal.prog.SoloBonusFiscali
            PictureBoxNZEB.Visible = Not ClGlobal.prog.SoloBonusFiscali AndAlso TableLayoutPanelCoordinateGIS.Visible
            lblCoordinateGIS.Visible = True
            Abilita_Disabilita_CaratteristicheCostruttive(True, ClGlobal.prog.IsLombardia)
        End If
        ' Whenever the certifier combo has more than one item, its second entry is selected on
        ' each call, even when prog is Nothing, replacing any earlier choice.
        If cmbTipoCertificatore.Items.Count > 1 Then
            cmbTipoCertificatore.SelectedIndex = 1
        End If


    End Sub

    ''' <summary>
    ''' Hides all three areas first, then shows one according to the super bonus type. Index 0 shows
    ''' the verbal panel, and 1 or 2 show the check table. Any other index, including -1 for no
    ''' selection, leaves everything hidden. Nothing shows unless super bonus is checked and its
    ''' type combo is visible.
    ''' </summary>
    Private Sub Mostra_Layout_Verbale()
        On Error Resume Next
        lblVerbale.Visible = False
        PanelVerbale.Visible = False
        tblCheckSuperbonus.Visible = False
        Dim superBonusAttivo As Boolean = chkSuperBonus.Checked AndAlso cmbTipoSuperBonus.Visible
        Select Case cmbTipoSuperBonus.ComboBox.SelectedIndex
            Case 0
                lblVerbale.Visible = superBonusAttivo
                PanelVerbale.Visible = superBonusAttivo
            Case 1, 2
                tblCheckSuperbonus.Visible = superBonusAttivo
            Case Else
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' cened chooses between the structure row (True) and the construction-type row (False); cover
    ''' and building type show whenever visibile is True.
    ''' </summary>
    Private Sub Abilita_Disabilita_CaratteristicheCostruttive(visibile As Boolean, cened As Boolean)
        On Error Resume Next
        PanelGRANDE_SINISTRA.SuspendLayout()

        lblCaratteristicheCostruttive_APE_Legge90.Visible = visibile
        lblCopertura_APE_Legge90.Visible = visibile
        lblCostruttiva_APE_Legge90.Visible = visibile AndAlso Not cened
        lblStruttura_APE_Legge90.Visible = visibile AndAlso cened
        lblTipoEdificio.Visible = visibile
        PictureBoxCaratteristicheCostruttive.Visible = visibile
        cmbCopertura_APE_Legge90.Visible = visibile
        cmbCostruttiva_APE_Legge90.Visible = visibile AndAlso Not cened
        cmbStruttura_APE_Legge90.Visible = visibile AndAlso cened
        cmbTipoEdificio.Visible = visibile

        txtCopertura_ALTRO_APE_Legge90.Visible = visibile
        txtCostruttiva_ALTRO_APE_Legge90.Visible = visibile AndAlso Not cened
        txtStruttura_ALTRO_APE_Legge90.Visible = visibile AndAlso cened

        ' Each ALTRO text box first follows the row rule, then is hidden again unless its combo's
        ' text maps to ALTRO. For example, with visibile and cened both True and a structure text
        ' that is not ALTRO, txtStruttura_ALTRO ends hidden.
        If visibile Then
            If clProgetto.E_Copertura_APE_Legge90_GetEnumFromDescription(cmbCopertura_APE_Legge90.Text) <> clProgetto.E_Copertura_APE_Legge90.ALTRO Then
                txtCopertura_ALTRO_APE_Legge90.Visible = False
            End If
            If clProgetto.E_TipoCostruttiva_APE_Legge90_GetEnumFromDescription(cmbCostruttiva_APE_Legge90.Text) <> clProgetto.E_TipoCostruttiva_APE_Legge90.ALTRO Then
                txtCostruttiva_ALTRO_APE_Legge90.Visible = False
            End If
            If clProgetto.E_Struttura_APE_Legge90_GetEnumFromDescription(cmbStruttura_APE_Legge90.Text) <> clProgetto.E_Struttura_APE_Legge90.ALTRO Then
                txtStruttura_ALTRO_APE_Legge90.Visible = False
            End If
        End If

        PanelGRANDE_SINISTRA.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Permit date and number show for projects that are not certification-only, or when super
    ''' bonus is checked; with no project loaded nothing changes.
    ''' </summary>
    Private Sub Mostra_Layout_DataPermessoCostruire()
        On Error Resume Next
        If ClGlobal.prog Is Nothing Then Exit Sub
        Label11.Visible = Not (ClGlobal.prog.SoloCERTIFICAZIONE) OrElse chkSuperBonus.Checked
        PictureBoxDIA.Visible = Not (ClGlobal.prog.SoloCERTIFICAZIONE) OrElse chkSuperBonus.Checked
        DTDataDIA.Visible = Not (ClGlobal.prog.SoloCERTIFICAZIONE) OrElse chkSuperBonus.Checked
        txtNDIA.Visible = Not (ClGlobal.prog.SoloCERTIFICAZIONE) OrElse chkSuperBonus.Checked

    End Sub
    Private Sub Mostra_Layout_Concessione(visibile As Boolean)
        On Error Resume Next
        Label20.Visible = visibile
        txtNConcedil.Visible = visibile
        DTConcEdil.Visible = visibile
    End Sub
    Private Sub Mostra_Layout_Variante(visibile As Boolean)
        On Error Resume Next
        Label9.Visible = visibile
        txtNVariante.Visible = visibile
        DTVariante.Visible = visibile
    End Sub
    ''' <summary>
    ''' Loads the release reason from the project. If the converted text matches no item,
    ''' SelectedIndex stays at -1 and the first entry is selected instead. The ALTRO text goes
    ''' through controlloStringaDaVisualizzare before display.
    ''' </summary>
    Private Sub Mostra_MotivazioneRilascio()
        On Error Resume Next
        chkServizioEnergia.Checked = ClGlobal.prog.ServizioEnergia
        cmbMotivazioneRilascio.Text = clProgetto.MotivazioneRilascio_DaEnumAString(ClGlobal.prog.MotivoRilascio)
        txtMotivazioneRilascio_ALTRO.Text = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.MotivoRilascio_ALTRO)
        If cmbMotivazioneRilascio.SelectedIndex = -1 Then cmbMotivazioneRilascio.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' The energy-service checkbox and its help icon show only for the INCENTIVI_EE_ENEL decree.
    ''' </summary>
    Private Sub Mostra_Layout_ServizioEnergia()
        chkServizioEnergia.Visible = ClGlobal.prog.Decreto = clProgetto.eDECRETO.INCENTIVI_EE_ENEL
        PictureBoxServizioEnergia.Visible = chkServizioEnergia.Visible
    End Sub

    ''' <summary>
    ''' Builds one item per eDECRETO value, skipping D_RECUPERO_PATRIMONIO_EDILIZIO_ESISTENTE for
    ''' certification-only projects, with the enum value kept in InfoAggiuntiva.
    ''' </summary>
    Private Sub RiempiComboDecreti()
        On Error Resume Next
        Dim enumValue As Type = GetType(clProgetto.eDECRETO)
        Dim enumValues As Array = [Enum].GetValues(enumValue)
        Dim elementoDecreto As clElementoComboInfoAggiuntiva
        Dim Elementi As New List(Of clElementoComboInfoAggiuntiva)
        For Each item As clProgetto.eDECRETO In enumValues
            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                If item = clProgetto.eDECRETO.D_RECUPERO_PATRIMONIO_EDILIZIO_ESISTENTE Then Continue For
            End If
            elementoDecreto = New clElementoComboInfoAggiuntiva
            elementoDecreto.Text = clDati.DECRETO_Da_Enum_a_String(item, True)
            elementoDecreto.InfoAggiuntiva = item
            Elementi.Add(elementoDecreto)
        Next
        ' The combo is compared only by item count. When it already holds as many items as the new
        ' list, it is left untouched together with its selection. Switching between the
        ' certification-only list and the full list changes the count by one, so that switch
        ' rebuilds it.
        If cmbDecreto.Items.Count = Elementi.Count Then Exit Sub
        cmbDecreto.BeginUpdate()
        cmbDecreto.Items.Clear()
        cmbDecreto.Items.AddRange(Elementi.ToArray)
        cmbDecreto.DisplayMember = "Text"
        cmbDecreto.EndUpdate()
    End Sub
End Class
