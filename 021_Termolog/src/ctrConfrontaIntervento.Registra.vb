' Copies what the comparison panels currently show into the intervention record pSostituzione, and
' picks which data to copy from the current step pPasso. Each branch sets the record's Tipo and
' asks the child controls for that step to commit their own data through their Registra methods.
' Most branches then commit the cost control CtrConfronta_Costi1 and take a Clone() of its
' CostoIntervento and its Dettagliato flag. The description is copied for every step, and
' Modificato is cleared at the end. Because of On Error Resume Next, a statement that raises an
' error is skipped and execution carries on, so the function reaches Return True on every path.
#Region "Imports"

Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Conversioni
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.UI
Imports TERMOLOG.IG
Imports TXTextControl


#End Region

Partial Public Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True both when there is no record and after a commit. With On Error Resume Next a
    ''' failure does not change the result, so a caller cannot use the return value to tell whether
    ''' every field was written.
    ''' </summary>
    Private Function Registra() As Boolean
        ' If a lookup or list index raises an error, only that statement is skipped and its target
        ' keeps its previous value. The next statements still run, so a record can end up partly
        ' updated.
        On Error Resume Next

        ' This exit happens before SuspendLayout, so no suspended layout is left without its
        ' matching ResumeLayout.
        If pSostituzione Is Nothing Then Return True

        SuspendLayout()

        PannelliTutti_Invisibili()


        ' Written before the Select, so the description is stored whatever the step is.
        pSostituzione.Descrizione = txtDescrizioneSostituzione.Text
        Select Case pPasso
            Case E_PASSO.AGGIUNTA_SOLARETERMICO_FOTO
                If ctrIntervento_SolTermico1 IsNot Nothing Then ctrIntervento_SolTermico1.Registra()
                If ctrIntervento_SolFoto1 IsNot Nothing Then ctrIntervento_SolFoto1.Registra()
                ' The cost control must commit before its CostoIntervento is read in the next
                ' lines, otherwise the record would get values from before the commit.
                CtrConfronta_Costi1.Registra()

                pSostituzione.StatoImpianto = pStatoImpianto
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                ' For this step the element count of the cost serves as the number of batteries.
                pSostituzione.NumeroBatterie = CtrConfronta_Costi1.CostoIntervento.NrElementi
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

                ' OrElse means haBatteria is only checked when the subtype is SolareFoto. For
                ' example, subtype SolareFoto with haBatteria False gives 0 batteries and a
                ' CostoElemento of 0, and any other subtype always clears both.
                If pSostituzione.SottoTipo <> Sostituzione.E_SOTTOTIPO.SolareFoto OrElse Not ctrIntervento_SolFoto1.haBatteria Then
                    pSostituzione.NumeroBatterie = 0
                    pSostituzione.CostoIntervento.CostoElemento = 0
                End If

            Case E_PASSO.SCHEDULING
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING

                ' The scheduling is saved to a file in the temp folder whose name comes from the
                ' scenario GUID, so each scenario gets its own file.
                Dim FileSchedulng As String = clSchedulings.GetNomeFilePerConfronta(ClGlobal.folderTemp, GUIDScenario)
                ctrScheduling1.Scheduling.Save(FileSchedulng)

                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

                ' Marks the EN ISO 52016 input as tailored data before the scheduling values are
                ' copied in below.
                pSostituzione.inEN_ISO_DIS_52016.boolDatiTailored = True

                ' Everything in this block is left unchanged when the scheduling control does not
                ' exist.
                If ctrScheduling1 IsNot Nothing Then
                    pSostituzione.inEN_ISO_DIS_52016.k_int = ctrScheduling1.k_int
                    pSostituzione.inEN_ISO_DIS_52016.Fiset_min = ctrScheduling1.Fiset_min
                    pSostituzione.inEN_ISO_DIS_52016.Fiset_max = ctrScheduling1.Fiset_max

                    pSostituzione.inEN_ISO_DIS_52016.f_int_c = ctrScheduling1.f_int_c
                    pSostituzione.inEN_ISO_DIS_52016.f_sol_c = ctrScheduling1.f_sol_c

                    pSostituzione.inEN_ISO_DIS_52016.f_H_c = ctrScheduling1.f_H_c
                    pSostituzione.inEN_ISO_DIS_52016.f_C_c = ctrScheduling1.f_C_c

                    pSostituzione.inEN_ISO_DIS_52016.UMVent = ctrScheduling1.UMVent

                    ' Only one ventilation unit is entered, and the other value is derived through
                    ' the zone's net volume. With UM MetriCubi, 300 over a volume of 600 gives
                    ' 0.5; with UM Volumi, 0.5 times 600 gives 300 m3. Both fields always end up
                    ' consistent with each other.
                    Select Case pSostituzione.inEN_ISO_DIS_52016.UMVent
                        Case Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.MetriCubi
                            pSostituzione.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = ctrScheduling1.FreeFloatingVent
                            pSostituzione.inEN_ISO_DIS_52016.FreeFloatingVent_vol = pSostituzione.inEN_ISO_DIS_52016.FreeFloatingVent_m3 / ctrScheduling1.VolumeNettoZona
                        Case Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016.UM_VENT.Volumi
                            pSostituzione.inEN_ISO_DIS_52016.FreeFloatingVent_vol = ctrScheduling1.FreeFloatingVent
                            pSostituzione.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = pSostituzione.inEN_ISO_DIS_52016.FreeFloatingVent_vol * ctrScheduling1.VolumeNettoZona
                    End Select

                    pSostituzione.inEN_ISO_DIS_52016.UMIGains = ctrScheduling1.UMIGains
                    ' Gains work the same way, using the zone's useful area. For example, 1000 W
                    ' over 200 m2 gives 5 W/m2. Any UM other than Watt is treated as
                    ' per-square-metre input and multiplied back to watts.
                    If pSostituzione.inEN_ISO_DIS_52016.UMIGains = Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016.UM_GAINS.Watt Then
                        pSostituzione.inEN_ISO_DIS_52016.FreeFloatingIGains_w = ctrScheduling1.FreeFloatingIGains
                        pSostituzione.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = pSostituzione.inEN_ISO_DIS_52016.FreeFloatingIGains_w / ctrScheduling1.SUtileZona
                    Else
                        pSostituzione.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = ctrScheduling1.FreeFloatingIGains
                        pSostituzione.inEN_ISO_DIS_52016.FreeFloatingIGains_w = pSostituzione.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 * ctrScheduling1.SUtileZona
                    End If

                    pSostituzione.inEN_ISO_DIS_52016.FreeFloatingMoisture = ctrScheduling1.FreeFloatingMoisture
                    pSostituzione.inEN_ISO_DIS_52016.CalcoloAutomatico = ctrScheduling1.CalcoloAutomatico
                End If
            Case E_PASSO.RELAMPING

                ' The relamping child control commits before the cost control, and only when it
                ' exists.
                If ctrIntervento_Relamping1 IsNot Nothing Then ctrIntervento_Relamping1.Registra()

                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.ELIMINAZIONE_SERRE_SOLARI
                ' For this step only the type is set. No cost is committed and no cost is copied.
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
            Case E_PASSO.VENTILAZIONE_MECCANICA
                ' The ventilation control writes into pLocalePerVentilazioneDiZona first. Its
                ' service collection is then serialised to XML and stored on the record, so the
                ' ToXML call depends on this order.
                CtrVentilazione1.Registra(pLocalePerVentilazioneDiZona)
                pSostituzione.VentilazioneGenerale = pLocalePerVentilazioneDiZona.collVentilazione_Servizi.ToXML()
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.AGGIUNTA_VALVOLE
                pSostituzione.fileValvoleRegolazione = pfileValvoleRegolazione
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato
                pSostituzione.LimitaT = chkLimitatore.Checked
                ' The limit value comes straight from the text box. It is stored even when the
                ' limiter checkbox is unchecked.
                pSostituzione.LimitaTValore = txtLimite.Text

                ' The valves control commits last, after the cost and the limiter fields have been
                ' stored.
                ctrIntervento_Valvole1.Registra()
            Case E_PASSO.SOSTITUZIONE_GENERATORE
                ' The accumulator data and the generation priority options are written before the
                ' record fields that describe the generator change.
                AggiornaRecordCentrale_Accumulo()

                ctrSCENARIO_RISC.RegistraDB_OpzioniGenerazione_Priorita()


                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                pSostituzione.StatoImpianto = pStatoImpianto
                pSostituzione.StatoGeneratori = pStatoGeneratori
                ' The before and after names come from looking up each GUID in the building's
                ' CentraliTermiche. A GUID that is not found makes that assignment fail, and the
                ' statement is skipped.
                pSostituzione.DescPrima = pEdificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleDaSostuire).Nome
                pSostituzione.DescDopo = pEdificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleNuova).Nome
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.SOSTITUZIONE_STRUTTURA, E_PASSO.SOSTITUZIONE_STRUTTURA_ZNR

                ' For Lombardia or SuperBonus projects the "delete structure" option is forced off
                ' before it is read below. In those projects IdDopo and DescDopo therefore always
                ' come from the selected replacement.
                If pProgettoCorrente.IsLombardia OrElse pProgettoCorrente.SuperBonus Then
                    chkEliminaStruttura.Checked = False
                End If

                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                If pPasso = E_PASSO.SOSTITUZIONE_STRUTTURA_ZNR Then
                    pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                End If

                ' ListaIdPrima is read at cmbPrima's selected index, so its order must match the
                ' combo's items. An empty list leaves IdPrima as it was.
                If ListaIdPrima.Count > 0 Then
                    pSostituzione.IdPrima = ListaIdPrima.Item(cmbPrima.SelectedIndex)
                End If
                If ListaIdDopo.Count > 0 Then
                    ' A deleted structure is recorded as IdDopo 0, together with the fixed
                    ' description set below.
                    If chkEliminaStruttura.Checked Then
                        pSostituzione.IdDopo = 0
                    Else
                        pSostituzione.IdDopo = ListaIdDopo.Item(cmbDopo.SelectedIndex)
                    End If
                End If

                If chkEliminaStruttura.Checked Then
                    pSostituzione.DescDopo = "struttura eliminata dal computo delle dispersioni"
                Else
                    pSostituzione.DescDopo = cmbDopo.SelectedItem.Text
                End If
                pSostituzione.DescPrima = cmbPrima.SelectedItem.Text

                ' The sign of IdPrima chooses the archive. A positive id is looked up as an opaque
                ' structure, and a negative id as a precalculated one by its absolute value, so -7
                ' reads precalculated structure 7. An id of 0 skips the check.
                If pPasso = E_PASSO.SOSTITUZIONE_STRUTTURA_ZNR AndAlso pSostituzione.IdPrima <> 0 Then
                    Dim s As clProprietaProgetto.STRUTTURA_STRUTTURE

                    If pSostituzione.IdPrima > 0 Then
                        s = prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, pSostituzione.IdPrima, False)
                    Else
                        s = prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Math.Abs(pSostituzione.IdPrima), False)
                    End If

                    ' The message is informational only. The structure is still stored and the
                    ' save goes on.
                    If s.versoEnum <> 4 Then 'da zona non riscaldata verso esterno
                        Dim messaggio As String
                        messaggio = "Per poter eseguire le verifiche corrette, la struttura di copertura che vuoi sostituire deve avere verso di dispersione 'da zona non riscaldata verso esterno'." & vbNewLine & "Verifica di aver indicato il verso corretto nel menù Strutture"
                        MsgBox(messaggio, MsgBoxStyle.Information, My.Resources.Attenzione)
                    End If
                    s = Nothing
                End If

                If pPasso = E_PASSO.SOSTITUZIONE_STRUTTURA_ZNR Then
                    ' The ZNR control commits before its BtrxZNR value is copied onto the record.
                    ctrIntervento_ZNR.Registra()
                    pSostituzione.BtrxZNR = ctrIntervento_ZNR.BtrxZNR
                End If

                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                ' When the cost refers to windows, the element count is also stored as the number
                ' of windows.
                If CtrConfronta_Costi1.Serramento Then
                    pSostituzione.NumeroFinestre = CtrConfronta_Costi1.CostoIntervento.NrElementi
                End If
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

                pSostituzione.CambiaColore = chkColore.Checked
                ' The colour index is kept only when the colour change is checked; otherwise it is
                ' reset to 0.
                If chkColore.Checked Then
                    pSostituzione.NuovoColore = cmbColore.SelectedIndex
                Else
                    pSostituzione.NuovoColore = 0
                End If
                pSostituzione.CappottoInterno = chkCappottoInterno.Checked
                pSostituzione.VariazioneSupUtile = txtVarAreaLocali.Text
                ' Bypassa turns off the area recalculation when the replaced structure's verso is
                ' one of the two listed values. The loop stops at the first structure whose id
                ' matches IdPrima, and the check runs only for the E_STRUTTURA type, not for ZNR.
                Dim Bypassa As Boolean = False
                If Sostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                    For I As Integer = 0 To pProgettoCorrente.IstanzaProprieta.gb_Strutture.Count - 1
                        If pProgettoCorrente.IstanzaProprieta.gb_Strutture(I).id = Sostituzione.IdPrima Then
                            If pProgettoCorrente.IstanzaProprieta.gb_Strutture(I).verso = "Locale interno alla zona" OrElse
                                pProgettoCorrente.IstanzaProprieta.gb_Strutture(I).verso = "Edificio confinante riscaldato" Then
                                Bypassa = True
                            End If
                            Exit For
                        End If
                    Next
                End If

                Sostituzione.CambiaArea = chkCalcolaArea.Checked And Not Bypassa
                Sostituzione.NuovaArea = txtVarAreaDisperdente.Text
                ' Thicknesses are scaled by 1/1000, so 300 becomes 0.3. The "before" values are
                ' read at cmbPrima's index with no check on whether something is selected.
                If ListaSpessorePrima.Count > 0 Then SpessorePrima = ListaSpessorePrima.Item(cmbPrima.SelectedIndex) / 1000
                If ListaLPrima.Count > 0 Then LPrima = ListaLPrima.Item(cmbPrima.SelectedIndex)
                If ListaHPrima.Count > 0 Then HPrima = ListaHPrima.Item(cmbPrima.SelectedIndex)

                ' The "after" values are only read when cmbDopo has a selection, so a combo with
                ' no selection leaves SpessoreDopo, LDopo and HDopo unchanged.
                If ListaSpessoreDopo.Count > 0 AndAlso cmbDopo.SelectedIndex >= 0 Then SpessoreDopo = ListaSpessoreDopo.Item(cmbDopo.SelectedIndex) / 1000
                If ListaLDopo.Count > 0 AndAlso cmbDopo.SelectedIndex >= 0 Then LDopo = ListaLDopo.Item(cmbDopo.SelectedIndex)
                If ListaHDopo.Count > 0 AndAlso cmbDopo.SelectedIndex >= 0 Then HDopo = ListaHDopo.Item(cmbDopo.SelectedIndex)

                Sostituzione.EstensioneIntervento = cmbEstensione.SelectedIndex
                ' A partial extent only counts for SuperBonus or SoloBonusFiscali projects. In
                ' every other project it is forced to 0.
                If Not pProgettoCorrente.SuperBonus AndAlso Not pProgettoCorrente.SoloBonusFiscali Then
                    Sostituzione.EstensioneIntervento = 0
                End If
                ' Tutto means the whole envelope, which is shown by a Nothing list rather than an
                ' empty one.
                If Sostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                    Sostituzione.Estensione = Nothing
                Else
                    If Sostituzione.EstensioneIntervento <> Sostituzione.E_AZIONE_INTERVENTO.esposizione Then
                        Sostituzione.Estensione = New List(Of String)
                        If Sostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Esposizione Then
                            If chkEsposizioneN.Checked Then Sostituzione.Estensione.Add("N")
                            If chkEsposizioneNE.Checked Then Sostituzione.Estensione.Add("NE")
                            If chkEsposizioneE.Checked Then Sostituzione.Estensione.Add("E")
                            If chkEsposizioneSE.Checked Then Sostituzione.Estensione.Add("SE")
                            If chkEsposizioneS.Checked Then Sostituzione.Estensione.Add("S")
                            If chkEsposizioneSW.Checked Then Sostituzione.Estensione.Add("SW")
                            If chkEsposizioneW.Checked Then Sostituzione.Estensione.Add("W")
                            If chkEsposizioneNW.Checked Then Sostituzione.Estensione.Add("NW")
                        Else
                            ' Each checked entry of listaEstensione is stored by its display text.
                            For i As Integer = 0 To listaEstensione.Items.Count - 1
                                If listaEstensione.GetItemChecked(i) Then
                                    Sostituzione.Estensione.Add(listaEstensione.Items.Item(i).ToString)
                                End If
                            Next
                        End If
                        ' A partial extent with nothing checked falls back to Tutto with a Nothing
                        ' list, so an empty list is never stored.
                        If Sostituzione.Estensione.Count = 0 Then
                            Sostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto
                            Sostituzione.Estensione = Nothing
                        End If
                    End If
                End If


                ' The structure type is stored last, after all the selection-dependent fields.
                pSostituzione.TipoStruttura = Strutture_SimulaCmbTipo_STRUTTURAS()


            Case E_PASSO.SOSTITUZIONE_POMPE
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE

                ' The auxiliary operation and power values are taken from the distribution
                ' electrical-demand control.
                pSostituzione.Ausiliari_Funzionamento = CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento
                pSostituzione.Ausiliari_Potenza = CtrIMPIANTO_Distribuzione_FabbEl1.Potenza

                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.SCHERMATURE_MOBILI
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                CtrConfronta_Schermature1.Registra()
                ' Tutto is used when "all" is ticked or when no window is checked. Otherwise the
                ' mode is esposizione and the list holds each checked item's Name. For example,
                ' two checked windows with "all" unticked give two names.
                pSostituzione.EstensioneIntervento = IIf(chkSchermatureTutte.Checked OrElse ListViewSerramentiSchermature.CheckedItems.Count = 0, Sostituzione.E_AZIONE_INTERVENTO.Tutto, Sostituzione.E_AZIONE_INTERVENTO.esposizione)
                If pSostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                    pSostituzione.Estensione = Nothing
                Else
                    pSostituzione.Estensione = New List(Of String)
                    For Each il As ListViewItem In ListViewSerramentiSchermature.CheckedItems
                        pSostituzione.Estensione.Add(il.Name)
                    Next
                End If
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.CHIUSURE_USCURANTI
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                CtrConfronta_Chiusure1.Registra()
                ' This uses the same rule as for shading, applied to the closures list view and
                ' its "all" checkbox.
                pSostituzione.EstensioneIntervento = IIf(chkChiusureTutte.Checked OrElse ListViewSerramentiChiusure.CheckedItems.Count = 0, Sostituzione.E_AZIONE_INTERVENTO.Tutto, Sostituzione.E_AZIONE_INTERVENTO.esposizione)
                If pSostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                    pSostituzione.Estensione = Nothing
                Else
                    pSostituzione.Estensione = New List(Of String)
                    For Each il As ListViewItem In ListViewSerramentiChiusure.CheckedItems
                        pSostituzione.Estensione.Add(il.Name)
                    Next
                End If
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.PELLICOLE_SOLARI
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                ' The solar-film control commits before the cost, and only when it exists.
                If ctrIntervento_PellicoleSolari1 IsNot Nothing Then ctrIntervento_PellicoleSolari1.Registra()
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.CONTABILIZZAZIONE
                ' Only the type and the cost are stored for metering.
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato
            Case E_PASSO.SOSTITUZIONE_UTA
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                ' The UTA control commits first, so that its UTA has the GUID that becomes
                ' GUIDCentraleNuova. The name lookup for DescDopo depends on that order.
                CtrIMPIANTO_UTA1.Registra(False)
                pSostituzione.GUIDCentraleNuova = CtrIMPIANTO_UTA1.UTA.GUID
                pSostituzione.DescPrima = pEdificio.UTA.Find(pSostituzione.GUIDCentraleDaSostuire).Nome
                pSostituzione.DescDopo = pEdificio.UTA.Find(pSostituzione.GUIDCentraleNuova).Nome
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato
            Case E_PASSO.BACS
                ' The BACS control commits before the type and the cost are stored.
                CtrBACS1.Registra()

                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.COLONNINE
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                ' The charging-point control commits before the cost control.
                ctrIntervento_Colonnine1.Registra()
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.BARRIERE
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                ' The barrier-removal control commits before the cost control.
                ctrIntervento_Barriere1.Registra()
                CtrConfronta_Costi1.Registra()
                pSostituzione.CostoIntervento = CtrConfronta_Costi1.CostoIntervento.Clone()
                pSostituzione.computoDettagliato = CtrConfronta_Costi1.Dettagliato

            Case E_PASSO.VARIANTE
                pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE
                ' The project file for a variant comes from the label's Tag. No cost is committed
                ' for this step.
                pSostituzione.FileProgetto = lblProgetto.Tag


        End Select

        ' Cleared after every branch, so the panels count as saved even when some statement was
        ' skipped by On Error Resume Next.
        Modificato = False

        ' This pairs with the SuspendLayout above, and it runs whatever step was processed.
        ResumeLayout()

        Return True

    End Function

End Class
