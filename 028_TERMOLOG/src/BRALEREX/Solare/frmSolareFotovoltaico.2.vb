' Partial form code that moves photovoltaic plant data between the istanzaPhv object and the
' ribbon form's controls, and sets up the form's icons, tooltips and ribbon styling. Mostra copies
' the object's values into the grid, text boxes and combos; Registra reads them back, rebuilding
' the panel list and the storage data each time. interfaccia_Aggiorna hides every content panel
' and shows the one for the selected ribbon tab, refreshing the sun chart through
' cartaSolare_Aggiorna when that tab is chosen. The licence checks can close the form and end the
' process before any later code runs. When the form closes, the data object is released and the
' shared recent-files handler is detached.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm
    ''' <summary>
    ''' Builds a lime tooltip whose title is the header in upper case and whose body is the given
    ''' text; it attaches nothing to a control, so the caller decides where it is used.
    ''' </summary>
    Private Function Init_ToolTip(ByVal header As String, ByVal body As String, Optional ByVal footer As String = "") As SuperTooltipInfo
        Dim SuperTooltip As SuperTooltipInfo = New SuperTooltipInfo(header.ToUpper, "", body, Nothing, Nothing, eTooltipColor.Lime)
        Return SuperTooltip
    End Function
    ''' <summary>
    ''' Attaches a lime tooltip to a control, titled with the control's current Text in upper case;
    ''' Text is read late-bound, so the object must expose it. Does nothing while SuperToolTip2 has
    ''' not been created.
    ''' </summary>
    Private Sub Init_ToolTip(ByVal oggetto As Object, ByVal testo As String)
        If SuperToolTip2 Is Nothing Then Exit Sub

        Dim SuperTooltip As SuperTooltipInfo = New SuperTooltipInfo(oggetto.text.ToUpper, "", testo, Nothing, Nothing, eTooltipColor.Lime)
        SuperToolTip2.SetSuperTooltip(oggetto, SuperTooltip)
    End Sub
    Private Sub InitForm_Icone()
        ' With Resume Next, a failing image or control assignment is skipped and the remaining
        ' buttons still get their images.
        On Error Resume Next

        btnTop_Nuovo.Image = Archivi.My.Resources.bar_nuovo_16
        btnTop_Apri.Image = Archivi.My.Resources.bar_apri_16
        btnTop_Salva.Image = Archivi.My.Resources.bar_salva_16
        btnTop_calcola.Visible = False

        btnRecenti_Aggiorna.Image = Archivi.My.Resources.RefreshArrow_Green_16x16_72
        btnRecenti_Apri.Image = Archivi.My.Resources.modifica_16
        btnRecenti_Cartella.Image = Archivi.My.Resources.apri_16
        btnRecenti_Elimina.Image = Archivi.My.Resources.elimina_16

        btnPannello_ArchivioPannelli.Image = Archivi.My.Resources.solare_fotovoltaico
        btnPannello_ArchivioBatterie.Image = Archivi.My.Resources.accumulo_24
        btnPannello_ArchivioBatterieNuova.Image = Archivi.My.Resources.nuovo_24
        btnPannello_ArchivioBatterieNuova.Tooltip = My.Resources.Inserisci_una_nuova_batteria_di_accumul
        btnFAbbisogniElettrici_Wizard.Image = Archivi.My.Resources.calcola_24

        btnPannello_ArchivioPannelliNuovo.Image = Archivi.My.Resources.nuovo_24
        btnPannello_ArchivioPannelliNuovo.RibbonWordWrap = False

        btnDati_Anagrafica.Image = Archivi.My.Resources.anagrafica
        btnDati_Comune.Image = Archivi.My.Resources.comune_16
        btnDati_Wizard.Image = Archivi.My.Resources.wizard_24

        btnCalcolo_Relazione.Image = Archivi.My.Resources.stampa_relazione
        btnCalcolo_Calcola.Image = Archivi.My.Resources.calcola_24

        btnCartaSolare_Rettangolare.Image = My.Resources.solare_rett_24
        btnCartaSolare_Rettangolare.Tooltip = My.Resources.Passa_alla_modalita_disegno_ostacoli
        btnCartaSolare_Circolare.Image = My.Resources.solare_circolare_24
        btnCartaSolare_Circolare.Tooltip = My.Resources.Passa_alla_visualizzazione_circolare
        btnCartaSolare_3D.Image = Archivi.My.Resources._3D_24
        btnCartaSolare_3D.Tooltip = My.Resources.Passa_alla_visualizzazione_3D
        RadioButtonSunChart_3D.Image = Archivi.My.Resources._3D_24


        btnBonus_15459.Image = Archivi.My.Resources.bonus_24
    End Sub
    ''' <summary>
    ''' Fills the controls from istanzaPhv; Registra is its reverse, so any field added here needs
    ''' the matching read there.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next

        ' Cached here so cartaSolare_Aggiorna can hand the province to the sun chart later.
        pProvincia = Me.istanzaPhv.Provincia

        CtrDatiProgetto1.New_Load(AvviatoDa)

        ctrWizardFotovoltaico_Passo2.SettaCombo(Me.cmbCollettore, Me.istanzaPhv.IdCollettore)
        ' Index 1 means the minimum necessary area is computed and index 0 means the values are
        ' user-entered; Registra maps the index back the same way.
        Me.cmbAreaPannello.SelectedIndex = IIf(Me.istanzaPhv.boolCalcolaAreaMinimaNecessaria, 1, 0)

        ' Row 1 first gets the summary values; when Pannelli is not empty, the loop below
        ' overwrites row 1 with the first panel's own values.
        Me.gridPannelli.Item(1, 1).CellValue = Me.istanzaPhv.numPannelli.ToString
        Me.gridPannelli.Item(1, 2).CellValue = Format(Me.istanzaPhv.AreaTotaleCaptazione, "0.00")
        Me.gridPannelli.Item(1, 3).CellValue = Me.istanzaPhv.Azimut
        Me.gridPannelli.Item(1, 4).CellValue = Me.istanzaPhv.Inclinazione

        Me.txtRifle.Value = Me.istanzaPhv.intRiflettivitàSuolo
        Me.cmbEfficienza.SelectedIndex = IIf(Me.istanzaPhv.boolCalcoloAutomaticoEfficienza, 1, 0)
        Me.cmbGradoVentilazione.SelectedIndex = Me.istanzaPhv.cmbGradoVentilazione

        Me.txtEffPannello.Value = Me.istanzaPhv.dblEffPannello
        Me.txtPotenzaAux.Value = Me.istanzaPhv.PotenzaEl_Ausiliari
        Me.txtVarEffTemp.Value = Me.istanzaPhv.dblVarEffTemp
        Me.txtEffInverter.Value = Me.istanzaPhv.dblEffInverter
        Me.txtNOCT.Value = Me.istanzaPhv.dblNOCT
        Me.txtAltrePerdite.Value = Me.istanzaPhv.AltrePerdite

        Me.txtSlordaPiantaTerreno.Value = Me.istanzaPhv.Slorda

        If Me.istanzaPhv.Pannelli.Count > 0 Then
            Me.gridPannelli.RowCount = Me.istanzaPhv.Pannelli.Count
            ' Tag holds "A" only while Text is assigned and is emptied right after, so any handler
            ' fired by that assignment sees the marker and later user edits do not.
            Me.cmbNumFile.Tag = "A"
            Me.cmbNumFile.Text = Me.istanzaPhv.Pannelli.Count.ToString
            Me.cmbNumFile.Tag = ""
            ' Grid rows are 1-based and the list is 0-based: with three panels, RowCount becomes 3
            ' and rows 1..3 take items 0..2.
            For ii = 1 To Me.istanzaPhv.Pannelli.Count
                Me.gridPannelli.Item(ii, 1).CellValue = Me.istanzaPhv.Pannelli.Item(ii - 1).Numero.ToString
                Me.gridPannelli.Item(ii, 2).CellValue = Format(Me.istanzaPhv.Pannelli.Item(ii - 1).Area, "0.000")
                Me.gridPannelli.Item(ii, 3).CellValue = Me.istanzaPhv.Pannelli.Item(ii - 1).Azimut
                Me.gridPannelli.Item(ii, 4).CellValue = Me.istanzaPhv.Pannelli.Item(ii - 1).Inclinazione
            Next
        End If
        ' Recomputes the grid height now that the row count may have changed.
        Me.Pannello_calcolaAltezzaGriglia()


        CtrFabbisognoElettrico1.New_Load(Me.AvviatoDa)

        'BATTERIE
        If Me.cmbBatteria.Items.Count = 0 Then Archivi.Elementi.clBatteriaAccumulo.RiempiComboBatterie(Me.cmbBatteria, True)
        ' Battery fields are filled only for storage plants; without stored battery data they
        ' default to the first battery, 1 unit, 0 efficiency and 0 capacity.
        If Me.istanzaPhv.TipoImpianto = Archivi.Solare.clSolarePhv.E_TIPO_IMPIANTO.Storage Then
            If Not Me.istanzaPhv.Accumulo Is Nothing Then
                Me.txtNumAcc.Value = Me.istanzaPhv.Accumulo.Numero
                Me.txtEffAcc.Value = Me.istanzaPhv.Accumulo.Efficienza
                Me.txtCap.Text = Me.istanzaPhv.Accumulo.Capacita
                ctrWizardFotovoltaico_Passo2.SettaCombo(Me.cmbBatteria, Me.istanzaPhv.Accumulo.idDB)
            Else
                Me.cmbBatteria.SelectedIndex = 0
                Me.txtNumAcc.Value = 1
                Me.txtEffAcc.Value = 0
                Me.txtCap.Text = 0
            End If
        End If
        CtrFabbisognoElettrico1.New_Load(Me.AvviatoDa)

        Me.D2DF.Tag = "A"
        ' Clearing MaiCercato stops cartaSolare_Aggiorna from asking for a municipality; its check
        ' that the municipality has solar data still runs.
        CtrDatiProgetto1.MaiCercato = False
        If Me.ctrBonus1 IsNot Nothing Then Me.ctrBonus1.NewLoad()

        ' Shows the current north rotation in the tooltip, e.g. an angle of 15 gives "Rotazione
        ' rispetto al Nord: 15°".
        Init_ToolTip(Me.btnCartaSolare_Ruota, String.Format("Rotazione rispetto al Nord: {0}°", Me.istanzaPhv.angoloRispettoAlNord.ToString))

        Me.schemi_Aggiorna()
        pEsci = False
    End Sub
    ''' <summary>
    ''' Builds the window title. A new file gets the "new panel" text, or only the demo text in demo
    ''' mode. A file opened from outside gets the panel-data text. Otherwise " - " and the bare file
    ''' name are appended, e.g. "...\impianto.phv" adds " - impianto.phv".
    ''' </summary>
    Private Sub interfaccia_AggiornaCaptionConPannelloSolare()
        On Error Resume Next
        Dim caption_ As String = Strumenti.Programma.NomeProgrammaLite("Modulo SOLARE FOTOVOLTAICO")
        ' " PRO" is appended only when energy communities are enabled.
        If AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True) Then caption_ &= " PRO"

        If pNomeFileCorrente = "" Then
            Me.Text = CStr(IIf(Me.pVersioneDEMO, caption_ + My.Resources._Versione_dimostrativa, caption_ + My.Resources._Nuovo_pannello_solare_fotovol))
        Else
            If AvviatoDaEsterno Then
                Me.Text = CStr(IIf(Me.pVersioneDEMO, caption_ + My.Resources._Versione_dimostrativa, caption_) & My.Resources._Dati_pannello_solare_fotovolt)
            Else
                Me.Text = CStr(IIf(Me.pVersioneDEMO, caption_ + My.Resources._Versione_dimostrativa, caption_) & " - " & IO.Path.GetFileName(Me.pNomeFileCorrente))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the controls back into istanzaPhv. With Resume Next, a failed conversion skips only
    ''' that assignment, leaving the old value in place.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next
        Me.CtrDatiProgetto1.Registra()

        ' Azimuth and tilt are taken from the first grid row only.
        Me.istanzaPhv.Azimut = Me.gridPannelli.Item(1, 3).CellValue
        Me.istanzaPhv.Inclinazione = Me.gridPannelli.Item(1, 4).CellValue
        Me.istanzaPhv.IdCollettore = CType(Me.cmbCollettore.SelectedItem, Strumenti.clElementoCombo).Id
        Me.istanzaPhv.NomeCollettore = Me.cmbCollettore.Text

        ' The first "=" assigns and the second compares, so the flag is True only when index 1 is
        ' selected.
        Me.istanzaPhv.boolCalcolaAreaMinimaNecessaria = Me.cmbAreaPannello.SelectedIndex = 1

        ' Panel count and input area are read only in user-entered mode; in minimum-area mode the
        ' previous values are kept.
        If Me.cmbAreaPannello.SelectedIndex = 0 Then
            Me.istanzaPhv.numPannelli = Me.gridPannelli.Item(1, 1).CellValue
            Me.istanzaPhv.AreaINPUT_o_MinimaNecessaria = Me.gridPannelli.Item(1, 2).CellValue
        End If

        ' For an archived collector, the area is read from row 1 after
        ' Pannello_SelezionaDaArchivio runs, so any value that call puts in the cell is what gets
        ' stored; any other collector stores 0.
        If Archivi.clServizio.SelezionatoCollettorePhv_DaArchivio(Me.cmbCollettore) Then

            Me.Pannello_SelezionaDaArchivio(Me.istanzaPhv.IdCollettore)
            Me.istanzaPhv.AreaSingoloPannello_DaARCHIVIO = Me.gridPannelli.Item(1, 2).CellValue
        Else
            Me.istanzaPhv.AreaSingoloPannello_DaARCHIVIO = 0
        End If


        Me.istanzaPhv.intRiflettivitàSuolo = Me.txtRifle.Value
        Me.istanzaPhv.boolCalcoloAutomaticoEfficienza = (Me.cmbEfficienza.SelectedIndex = 1)
        Me.istanzaPhv.cmbGradoVentilazione = Me.cmbGradoVentilazione.SelectedIndex

        ' Each numeric field tests its Text with IsNumeric; empty or non-numeric text stores 0
        ' instead of the control's Value.
        If IsNumeric(Me.txtEffPannello.Text) Then
            Me.istanzaPhv.dblEffPannello = Me.txtEffPannello.Value
        Else : Me.istanzaPhv.dblEffPannello = 0
        End If
        If IsNumeric(Me.txtPotenzaAux.Text) Then
            Me.istanzaPhv.PotenzaEl_Ausiliari = Me.txtPotenzaAux.Value
        Else : Me.istanzaPhv.PotenzaEl_Ausiliari = 0
        End If
        If IsNumeric(Me.txtVarEffTemp.Text) Then
            Me.istanzaPhv.dblVarEffTemp = Me.txtVarEffTemp.Value
        Else : Me.istanzaPhv.dblVarEffTemp = 0
        End If
        If IsNumeric(Me.txtEffInverter.Text) Then
            Me.istanzaPhv.dblEffInverter = Me.txtEffInverter.Value
        Else : Me.istanzaPhv.dblEffInverter = 0
        End If
        If IsNumeric(Me.txtNOCT.Text) Then
            Me.istanzaPhv.dblNOCT = Me.txtNOCT.Value
        Else : Me.istanzaPhv.dblNOCT = 0
        End If
        If IsNumeric(Me.txtAltrePerdite.Text) Then
            Me.istanzaPhv.AltrePerdite = CDbl(Me.txtAltrePerdite.Value)
        Else : Me.istanzaPhv.AltrePerdite = 0
        End If

        ' The flag is cleared before the load control registers its data, then the load lists are
        ' refreshed with AggiornaListeCarichi(True).
        Me.istanzaPhv.CaricoEl_Convenevlarix = False
        Me.CtrFabbisognoElettrico1.Registra(pCoeffUm)
        Me.istanzaPhv.AggiornaListeCarichi(True)

        ' The panel list is rebuilt from every grid row on each save, so rows removed from the
        ' grid do not survive in the data.
        Me.istanzaPhv.Pannelli = New List(Of Archivi.Solare.clSolare.SingoloPannello)
        For ii = 1 To Me.gridPannelli.RowCount
            Dim aaa As New Archivi.Solare.clSolare.SingoloPannello
            aaa.Numero = Me.gridPannelli.Item(ii, 1).CellValue
            aaa.Area = Me.gridPannelli.Item(ii, 2).CellValue
            aaa.Azimut = Me.gridPannelli.Item(ii, 3).CellValue
            aaa.Inclinazione = Me.gridPannelli.Item(ii, 4).CellValue
            Me.istanzaPhv.Pannelli.Add(aaa)
        Next

        ' The gross area is assigned from the Text string and converted implicitly; non-numeric
        ' text stores 0.
        If IsNumeric(Me.txtSlordaPiantaTerreno.Text) Then
            Me.istanzaPhv.Slorda = Me.txtSlordaPiantaTerreno.Text
        Else : Me.istanzaPhv.Slorda = 0
        End If

        ' Each save replaces the storage plant with a new one holding exactly one battery entry,
        ' built from the current fields.
        If Me.istanzaPhv.TipoImpianto = Archivi.Solare.clSolarePhv.E_TIPO_IMPIANTO.Storage Then
            Me.istanzaPhv.ImpiantoAccumulo = New Archivi.Solare.clImpiantoAccumuloFotovoltaico
            Dim accumulo As New Archivi.Solare.clAccumuloFotovoltaico
            accumulo.Capacita = Me.txtCap.Text
            accumulo.Efficienza = Me.txtEffAcc.Value
            accumulo.idDB = CType(Me.cmbBatteria.SelectedItem, Strumenti.clElementoCombo).Id
            accumulo.Numero = Me.txtNumAcc.Value
            Me.istanzaPhv.ImpiantoAccumulo.Accumulo.Add(accumulo)
        End If

    End Sub

    Private Function Demo() As Boolean
        Return Me.pVersioneDEMO
    End Function
    ''' <summary>
    ''' Refreshes the sun chart only after two guards pass: a municipality has been searched and it
    ''' exists in the solar data. Otherwise it shows a message and moves focus to the municipality
    ''' combo.
    ''' </summary>
    Public Sub cartaSolare_Aggiorna()
        On Error Resume Next

        If Me.CtrDatiProgetto1.MaiCercato Then
            MsgBox(My.Resources.Seleziona_un_comune_prima_di_p,
                   MsgBoxStyle.Information, My.Resources.Attenzione0)
            Me.CtrDatiProgetto1.cmbComune.Focus()
            Exit Sub
        ElseIf Not Archivi.Elementi.Comune.Comune_Esiste_Solari_SqlCE(Me.CtrDatiProgetto1.Comune) Then
            MsgBox(My.Resources.Il_comune_che_hai_specificato_,
                   MsgBoxStyle.Information, My.Resources.Attenzione0)
            Me.CtrDatiProgetto1.cmbComune.Focus()
            Exit Sub
        End If

        ' The chart gets the plant's obstacles, the cached province, and the azimuth and tilt as
        ' the text shown in grid row 1.
        Me.ctrCartaSolare1.Ostacoli = Me.istanzaPhv.Ostacoli
        Me.ctrCartaSolare1.Provincia = Me.pProvincia
        Me.ctrCartaSolare1.AzimutPannello = Me.gridPannelli.Item(1, 3).Text
        Me.ctrCartaSolare1.BetaPannello = Me.gridPannelli.Item(1, 4).Text

        Me.ctrCartaSolare1.Aggiorna()

    End Sub
    ''' <summary>
    ''' Order matters: the key check may end the process, the demo test and IO_Chiudi can each
    ''' return False to cancel, and only then is the modified flag cleared and a new project
    ''' created.
    ''' </summary>
    Private Function NuovoProgetto() As Boolean
        On Error Resume Next

        Me.abilitazione_ControllaPresenzaChiaveNelProgramma()
        If Not Me.TestDemo() Then Return False

        If Not Me.IO_Chiudi() Then Return False

        Me.pModificato = False
        Me.IO_Nuovo()

        Return True
    End Function
    ''' <summary>
    ''' Every content panel is hidden first, so only the panel for the selected tab stays visible;
    ''' Select Case True takes the first tab that matches.
    ''' </summary>
    Private Sub interfaccia_Aggiorna()
        On Error Resume Next


        Me.PanelBonusFiscali.Visible = False
        Me.PanelCaricoElettrico.Visible = False
        Me.PanelDatiGenerali.Visible = False
        Me.PanelRisultati.Visible = False
        Me.PanelPannelloFabbisogni.Visible = False
        Me.PanelCartaSolare2.Visible = False

        Select Case True
            Case Me.RibbonControl1.SelectedRibbonTabItem Is Me.TABDatiGenerali
                Me.PanelDatiGenerali.Visible = True
                Me.PanelDatiGenerali.BringToFront()

            Case Me.RibbonControl1.SelectedRibbonTabItem Is Me.TabCartaSolare
                ' The sun chart is re-initialised and refreshed each time this tab is selected.
                Me.RadioButtonSunChart_3D.Visible = Me.AvviatoDaEsterno
                Me.cartaSolare_Init()

                Me.cartaSolare_Aggiorna()

                Me.PanelCartaSolare2.Visible = True
                Me.PanelCartaSolare2.BringToFront()

            Case Me.RibbonControl1.SelectedRibbonTabItem Is Me.TabCarico
                Me.PanelCaricoElettrico.Visible = True
                Me.PanelCaricoElettrico.BringToFront()

            Case Me.RibbonControl1.SelectedRibbonTabItem Is Me.TabPannello
                ' The storage panel follows the project data's storage setting.
                Me.PanelAccumulo.Visible = Me.CtrDatiProgetto1.accumulo
                Me.PanelPannelloFabbisogni.Visible = True
                Me.PanelPannelloFabbisogni.BringToFront()

            Case Me.RibbonControl1.SelectedRibbonTabItem Is Me.TabBonus
                Me.PanelBonusFiscali.Visible = True
                Me.PanelBonusFiscali.BringToFront()

                ' The bonus control is created lazily the first time its tab is opened.
                If Me.ctrBonus1 Is Nothing Then Me.BonusFiscali_CreaControllo()

            Case Me.RibbonControl1.SelectedRibbonTabItem Is Me.TabCalcolo
                Me.PanelRisultati.Visible = True
                Me.PanelRisultati.BringToFront()

            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' Startup licence check. Demo mode returns at once. Trial mode starts the trial and, if that
    ''' leaves demo mode on, closes and ends the process. Otherwise demo mode is set when the solar
    ''' module is not enabled.
    ''' </summary>
    Private Sub abilitazione_ControllaPresenzaChiaveAllAvvio()
        On Error Resume Next
        If Programma.VersioneDEMO Then Exit Sub

        If Programma.IsProva Then
            Programma.AvviaModalitaProva()
            Me.pVersioneDEMO = Programma.VersioneDEMO

            If Programma.VersioneDEMO Then
                Me.Close()
                Application.Exit()
                End
            End If
        End If

        Me.pVersioneDEMO = Not Abilitazione.AbilitatoSolare(True)

        ' When the key check reports true, the modified flag is cleared before closing, and End
        ' stops the process so no later code runs.
        If Abilitazione.controllaPresenzaChiaveAllAvvio() Then
            Me.pModificato = False
            Me.Close()
            Application.Exit()
            End
        End If

    End Sub
    ''' <summary>
    ''' Runs the key part of the startup check without the trial handling; NuovoProgetto calls it
    ''' before creating a project.
    ''' </summary>
    Private Sub abilitazione_ControllaPresenzaChiaveNelProgramma()
        On Error Resume Next
        If Programma.VersioneDEMO Then Exit Sub

        If Abilitazione.controllaPresenzaChiaveAllAvvio() Then
            Me.pModificato = False
            Me.Close()
            Application.Exit()
            End
        End If
    End Sub
    ''' <summary>
    ''' Returns True when not in demo mode. In trial mode it shows the demo message and returns
    ''' False. Otherwise it returns the result of the enabling message for the solar module.
    ''' </summary>
    Private Function TestDemo() As Boolean
        If Me.Demo() Then
            If Programma.IsProva Then
                Programma.MessaggioDEMO("")
            Else
                Return AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Solare, True)
            End If
            Return False
        Else
            Return True
        End If
    End Function
    Private Sub initForm_Metro()
        'interfaccia stile METRO 
        'STEP 2 colori
        On Error Resume Next
        ' The text renderer is turned off on Windows XP and on for other systems.
        DevComponents.DotNetBar.BarUtilities.UseTextRenderer = IIf(Programma.isWinXP, False, True)

        'interfaccia Form Stile Professional
        Programma.init_Form_SistemaRibbonBar(RibbonBarPannello_Archivio)
        Programma.init_Form_SistemaRibbonBar(RibbonBarCalcolo_Calcolo)
        Programma.init_Form_SistemaRibbonBar(RibbonBarBonus_15459)
        Programma.init_Form_SistemaRibbonBar(RibbonBarBonus_CER)
        Programma.init_Form_SistemaRibbonBar(RibbonBarBonus_Last2)
        Programma.init_Form_SistemaRibbonBar(RibbonBarBonus_Strumenti)

        Programma.init_Form_SistemaRibbonBar(RibbonBarDati_CartaSolare)
        Programma.init_Form_SistemaRibbonBar(RibbonBarCaricoElettrico_Calcolo)
        Programma.init_Form_SistemaRibbonBar(RibbonBarCaricoElettrico_Last)
        Programma.init_Form_SistemaRibbonBar(RibbonBarCalcolo_Last)

        Programma.init_Form_SistemaRibbonBar(RibbonBarPannello_Last)
        Programma.init_Form_SistemaRibbonBar(RibbonBarDati_Last)

        Me.RibbonPanel2.Padding = New System.Windows.Forms.Padding(0)
        Me.RibbonPanel3.Padding = New System.Windows.Forms.Padding(0)
        Me.RibbonPanel4.Padding = New System.Windows.Forms.Padding(0)

    End Sub
    ''' <summary>
    ''' Releases the data object, disposes the results control if it exists, and removes the form's
    ''' handler from the shared ApriFile event, so later recent-file opens do not reach the closed
    ''' form.
    ''' </summary>
    Private Sub frmWizard_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.istanzaPhv = Nothing
        If Not Me.CtrRisultati Is Nothing Then Me.CtrRisultati.Dispose()


        RemoveHandler Archivi.ctrUltimiFiles.ApriFile, AddressOf Me.CtrHome1_ApriFile
    End Sub
End Class
End Namespace
