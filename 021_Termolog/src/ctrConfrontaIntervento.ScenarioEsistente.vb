' Fills the intervention comparison panel from an intervention that already exists, so it can be
' shown or edited again. Mostra_ScenarioEsistente branches on the intervention kind: it selects
' the matching entry in cmbTipoIntervento, builds and loads any editor that kind needs, restores
' the saved options, then hands the intervention and its cost to CtrConfronta_Costi1 and calls its
' New_Load. The creaControllo helpers build an editor the first time it is needed and dock it into
' its panel, and they must run before that editor's field is used. The branches share
' pSostituzione and Sostituzione, pProgettoCorrente, and PanelSimulazione.Tag, which pauses
' simulations while the stored extent is put back.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione

Imports Syncfusion
Imports Syncfusion.Windows
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Drawing
Imports VB = Microsoft.VisualBasic

Partial Public Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl

#Region "Mostra_ScenarioEsistente"
    Private Sub Mostra_ScenarioEsistente()
        ' A statement that throws is skipped and the next one runs, so the panel fills as far as
        ' it can. For example, when Find at the generator branch returns nothing, Servizio is left
        ' cleared.
        On Error Resume Next

        ' Paired with the ResumeLayout at the end. Because errors resume at the next statement,
        ' that call is reached even when steps in between fail.
        Me.SuspendLayout()
        ' The stored extent is kept aside: a simulation raised while the combos are set rebuilds
        ' Estensione from boxes not yet restored.
        Dim estensioneSalvata As List(Of String) = pSostituzione.Estensione

        ' When TIPO_VERSIONE still holds its default value, PQ.D_Versione_setta is called with the
        ' form that hosts this control before the branches below run.
        If TIPO_VERSIONE = Nothing Then PQ.D_Versione_setta(Me.FindForm())
        ' The REN type is read once. It decides whether cmbColore and btnOpzioni are shown and is
        ' passed to the cost control in every branch that sets it up.
        Dim TipoREN = pTipoREN

        ' The selection is cleared first, so the index each branch sets below is always a change
        ' from -1. The control raises SelectedIndexChanged only on a change, so setting the same
        ' value again would raise nothing.
        cmbTipoIntervento.SelectedIndex = -1

        ' Each case sets a fixed cmbTipoIntervento position for its kind, so these positions must
        ' match the order of that combo's items. A kind with no case here leaves the combo at -1.
        Select Case pSostituzione.Tipo
            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                Me.initCmbTipoStrutture()
                cmbTipo.SelectedIndex = 0 ' chiamo la CmbTipo_Indexchanged

                ' Structures use position 0. The ZNR variant moves the selection to 1 once its
                ' editor is ready.
                cmbTipoIntervento.SelectedIndex = 0

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
                    ' The ZNR editor is created only when needed. It gets the ZNR data, the
                    ' starting structure id and the structure type before New_Load, because
                    ' loading reads them.
                    Me.creaControlloZNR()
                    ctrIntervento_ZNR.BtrxZNR = Sostituzione.BtrxZNR
                    ctrIntervento_ZNR.IDStruttura = pSostituzione.IdPrima
                    ctrIntervento_ZNR.TipoStrutturaConfronta = pSostituzione.TipoStruttura
                    ctrIntervento_ZNR.New_Load()
                    ctrIntervento_ZNR.Refresh()

                    cmbTipoIntervento.SelectedIndex = 1
                End If

                chkColore.Checked = pSostituzione.CambiaColore
                chkColore.Visible = False
                If pSostituzione.CambiaColore = True Then
                    ' The stored colour is used directly as the combo position, so it must be a
                    ' valid index into cmbColore.
                    cmbColore.SelectedIndex = pSostituzione.NuovoColore
                Else
                    cmbColore.SelectedIndex = 3 ' grigio di default
                End If
                cmbColore.Visible = TipoREN = Scenario.E_TIPO_REN.REN1

                chkCalcolaArea.Checked = Sostituzione.CambiaArea
                txtVarAreaDisperdente.Text = Sostituzione.NuovaArea

                chkCappottoInterno.Checked = Sostituzione.CappottoInterno


                txtVarAreaLocali.Text = Sostituzione.VariazioneSupUtile

                chkTutteFinestre.Checked = False
                chkTutteFinestre.Visible = False

                btnOpzioni.Visible = TipoREN = Scenario.E_TIPO_REN.REN1

                ' Unless the project is SuperBonus or tax-incentive only, the stored extent is
                ' replaced by Tutto. For example, an intervention saved with Esposizione in an
                ' ordinary project reopens as applying to all structures.
                If pProgettoCorrente.SuperBonus = False AndAlso pProgettoCorrente.SoloBonusFiscali = False Then
                    Sostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto
                End If
                ' The extent enum value is used directly as the cmbEstensione position.
                cmbEstensione.SelectedIndex = Sostituzione.EstensioneIntervento

                ' Only Tutto and Esposizione check a radio box here. Any other extent value checks
                ' neither.
                Select Case Sostituzione.EstensioneIntervento
                    Case Sostituzione.E_AZIONE_INTERVENTO.Tutto
                        chkTutteStrutture.Checked = True
                    Case Sostituzione.E_AZIONE_INTERVENTO.Esposizione
                        chkPerOrientamento.Checked = True
                End Select
                ' Thermal bridges and ZNR interventions cannot be filtered by orientation, so that
                ' option is unchecked and locked. Every other structure type re-enables it.
                If Sostituzione.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PONTE OrElse pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
                    chkPerOrientamento.Enabled = False
                    chkPerOrientamento.Checked = False
                Else
                    chkPerOrientamento.Enabled = True
                End If

                ' While the boxes are restored from the stored extent, no simulation rebuilds it.
                PanelSimulazione.Tag = "A"
                ' The list kept at the start is put back, because the combo and checkbox changes
                ' above may have replaced it.
                Sostituzione.Estensione = estensioneSalvata
                Me.listaEstensione.Items.Clear()
                If Sostituzione.Estensione IsNot Nothing Then
                    ' The list is cleared and then refilled for the current extent mode, so names
                    ' from an earlier display do not linger.
                    Me.Strutture_RiempiComboEstensione(Sostituzione.EstensioneIntervento)
                    If Sostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Esposizione Then
                        ' Each box is checked by exact item match. For example, a stored list of
                        ' {"NE", "S"} checks NE and S only, not N or E.
                        chkEsposizioneN.Checked = Sostituzione.Estensione.Contains("N")
                        chkEsposizioneNE.Checked = Sostituzione.Estensione.Contains("NE")
                        chkEsposizioneE.Checked = Sostituzione.Estensione.Contains("E")
                        chkEsposizioneSE.Checked = Sostituzione.Estensione.Contains("SE")
                        chkEsposizioneS.Checked = Sostituzione.Estensione.Contains("S")
                        chkEsposizioneSW.Checked = Sostituzione.Estensione.Contains("SW")
                        chkEsposizioneW.Checked = Sostituzione.Estensione.Contains("W")
                        chkEsposizioneNW.Checked = Sostituzione.Estensione.Contains("NW")
                    Else
                        ' For any other mode, each stored name is matched against the list items
                        ' by their text, and the first match is checked. A stored name with no
                        ' matching item is skipped.
                        For Each estensione As String In Sostituzione.Estensione
                            For IEstensione As Integer = 0 To Me.listaEstensione.Items.Count - 1
                                If Me.listaEstensione.Items.Item(IEstensione).ToString = estensione Then
                                    Me.listaEstensione.SetItemChecked(IEstensione, True)
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                End If
                ' Simulations are allowed again once the boxes reflect the stored extent.
                PanelSimulazione.Tag = ""

                ' Window costs are used for windows, and for every structure in a REN2 project.
                CtrConfronta_Costi1.Serramento = pSostituzione.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA OrElse TipoREN = Scenario.E_TIPO_REN.REN2
                CtrConfronta_Costi1.TipoStruttura = Sostituzione.TipoStruttura
                CtrConfronta_Costi1.Tipo = Sostituzione.Tipo
                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

                ' Sets the structure family in cmbTipo from the stored type. A type with no case
                ' here leaves cmbTipo as it was.
                Select Case pSostituzione.TipoStruttura
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                        Strutture_SetCmbTipo(E_CMBTIPO.Serramento)
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                        Strutture_SetCmbTipo(E_CMBTIPO.Ponte_termico)
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                        Strutture_SetCmbTipo(E_CMBTIPO.Struttura_verso_terreno)
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                        Strutture_SetCmbTipo(E_CMBTIPO.Parete)
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                        Strutture_SetCmbTipo(E_CMBTIPO.Copertura)
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                        Strutture_SetCmbTipo(E_CMBTIPO.Porta)
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                        Strutture_SetCmbTipo(E_CMBTIPO.Pavimento)
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                        Strutture_SetCmbTipo(E_CMBTIPO.Soffitto)
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                        Strutture_SetCmbTipo(E_CMBTIPO.Cassonetto)
                End Select

                ' The loops below treat ListaIdPrima and ListaIdDopo as aligned position by
                ' position with the items of cmbPrima and cmbDopo.
                Strutture_Mostra_StruttureNeiCombo()
                Dim i As Integer
                For i = 0 To ListaIdPrima.Count - 1
                    If ListaIdPrima.Item(i) = pSostituzione.IdPrima Then
                        cmbPrima.SelectedIndex = i
                        Exit For
                    End If
                Next i
                ' When the stored starting id is not found, the first structure is selected
                ' instead. An empty combo keeps no selection.
                If cmbPrima.SelectedIndex < 0 AndAlso cmbPrima.Items.Count > 0 Then
                    cmbPrima.SelectedIndex = 0
                End If
                chkEliminaStruttura.Enabled = True
                ' An IdDopo of 0 means the structure is removed and not replaced. A nonzero id
                ' that is not in ListaIdDopo leaves cmbDopo as it was.
                If pSostituzione.IdDopo = 0 Then
                    chkEliminaStruttura.Checked = True
                Else
                    chkEliminaStruttura.Checked = False
                    Dim y As Integer
                    For y = 0 To ListaIdDopo.Count - 1
                        If ListaIdDopo.Item(y) = pSostituzione.IdDopo Then
                            cmbDopo.SelectedIndex = y
                            Exit For
                        End If
                    Next y
                End If

                ' Lombardy and SuperBonus projects never allow removal. This overrides the step
                ' above even when IdDopo is 0.
                If pProgettoCorrente.IsLombardia OrElse pProgettoCorrente.SuperBonus Then
                    chkEliminaStruttura.Checked = False
                    chkEliminaStruttura.Enabled = False
                End If

                ' The table of clauses is loaded only for SuperBonus projects, but it is hidden in
                ' either case.
                If pProgettoCorrente.SuperBonus Then		' parte aggiunta per Abruzzo Marche)
                    ctrTabellaCommi.New_Load(pSostituzione.Tipo, pSostituzione.TipoStruttura)
                End If
                ctrTabellaCommi.Visible = False				' parte aggiunta per Abruzzo Marche

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                ' The storage box is checked whenever the intervention has a storage GUID.
                Me.chkAccumuloGeneratore.Checked = Not String.IsNullOrEmpty(pSostituzione.GUIDAccumulo)

                cmbTipoIntervento.SelectedIndex = 4

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.Servizio = Nothing
                CtrConfronta_Costi1.Servizio = pEdificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleDaSostuire).Servizio()
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

                ' Interventions that do not concern structures load the clauses table with the
                ' Tutte structure type.
                ctrTabellaCommi.New_Load(pSostituzione.Tipo, Sostituzione.E_TIPO_STRUTTURAS.Tutte)
                ctrTabellaCommi.Visible = False

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                cmbTipoIntervento.SelectedIndex = 8

                ' Solar thermal and photovoltaic can both be active at once. Each editor is
                ' created and loaded only when its own flag is set, and both dock into
                ' PanelTermicoFoto.
                Me.EliminaControlli_Solare()
                If Sostituzione.isSolareTermico Then
                    Me.creaControlloSolareTermico()
                    ctrIntervento_SolTermico1.Sostituzione = Sostituzione
                    ctrIntervento_SolTermico1.GUIDImpianto = Sostituzione.GUIDSolareTermico
                    ctrIntervento_SolTermico1.New_Load(pGUID_UI_o_EDIFICIO_o_EI, pStatoImpianto, pDiagnosi)
                End If
                If Sostituzione.isSolareFotovoltaico Then
                    Me.creaControlloSolarefotovoltaico()
                    ctrIntervento_SolFoto1.Sostituzione = Sostituzione
                    ctrIntervento_SolFoto1.GUIDImpianto = Sostituzione.GUIDSolareFoto
                    ctrIntervento_SolFoto1.New_Load(pGUID_UI_o_EDIFICIO_o_EI, pStatoImpianto, pDiagnosi)
                End If

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                If Sostituzione.isSolareTermico Then
                    ' Hiding the second cost happens before New_Load, so the cost control loads
                    ' with it already hidden.
                    CtrConfronta_Costi1.NascondiCosto2()
                End If
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                ' The element count on the cost passed to the control is set from the number of
                ' batteries before the control loads.
                CtrConfronta_Costi1.CostoIntervento.NrElementi = pSostituzione.NumeroBatterie
                CtrConfronta_Costi1.New_Load()

                ctrTabellaCommi.New_Load(pSostituzione.Tipo, Sostituzione.E_TIPO_STRUTTURAS.Tutte)
                ctrTabellaCommi.Visible = False

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                cmbTipoIntervento.SelectedIndex = 9

                Me.creaControlloValvole()
                ctrIntervento_Valvole1.Sostituzione = Sostituzione
                ctrIntervento_Valvole1.New_Load()

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

                chkLimitatore.Checked = pSostituzione.LimitaT
                txtLimite.Text = pSostituzione.LimitaTValore

                ctrTabellaCommi.New_Load(pSostituzione.Tipo, Sostituzione.E_TIPO_STRUTTURAS.Tutte)
                ctrTabellaCommi.Visible = False

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                cmbTipoIntervento.SelectedIndex = 10

                ' The zone ventilation services are reloaded from the stored XML only when some is
                ' present. Otherwise the collection keeps what it already holds.
                If Not String.IsNullOrEmpty(Sostituzione.VentilazioneGenerale) Then
                    pLocalePerVentilazioneDiZona.collVentilazione_Servizi.FromXML(Sostituzione.VentilazioneGenerale)
                End If
                ' The ventilation editor is always loaded for the heating service, using the zone
                ' and room that the XML above may have filled.
                CtrVentilazione1.NewLoad(pZonaPerVentilazione, Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, pLocalePerVentilazioneDiZona)

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

            ' This kind only sets the intervention type. It builds no editor and does not set up
            ' the cost control here.
            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                cmbTipoIntervento.SelectedIndex = 11

            Case Sostituzione.E_TIPO_SOSTITUZIONES.Relamping
                cmbTipoIntervento.SelectedIndex = 12

                Me.creaControlloRelamping()
                ctrIntervento_Relamping1.Sostituzione = Sostituzione
                ctrIntervento_Relamping1.New_Load()

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

            Case Sostituzione.E_TIPO_SOSTITUZIONES.Scheduling
                ' The scheduling editor is created before the intervention type is selected,
                ' unlike most other branches.
                Me.creaControlloScheduling()

                cmbTipoIntervento.SelectedIndex = 14

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                cmbTipoIntervento.SelectedIndex = 5

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                cmbTipoIntervento.SelectedIndex = 2

                Me.creaControlloPellicoleSolari()
                ctrIntervento_PellicoleSolari1.Sostituzione = Sostituzione
                ctrIntervento_PellicoleSolari1.New_Load()

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                cmbTipoIntervento.SelectedIndex = 3


                Me.CtrConfronta_Schermature1.New_Load(Sostituzione.Schermatura)
                ' The all-windows box is checked when the extent is Tutto or no list is stored.
                ' The window list and its select and deselect links are shown only when it is not
                ' checked.
                chkSchermatureTutte.Checked = Sostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto OrElse Sostituzione.Estensione Is Nothing
                ListViewSerramentiSchermature.Visible = Not chkSchermatureTutte.Checked
                LinkSelezionaSchermature.Visible = Not chkSchermatureTutte.Checked
                LinkDeselezionaSchermature.Visible = Not chkSchermatureTutte.Checked

                For Each itemLst As ListViewItem In ListViewSerramentiSchermature.Items
                    ' Each window is checked when all windows apply or when its Name is in the
                    ' stored list. OrElse stops before Contains whenever the all-windows box is
                    ' checked.
                    itemLst.Checked = (chkSchermatureTutte.Checked OrElse pSostituzione.Estensione.Contains(itemLst.Name))
                Next

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

                ctrTabellaCommi.New_Load(pSostituzione.Tipo, Sostituzione.E_TIPO_STRUTTURAS.Tutte)
                ctrTabellaCommi.Visible = False


            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                cmbTipoIntervento.SelectedIndex = 18


                Me.CtrConfronta_Chiusure1.New_Load(Sostituzione.Chiusura)
                ' This follows the same rule as the shading branch: all closures apply when the
                ' extent is Tutto or no list is stored, and otherwise each window item is checked
                ' by its Name.
                chkChiusureTutte.Checked = Sostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto OrElse Sostituzione.Estensione Is Nothing
                ListViewSerramentiChiusure.Visible = Not chkChiusureTutte.Checked
                LinkSelezionaChiusure.Visible = Not chkChiusureTutte.Checked
                LinkDeselezionaChiusure.Visible = Not chkChiusureTutte.Checked

                For Each itemLst As ListViewItem In ListViewSerramentiChiusure.Items
                    itemLst.Checked = (chkChiusureTutte.Checked OrElse pSostituzione.Estensione.Contains(itemLst.Name))
                Next

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

                ctrTabellaCommi.New_Load(pSostituzione.Tipo, Sostituzione.E_TIPO_STRUTTURAS.Tutte)
                ctrTabellaCommi.Visible = False

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                cmbTipoIntervento.SelectedIndex = 7

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()


            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                cmbTipoIntervento.SelectedIndex = 6

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()


            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                cmbTipoIntervento.SelectedIndex = 13


                ' The BACS editor is loaded in full mode, and BACS_Calcola runs only after the
                ' cost control has loaded.
                Me.CtrBACS1.New_Load(Sostituzione.BACS, ctrBACS.MODALITA.TUTTO)

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

                Me.BACS_Calcola()

                ctrTabellaCommi.New_Load(pSostituzione.Tipo, Sostituzione.E_TIPO_STRUTTURAS.Tutte)
                ctrTabellaCommi.Visible = False


            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                cmbTipoIntervento.SelectedIndex = 15

                ' The charging-point editor is created before its intervention is assigned and
                ' New_Load is called, because those steps use the field that creation sets.
                Me.creaControlloColonnine()

                ctrIntervento_Colonnine1.Sostituzione = Sostituzione
                ctrIntervento_Colonnine1.New_Load()

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                cmbTipoIntervento.SelectedIndex = 16

                Me.creaControlloBarriere()
                ' The barrier editor follows the same order: it is created, given the
                ' intervention, then loaded before the cost control is set up.
                ctrIntervento_Barriere1.Sostituzione = Sostituzione
                ctrIntervento_Barriere1.New_Load()

                CtrConfronta_Costi1.Sostituzione = Sostituzione
                CtrConfronta_Costi1.Tipo = pSostituzione.Tipo
                CtrConfronta_Costi1.CostoIntervento = pSostituzione.CostoIntervento.Clone()
                CtrConfronta_Costi1.Dettagliato = pSostituzione.computoDettagliato
                CtrConfronta_Costi1.TipoREN = TipoREN
                CtrConfronta_Costi1.New_Load()

            Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE
                cmbTipoIntervento.SelectedIndex = 17

                ' The Tag keeps the full project path even when it is empty. The label shows only
                ' the file name, and the open button is placed 10 pixels to the right of the
                ' label, level with its top. With no path, the label text and the button are left
                ' as they were.
                lblProgetto.Tag = pSostituzione.FileProgetto
                If Not String.IsNullOrEmpty(pSostituzione.FileProgetto) Then
                    lblProgetto.Text = IO.Path.GetFileName(pSostituzione.FileProgetto)
                    btnProgettoApri.Visible = True
                    btnProgettoApri.Location = New System.Drawing.Point(lblProgetto.Right + 10, lblProgetto.Top)
                End If

        End Select

        ' The cost panel is hidden only for variants. Every other kind shows it, including kinds
        ' whose branch did not set it up.
        CtrConfronta_Costi1.Visible = pSostituzione.Tipo <> Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE
        ' The description is filled for every kind after the branch has run.
        txtDescrizioneSostituzione.Text = pSostituzione.Descrizione

        '---------------------------------------------------------------------
        Me.ResumeLayout()
    End Sub
