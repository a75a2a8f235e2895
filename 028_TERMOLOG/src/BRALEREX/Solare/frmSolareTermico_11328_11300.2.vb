' Sets up a solar thermal design window and fills it from a loaded system object held in
' pIstanzaSolare. InitForm assigns images, slider ranges, help-menu visibility and super tooltips,
' calls the tooltip, ribbon and Metro setup routines, and ends with InitForm_Icone. When
' pAvviatoDaEsterno is set, it also resizes the window and locks several panels. CaricaDati asks
' pIstanzaSolare to load itself, publishes it in clGlobal.impiantoSolareT, then copies its values
' into grids, monthly controls, combos and text boxes while pStoCaricando is True.
' AggiornaCaption_ConPannelloSolare builds the title from the file name, the demo flag and the
' launch mode.
Imports TERMOLOG.Archivi.pannelli.Solare
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Solare
Imports System.IO
Imports LOGICAL.STR.DatiForm.clsDatiDForm
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports System.Windows.Threading


Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Inizializzazione Form"


#End Region


#Region "Carica"
    ''' <summary>
    ''' Every step runs under On Error Resume Next, so a failing assignment, for example a missing
    ''' resource, is skipped and the remaining setup still runs.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next


        LinkLabel1.BackgroundImage = Archivi.My.Resources.Resources.modifica_16
        LinkLabel1.BackgroundImageLayout = ImageLayout.Center
        LinkLabel1.Text = ""



        RibbonControl1.BackgroundImage = Archivi.My.Resources.Resources.top_interfaccia_TRM


        Me.StatusStrip1.BackColor = Strumenti.CostantiColori.NERO_INTERFACCIA

        Me.StatusStrip1.BackgroundImageLayout = ImageLayout.None
        Me.btnCartaSolare_Ruota.Image = Archivi.My.Resources.Resources.ruota_sfondo_16
        ' The tooltip is built from the slider's Value at this moment, so a value of 50 gives
        ' "Grigio al 50%".
        Me.btnCartaSolare_IntensitàGrigio.Tooltip = "Grigio al " & Me.btnCartaSolare_IntensitàGrigio.Value.ToString & "%"
        Me.btnCartaSolare_SfondoGrigio.Image = Archivi.My.Resources.Resources.colori_24
        Me.btnCartaSolare_EliminaSfondo.Image = Archivi.My.Resources.Resources.elimina_24
        Me.btnCartaSolare_SpostaSfondo.Image = Archivi.My.Resources.Resources._24_pan
        ' Minimum and Maximum are set before Value, so the starting value of 10 already falls
        ' inside the 5 to 100 range when it is assigned.
        Me.btnCartaSolare_Raggio.Minimum = 5
        Me.btnCartaSolare_Raggio.Maximum = 100
        Me.btnCartaSolare_Raggio.Value = 10


        '# HELP
        Me.btnHelp.Image = Archivi.My.Resources.Resources.help_16
        ' Of the help menu entries hidden or shown here, only the upload entry is left visible.
        Me.btnHelp_AssistenzaRemota.Visible = False
        Me.btnHelp_UpLoad.Visible = True
        Me.btnHelp_VideoCORSO.Visible = False
        Me.btnHelp_Proxy.Visible = False
        Me.btnHelp_Cloud.Visible = False
        Me.btnHelp_Java.Visible = False
        Me.btnHelp_Schermata.Visible = False
        InitiForm_Tooltip()

        Me.btnHelp_UpLoad.Image = Archivi.My.Resources.Resources.condividi_16
        Me.btnHelp_AssistenzaRemota.Image = Archivi.My.Resources.Resources.Team_Viewer_icon

        Me.btnHelp_UpLoad.Text = My.Resources._Invia_il_file_al_Servizio_di_
        Me.btnHelp_UpLoad.Tooltip = My.Resources.Invia_il_file_solo_se_ti_è_sta

        Me.btnHelp_AssistenzaRemota.Text = My.Resources.Affiancamento_Tecnico
        Me.btnHelp_AssistenzaRemota.Tooltip = My.Resources.Attiva_una_connessione_in_desk
        InitRibbonBar()
        initForm_Metro()


        ' In external-launch mode the window gets a fixed size and is centred. The fabbisogno
        ' ribbon bar, the status strip and both fabbisogno panels are hidden or disabled, the
        ' OK/Annulla panel is shown, and the address and house-number fields are locked.
        If pAvviatoDaEsterno Then


            '# effettuo il ridimensionamento
            If Screen.PrimaryScreen.WorkingArea.Width >= 1200 Then
                Me.Size = New Size(1200, 700)
                Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width / 2 - 1200 / 2, Screen.PrimaryScreen.WorkingArea.Height / 2 - 700 / 2)
            Else
                Me.Size = New Size(1000, 700)
                Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width / 2 - 1000 / 2, Screen.PrimaryScreen.WorkingArea.Height / 2 - 700 / 2)
            End If
            RibbonBarPannello_FabbisognoACS.Visible = False
            StatusStrip1.Visible = False
            cmbACS_Riscaldamento.Enabled = False
            ' Index 0 is the entry that CaricaDati maps to FabbisognoImposto = True.
            cmbACS.SelectedIndex = 0
            ExpandablePanelFabbisognoACS.Enabled = False
            ExpandablePanelFabbisognoRISC.Enabled = False

            PanelOKAnnulla_ChiamatoDaFuori.Visible = True

            CtrDatiProgetto1.txtIndirizzo.Enabled = False
            CtrDatiProgetto1.txtCivico.Enabled = False

        End If




        Me.btnHome_Manuale.Tooltip = My.Resources.Visualizza_il_manuale
        Me.btnHome_FAQ.Tooltip = My.Resources.Mostra_le_risposte_alle_domand
        Me.btnHome_Licenza.Tooltip = My.Resources.Visualizza_la_licenza_d_uso
        Me.btnHome_Info.Tooltip = My.Resources.Mostra_le_informazioni_sul_pro
        Me.btnHome_Opzioni.Tooltip = My.Resources.Opzioni
        Me.btnHome_News.Tooltip = My.Resources.Mostra_le_ultime_notizie_da_ww
        Me.btnHome_Apri.Tooltip = My.Resources.Apre_un_impianto_a_pannelli_so
        Me.btnHome_Nuovo.Tooltip = My.Resources.Inizia_un_nuovo_impianto_a_pan
        Me.btnHome_Salva.Tooltip = My.Resources.Salva_l_impianto_corrente
        ' The selection tool starts checked on the solar chart.
        Me.btnCartaSolare_Seleziona.Checked = True


        ' Each of the seven ribbon tabs and buttons gets a titled super tooltip. Their plain
        ' Tooltip text is then set to empty just below, and each gets a hand cursor.
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.TABDatiGenerali, "PROGETTO", "Dati generali del progetto", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.TabCartaSolare, "SOLE", "Carta solare e ostacoli", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.TabPannello, "PANNELLI", "Pannelli solari installati", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.TabFabbisogni, "CARICHI", "Carichi mensili", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.TabCalcolo, "CALCOLO", "Risultati del calcolo e stampa della relazione di calcolo", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.btnHelp, "AIUTO", "Comandi per l'aiuto immediato e altro", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.ApplicationButton1, "COMANDI GENERALI", "Comandi principali del programma", Nothing)

        Me.TABDatiGenerali.Tooltip = ""
        Me.TabCartaSolare.Tooltip = ""
        Me.TabPannello.Tooltip = ""
        Me.TabFabbisogni.Tooltip = ""
        Me.TabCalcolo.Tooltip = ""
        Me.btnHelp.Tooltip = ""
        Me.ApplicationButton1.Tooltip = ""


        Me.TABDatiGenerali.Cursor = Cursors.Hand
        Me.TabCartaSolare.Cursor = Cursors.Hand
        Me.TabPannello.Cursor = Cursors.Hand
        Me.TabFabbisogni.Cursor = Cursors.Hand
        Me.TabCalcolo.Cursor = Cursors.Hand
        Me.btnHelp.Cursor = Cursors.Hand
        Me.ApplicationButton1.Cursor = Cursors.Hand

        ' Icons are assigned last, after all texts, visibility and tooltips are set.
        InitForm_Icone()

    End Sub
    ''' <summary>
    ''' Assigns the remaining ribbon and menu icons and texts, and hides btnTop_calcola. As in
    ''' InitForm, errors are skipped line by line.
    ''' </summary>
    Private Sub InitForm_Icone()
        On Error Resume Next




        Me.btnRecenti_Aggiorna.Image = Archivi.My.Resources.Resources.RefreshArrow_Green_16x16_72
        Me.btnRecenti_Elimina.Image = Archivi.My.Resources.Resources.elimina_16

        Me.btnTop_Nuovo.Image = Archivi.My.Resources.Resources.bar_nuovo_16
        Me.btnTop_Apri.Image = Archivi.My.Resources.Resources.bar_apri_16
        Me.btnTop_Salva.Image = Archivi.My.Resources.Resources.bar_salva_16
        Me.btnTop_calcola.Visible = False


        Me.btnHome_Apri.Image = Archivi.My.Resources.Resources.apri_24
        Me.btnHome_FAQ.Image = Archivi.My.Resources.Resources.faq_24
        btnHome_Info.Image = Archivi.My.Resources.Resources.info_24
        btnHome_InfoSistema.Image = Archivi.My.Resources.Resources.info_24
        btnHome_Licenza.Image = Archivi.My.Resources.Resources.licenza_24
        btnHome_Manuale.Image = Archivi.My.Resources.Resources.manuale_24
        btnHome_News.Image = Archivi.My.Resources.Resources.news_24
        btnHome_Nuovo.Image = Archivi.My.Resources.Resources.nuovo_24
        btnHome_Opzioni.Image = Archivi.My.Resources.Resources.opzioni_stampa_24
        btnHome_Salva.Image = Archivi.My.Resources.Resources.salva


        Me.btnPannello_ArchivioPannelli.Image = Archivi.My.Resources.Resources.solare_fotovoltaico
        Me.btnPannello_Fabbisogni.Image = Archivi.My.Resources.Resources.calcola_24
        Me.btnPannello_ArchivioPannelliNuovo.Image = Archivi.My.Resources.Resources.nuovo_24
        Me.btnPannello_ArchivioPannelliNuovo.RibbonWordWrap = False
        Me.btnDati_Comune.Image = Archivi.My.Resources.Resources.comuni


        Me.btnCalcolo_Relazione.Image = Archivi.My.Resources.Resources.stampa_relazione
        Me.btnCalcolo_Calcola.Image = Archivi.My.Resources.Resources.calcola_24


        ' Each chart-mode button gets its text, icon and tooltip. The three sun-chart radio
        ' buttons below reuse the same kinds of images.
        btnCartaSolare_Rettangolare.Text = "Rettangolare"
        btnCartaSolare_Rettangolare.Image = My.Resources.solare_rett_24
        btnCartaSolare_Rettangolare.Tooltip = My.Resources.Passa_alla_modalita_disegno_ostacoli

        btnCartaSolare_Circolare.Text = "Circolare"
        btnCartaSolare_Circolare.Image = My.Resources.solare_circolare_24
        btnCartaSolare_Circolare.Tooltip = My.Resources.Passa_alla_visualizzazione_circolare


        btnCartaSolare_3D.Text = "3D"
        btnCartaSolare_3D.Image = Archivi.My.Resources.Resources._3D_24
        btnCartaSolare_3D.Tooltip = My.Resources.Passa_alla_visualizzazione_3D

        RadioButtonSunChart_Cilindrica.Image = My.Resources.carta_solare1
        RadioButtonSunChart_Circolare.Image = My.Resources.carta_solare2
        RadioButtonSunChart_3D.Image = Archivi.My.Resources.Resources._3D_24

    End Sub

#End Region


#Region "Procedure e Funzioni"

    ''' <summary>
    ''' usanuovidati is passed straight to pIstanzaSolare.Carica. Every value shown afterwards is
    ''' read from the object that call fills in.
    ''' </summary>
    Private Sub CaricaDati(ByVal usanuovidati As Boolean)

        On Error Resume Next
        ' pStoCaricando stays True for the whole fill. It is reset on the Carica failure path and
        ' again at the end.
        pStoCaricando = True
        ' If Carica fails, the load stops here and the form is not filled from pIstanzaSolare.
        Err.Clear()
        ' Err is cleared just before the call, so the check below sees only an error raised by
        ' Carica and not one left over from earlier.
        pIstanzaSolare.Carica(usanuovidati)
        If Err.Number <> 0 Then
            pStoCaricando = False
            Exit Sub
        End If
        ' The global reference is set only after a successful load.
        clGlobal.impiantoSolareT = pIstanzaSolare

        p_Provincia = pIstanzaSolare.Provincia


        ' Linear search for the combo item whose Id equals IdCollettore. If none matches, the
        ' combo keeps its previous selection.
        For i As Integer = 0 To cmbCollettore.Items.Count - 1
            If CType(cmbCollettore.Items(i), Strumenti.clElementoCombo).Id = pIstanzaSolare.IdCollettore Then
                cmbCollettore.SelectedIndex = i
                Exit For
            End If
        Next i


        '# CALCOLO AREA MINIMA NECESSARIA
        Me.CtrDatiProgetto1.New_Load()
        Me.chkCalcolaAreaMinimaNecessaria.Checked = pIstanzaSolare.boolCalcolaAreaMinimaNecessaria
        ' Row 1 first receives the summary panel count, area (three decimals), azimuth and
        ' inclination. If Pannelli holds entries, the loop further down overwrites row 1 with the
        ' first entry.
        Me.gridPannelli.Item(1, 1).CellValue = pIstanzaSolare.numPannelli.ToString
        Me.gridPannelli.Item(1, 2).CellValue = Format(pIstanzaSolare.AreaINPUT_o_MinimaNecessaria, "0.000")
        Me.gridPannelli.Item(1, 3).CellValue = pIstanzaSolare.Azimut
        Me.gridPannelli.Item(1, 4).CellValue = pIstanzaSolare.Inclinazione

        Me.txtRiflettanza.Text = pIstanzaSolare.intRiflettivitàSuolo

        '#
        CtrDatiAnnualiFrazACS1.Valori(0) = pIstanzaSolare.dblPercGennaio_ACS
        ' Indices 0 to 11 run January to December. New_Load is called only after all twelve values
        ' and the display format are set, and the same order is used for the heating fractions
        ' below.
        CtrDatiAnnualiFrazACS1.Valori(1) = pIstanzaSolare.dblPercFebbraio_ACS
        CtrDatiAnnualiFrazACS1.Valori(2) = pIstanzaSolare.dblPercMarzo_ACS
        CtrDatiAnnualiFrazACS1.Valori(3) = pIstanzaSolare.dblPercAprile_ACS
        CtrDatiAnnualiFrazACS1.Valori(4) = pIstanzaSolare.dblPercMaggio_ACS
        CtrDatiAnnualiFrazACS1.Valori(5) = pIstanzaSolare.dblPercGiugno_ACS
        CtrDatiAnnualiFrazACS1.Valori(6) = pIstanzaSolare.dblPercLuglio_ACS
        CtrDatiAnnualiFrazACS1.Valori(7) = pIstanzaSolare.dblPercAgosto_ACS
        CtrDatiAnnualiFrazACS1.Valori(8) = pIstanzaSolare.dblPercSettembre_ACS
        CtrDatiAnnualiFrazACS1.Valori(9) = pIstanzaSolare.dblPercOttobre_ACS
        CtrDatiAnnualiFrazACS1.Valori(10) = pIstanzaSolare.dblPercNovembre_ACS
        CtrDatiAnnualiFrazACS1.Valori(11) = pIstanzaSolare.dblPercDicembre_ACS
        CtrDatiAnnualiFrazACS1.Formato = "#,##0.00"

        CtrDatiAnnualiFrazACS1.New_Load()


        CtrDatiAnnualiRiscFraz1.Valori(0) = pIstanzaSolare.dblPercGennaio_RISC
        CtrDatiAnnualiRiscFraz1.Valori(1) = pIstanzaSolare.dblPercFebbraio_RISC
        CtrDatiAnnualiRiscFraz1.Valori(2) = pIstanzaSolare.dblPercMarzo_RISC
        CtrDatiAnnualiRiscFraz1.Valori(3) = pIstanzaSolare.dblPercAprile_RISC
        CtrDatiAnnualiRiscFraz1.Valori(4) = pIstanzaSolare.dblPercMaggio_RISC
        CtrDatiAnnualiRiscFraz1.Valori(5) = pIstanzaSolare.dblPercGiugno_RISC
        CtrDatiAnnualiRiscFraz1.Valori(6) = pIstanzaSolare.dblPercLuglio_RISC
        CtrDatiAnnualiRiscFraz1.Valori(7) = pIstanzaSolare.dblPercAgosto_RISC
        CtrDatiAnnualiRiscFraz1.Valori(8) = pIstanzaSolare.dblPercSettembre_RISC
        CtrDatiAnnualiRiscFraz1.Valori(9) = pIstanzaSolare.dblPercOttobre_RISC
        CtrDatiAnnualiRiscFraz1.Valori(10) = pIstanzaSolare.dblPercNovembre_RISC
        CtrDatiAnnualiRiscFraz1.Valori(11) = pIstanzaSolare.dblPercDicembre_RISC
        CtrDatiAnnualiRiscFraz1.Formato = "#,##0.00"

        CtrDatiAnnualiRiscFraz1.New_Load()

        '#
        p_strTipoCollettore = pIstanzaSolare.strTipoCollettore

        ' A True annual-fraction flag selects index 0, and False selects index 1. The heating
        ' combo below uses the same mapping.
        If pIstanzaSolare.boolFrazioneAnnua_ACS Then
            Me.cmbFrazACS.SelectedIndex = 0
        Else
            Me.cmbFrazACS.SelectedIndex = 1
        End If
        txtFrazioneFAnno_ACS.Value = pIstanzaSolare.dblFrazioneF_ACS


        If pIstanzaSolare.boolFrazioneAnnua_RISC Then
            Me.cmbRISC.SelectedIndex = 0
        Else
            Me.cmbRISC.SelectedIndex = 1
        End If

        txtFrazioneFAnno_RISC.Value = CDec(pIstanzaSolare.dblFrazioneF_RISC)


        '# Modello, ho variabili DOUBLE che memorizzano questi valori


        '#
        pPannello_Eta0 = pIstanzaSolare.Eta0
        ' The collector model coefficients are kept in form-level fields. Only EtaLoop, ULoop and
        ' Ust are also shown in text boxes, with two, three and three decimals.
        pPannello_a1 = pIstanzaSolare.a1
        pPannello_a2 = pIstanzaSolare.a2
        pPannello_IAM = pIstanzaSolare.IAM
        pPannello_EtaLoop = pIstanzaSolare.EtaLoop
        pPannello_ULoop = pIstanzaSolare.ULoop
        pPannello_Ust = pIstanzaSolare.Ust

        Me.txtEtaLoop.Text = Format(pPannello_EtaLoop, "#,##0.00")
        Me.txtULoop.Text = Format(pPannello_ULoop, "#,##0.000")
        Me.txtUst.Text = Format(pPannello_Ust, "#,##0.000")

        ' FabbisognoImposto True maps to index 0 and False to index 1, matching the index forced
        ' in external-launch mode.
        cmbACS.SelectedIndex = IIf(pIstanzaSolare.FabbisognoImposto = True, 0, 1)

        Me.cmbACS_Riscaldamento.Text = clSolare.SERVIZIO_DaEnumAString(pIstanzaSolare.cmbACS_Riscaldamento)

        cmbTipoDiSistema.SelectedIndex = pIstanzaSolare.cmbTipoDiSistema

        ' Both display routines run only after the ACS and system-type combos have been set from
        ' the loaded data.
        Visualizza_FabbisognoACS()
        Visualizza_FabbisognoRISC()


        cmbConfigurazioneImpianto.SelectedIndex = pIstanzaSolare.Acc_cmbConfigurazioneImpianto

        ' For configuration 0, the automatic volume checkbox follows the stored flag and stays
        ' enabled. Any other configuration forces it unchecked and disabled.
        If pIstanzaSolare.Acc_cmbConfigurazioneImpianto = 0 Then 'serbatoio monovalente
            Me.chkCalcoloAutomaticoAccumulo.Checked = pIstanzaSolare.Acc_CalcoloAutomatico_Vnom
            Me.chkCalcoloAutomaticoAccumulo.Enabled = True
        Else
            Me.chkCalcoloAutomaticoAccumulo.Checked = False
            Me.chkCalcoloAutomaticoAccumulo.Enabled = False
        End If

        txtVnom.Text = Format(pIstanzaSolare.Acc_Vnom, "0.0")
        txtVbu.Text = Format(pIstanzaSolare.Acc_Vbu, "0.0")
        ' The stored location value is cast to Integer and used directly as the combo index.
        cmbUbicazioneAccumulo.SelectedIndex = CType(pIstanzaSolare.Acc_cmbUbicazioneAccumulo, Integer)

        txtKboll.Text = Format(pIstanzaSolare.Acc_Kboll, "0.0")
        txtTeta_s.Text = Format(pIstanzaSolare.Acc_Tetas, "0.0")
        txtTeta_a.Text = Format(pIstanzaSolare.Acc_Tetaa, "0.0")

        Me.chkRicavaKboll.Checked = pIstanzaSolare.Acc_checkRicavaKboll

        txtSs.Text = Format(pIstanzaSolare.Acc_Ss, "0.0")
        ' The "0" format shows ds with no decimals, so 12.6 is displayed as 13.
        txtds.Text = Format(pIstanzaSolare.Acc_ds, "0")
        txtLambda_s.Text = Format(pIstanzaSolare.Acc_Lambdas, "#,##0.000")

        ' Natural circulation maps to index 0 and forced to 1. Insulation present maps to index 0
        ' and absent to 1.
        Me.cmbCircolazione.SelectedIndex = IIf(pIstanzaSolare.Aus_RadioNaturale = True, 0, 1)
        Me.txtWaux_sol.Text = Format(pIstanzaSolare.Aus_Waux_sol, "0.0")
        Me.chkCircolatoreAmbieneRiscaldato.Checked = pIstanzaSolare.Aus_InAmbienteRiscaldato
        Me.cmbIsolamento.SelectedIndex = IIf(pIstanzaSolare.Aus_RadioPresente = True, 0, 1)



        ' A Nothing list clears the grid to zero rows. An empty list leaves the row count and row
        ' 1 as filled above.
        If Not pIstanzaSolare.Pannelli Is Nothing Then
            If pIstanzaSolare.Pannelli.Count > 0 Then
                Me.gridPannelli.RowCount = pIstanzaSolare.Pannelli.Count
                ' The combo's Tag holds "A" only while its Text is set to the panel count, and is
                ' emptied right after.
                cmbNumFile.Tag = "A"

                Me.cmbNumFile.Text = pIstanzaSolare.Pannelli.Count.ToString
                Me.cmbNumFile.Tag = ""

                ' Grid rows are numbered from 1 while the list is indexed from 0. With 3 entries,
                ' rows 1 to 3 take items 0 to 2: count, area, azimuth and inclination.
                For i As Integer = 1 To pIstanzaSolare.Pannelli.Count
                    Me.gridPannelli.Item(i, 1).CellValue = pIstanzaSolare.Pannelli.Item(i - 1).Numero.ToString
                    Me.gridPannelli.Item(i, 2).CellValue = Format(pIstanzaSolare.Pannelli.Item(i - 1).Area, "0.000")
                    Me.gridPannelli.Item(i, 3).CellValue = pIstanzaSolare.Pannelli.Item(i - 1).Azimut
                    Me.gridPannelli.Item(i, 4).CellValue = pIstanzaSolare.Pannelli.Item(i - 1).Inclinazione
                Next i

            End If
        Else
            Me.gridPannelli.RowCount = 0
        End If


        ' The loading flag is cleared before D2DF.Tag is set to "A" and p_MaiCercato is reset to
        ' False.
        pStoCaricando = False
        D2DF.Tag = "A"

        p_MaiCercato = False


    End Sub


    ''' <summary>
    ''' Builds the window title from the lite program name, adding " PRO" when
    ''' AbilitatoComunitaEnergetiche(True) returns True.
    ''' </summary>
    Private Sub AggiornaCaption_ConPannelloSolare()
        On Error Resume Next

        Dim stringatitolo As String

        stringatitolo = Strumenti.Programma.NomeProgrammaLite("Modulo SOLARE TERMICO ")

        If Strumenti.AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True) Then
            stringatitolo = stringatitolo & " PRO"
        End If

        ' There are three cases. With no file, the title shows the demo suffix in demo mode, or
        ' else the new-system suffix. With a file in external-launch mode, it gets the system-data
        ' suffix. Otherwise it gets " - " and the file name, so a path ending in impianto.sol
        ' shows "… - impianto.sol".
        If pNomeFileCorrente = "" Then
            Me.Text = IIf(pVersioneDEMO = True, stringatitolo & My.Resources._Versione_dimostrativa, stringatitolo & My.Resources._Nuovo_pannello_solare_termico)
        Else
            If pAvviatoDaEsterno Then

                Me.Text = IIf(pVersioneDEMO = True, stringatitolo & My.Resources._Versione_dimostrativa, stringatitolo) & My.Resources._Dati_pannello_solare_termico
            Else
                Me.Text = IIf(pVersioneDEMO = True, stringatitolo & My.Resources._Versione_dimostrativa, stringatitolo) & " - " & System.IO.Path.GetFileName(pNomeFileCorrente)
            End If
        End If

    End Sub


#End Region

End Class
End Namespace