#End Region

#Region "crea controlli"
    ''' <summary>
    ''' Creates the solar film editor once. Later calls return at once while the field is set, so
    ''' repeated displays reuse the same instance.
    ''' </summary>
    Private Sub creaControlloPellicoleSolari()
        If ctrIntervento_PellicoleSolari1 IsNot Nothing Then Exit Sub

        ctrIntervento_PellicoleSolari1 = New ctrIntervento_PellicoleSolari
        ' The control's handle is created before it is added to the panel and docked at the top of
        ' PanelPellicole.
        ctrIntervento_PellicoleSolari1.CreateControl()

        PanelPellicole.Controls.Add(ctrIntervento_PellicoleSolari1)
        ctrIntervento_PellicoleSolari1.Dock = DockStyle.Top
    End Sub


    ''' <summary>
    ''' Creates the solar thermal editor once and docks it at the top of PanelTermicoFoto. Later
    ''' calls do nothing while the field is set.
    ''' </summary>
    Private Sub creaControlloSolareTermico()
        If ctrIntervento_SolTermico1 IsNot Nothing Then Exit Sub

        ctrIntervento_SolTermico1 = New ctrIntervento_SolareTermico
        ctrIntervento_SolTermico1.CreateControl()

        Me.PanelTermicoFoto.Controls.Add(ctrIntervento_SolTermico1)
        ctrIntervento_SolTermico1.Dock = DockStyle.Top
    End Sub

    ''' <summary>
    ''' Creates the photovoltaic editor once. It shares PanelTermicoFoto with the solar thermal
    ''' editor, and both are docked at the top.
    ''' </summary>
    Private Sub creaControlloSolarefotovoltaico()
        If ctrIntervento_SolFoto1 IsNot Nothing Then Exit Sub

        ctrIntervento_SolFoto1 = New ctrIntervento_SolareFotovoltaico
        ctrIntervento_SolFoto1.CreateControl()

        Me.PanelTermicoFoto.Controls.Add(ctrIntervento_SolFoto1)
        ctrIntervento_SolFoto1.Dock = DockStyle.Top
    End Sub
#End Region

End Class
