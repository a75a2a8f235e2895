' Saves the general-data page of the home control into the current project and keeps the
' analytic/tabular calculation choices consistent with the selected rules. RegistraRelazione_Campi
' is the save entry point: it first makes sure the chosen municipality has climate data in the
' project database, refreshing the Glaser boundary conditions when the municipality changed, then
' calls RegistraRelazione_aggiornaProgettoCorrente to copy the fields into ClGlobal.prog and
' ClGlobal.edificio and persist them. Paletti_MetodoTabellareAnalitico sets the
' pPermettoSoloCalcoloAnalitico_* fields and locks the method combos, and the save copies those
' same fields into the project, so they hold whatever the last Paletti call left.
' RiempiComboImmobile fills the property selector whose chosen GUID the save reads back. Option
' Compare Text makes the = and <> string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.Mese
Imports TERMOLOG.Archivi.Rapporto

Partial Public Class ctrHOME_DatiGenerali
    Inherits UserControl

    ''' <summary>
    ''' Acts only in bonus-only projects. With exactly one unit the selector becomes a plain label.
    ''' Otherwise it becomes a combo: the first entry, "Intero edificio", carries the building GUID,
    ''' and the remaining entries carry each unit's name and GUID, so the save can read the chosen
    ''' GUID from InfoAggiuntiva. With zero units the combo holds only the whole-building entry.
    ''' </summary>
    Private Sub RiempiComboImmobile()
        On Error Resume Next
        If ClGlobal.prog.SoloBonusFiscali Then
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                txtImmobile.Modalita = LogicalHighlighted.Modalità.Label
            Else
                txtImmobile.Modalita = LogicalHighlighted.Modalità.ComboBox
                ' BeginUpdate/EndUpdate suspend repainting while the list is rebuilt. Clear drops
                ' items from an earlier fill, so repeated calls do not duplicate entries.
                txtImmobile.ComboBox.BeginUpdate()
                txtImmobile.ComboBox.Items.Clear()

                Dim oElementoCombo As New clElementoComboInfoAggiuntiva
                oElementoCombo.Text = "Intero edificio"
                oElementoCombo.InfoAggiuntiva = ClGlobal.edificio.GUID
                txtImmobile.ComboBox.Items.Add(oElementoCombo)


                For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1

                    oElementoCombo = New clElementoComboInfoAggiuntiva
                    oElementoCombo.Text = ClGlobal.edificio.UnitàImmobiliari(i).Nome
                    oElementoCombo.InfoAggiuntiva = ClGlobal.edificio.UnitàImmobiliari(i).GUID
                    txtImmobile.ComboBox.Items.Add(oElementoCombo)

                Next

                ' Items are displayed through their Text property rather than through ToString.
                txtImmobile.ComboBox.DisplayMember = "Text"
                txtImmobile.ComboBox.EndUpdate()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Public entry that passes flippa True, so the user's current combo selections are kept when
    ''' the analytic method is not forced.
    ''' </summary>
    Sub Paletti_MetodoTabellareAnalitico()
        Paletti_MetodoTabellareAnalitico(True)
    End Sub

    ''' <summary>
    ''' Recomputes the forced-analytic flags from the current form choices. Everything starts
    ''' unforced except thermal bridges. All four become forced only when a decree is selected, the
    ''' project is Lombardia and certification-only, and the intervention text matches the
    ''' Ristrutt_Rilevante label. With flippa False, unforced combos are also reset to index 0.
    ''' </summary>
    Private Sub Paletti_MetodoTabellareAnalitico(flippa As Boolean)
        On Error Resume Next

        pPermettoSoloCalcoloAnalitico_StruVersoTer = False
        pPermettoSoloCalcoloAnalitico_CM = False
        pPermettoSoloCalcoloAnalitico_PT = False
        pPermettoSoloCalcoloAnalitico_ZNR = False


        ' Thermal bridges are forced to analytic regardless of the branch below. The save likewise
        ' stores boolAnalitico_PontiTermici as True unconditionally.
        pPermettoSoloCalcoloAnalitico_PT = True


        If Not (cmbDecreto.SelectedItem Is Nothing) Then

            If ClGlobal.prog.IsLombardia Then

                If ClGlobal.prog.SoloCERTIFICAZIONE Then

                    If cmbIntervento.Text = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.Ristrutt_Rilevante) Then
                        pPermettoSoloCalcoloAnalitico_StruVersoTer = True
                        pPermettoSoloCalcoloAnalitico_CM = True
                        pPermettoSoloCalcoloAnalitico_PT = True
                        pPermettoSoloCalcoloAnalitico_ZNR = True
                    End If

                End If

            End If

        End If


        ' Index 1 is the entry the save reads as analytic (SelectedIndex = 1), so a forced flag
        ' pins the combo there and disables it. When not forced, the combo is re-enabled and, with
        ' flippa True, keeps whatever the user picked.
        cmbCTAnaliticoTabellare.Enabled = Not pPermettoSoloCalcoloAnalitico_CM
        If pPermettoSoloCalcoloAnalitico_CM Then
            cmbCTAnaliticoTabellare.SelectedIndex = 1
        Else
            If Not flippa Then
                cmbCTAnaliticoTabellare.SelectedIndex = 0
            End If
        End If

        ' Same locking rule for the adjacent-zones combo, driven by the ZNR flag.
        cmbZCAnaliticoTabellare.Enabled = Not pPermettoSoloCalcoloAnalitico_ZNR
        If pPermettoSoloCalcoloAnalitico_ZNR Then
            cmbZCAnaliticoTabellare.SelectedIndex = 1
        Else
            If Not flippa Then
                cmbZCAnaliticoTabellare.SelectedIndex = 0
            End If
        End If


    End Sub

    ''' <summary>
    ''' Copies the form into ClGlobal.prog and ClGlobal.edificio and saves. bittolon records whether
    ''' the municipality instance (coordinates, province or CAP) was changed, so that it is written
    ''' back to the database only in that case. Under On Error Resume Next a failing statement is
    ''' skipped, and that property keeps its previous value while the save carries on.
    ''' </summary>
    Private Sub RegistraRelazione_aggiornaProgettoCorrente()
        On Error Resume Next


        Dim bittolon As Boolean = False


        ' The modification date is stamped with today's date, without a time part.
        ClGlobal.prog.DataUltimaModifica = Today.Date

        ClGlobal.prog.TipoIntervento_Legge90 = clDati.INTERVENTI_LEGGE90_Da_String_a_Enum(cmbIntervento.Text)

        ClGlobal.prog.ServizioEnergia = chkServizioEnergia.Checked
        ClGlobal.prog.MotivoRilascio = clProgetto.MotivazioneRilascio_DaStringAEnum(cmbMotivazioneRilascio.Text)
        ClGlobal.prog.MotivoRilascio_ALTRO = ControlliStringhe.controlloStringaDaRegistrare(txtMotivazioneRilascio_ALTRO.Text, False)

        ClGlobal.prog.IDTecnicoCertificatore = LookupCertificatore.ID
        ClGlobal.prog.TipoCertificatore = clProgetto.DaStringAEnum_TIPOLOGIA_CERTIFICAZIONE(cmbTipoCertificatore.Text)
        ClGlobal.prog.DataRilascioCertificato = DTRilascioCertificato.Value
        ClGlobal.prog.Limiti = LimitiENormative.GETNomeXML_DaTesto(cmbLimiti.Text)


        ClGlobal.prog.EdificioInCentroStorico = ChkEdificioInCentroStorico.Checked
        ClGlobal.prog.EdificioPubblico = chkEdificioPubblico.Checked
        ClGlobal.prog.EdificioUsoPubblico = chkEdificioUsoPubblico.Checked
        ClGlobal.prog.EdificioEnergiaQuasiZero = chkEdificioEnergiaQuasiZero.Checked
        ClGlobal.prog.EdificioInZonaCompletamento = ChkEdificioInZonaCompletamento.Checked
        ClGlobal.prog.EdificioVincolato = ChkEdificioVincolato.Checked
        ClGlobal.prog.AreaNonMetanizzata = ChkAreaNonMetanizzata.Checked


        ' Coordinates are stored as text on the project. The block below also refreshes the
        ' municipality's degree/minute/second fields when either value differs from the
        ' sexagesimal values the municipality already holds.
        ClGlobal.prog.CoordinateGISLat = ControlliStringhe.controlloStringaDaRegistrare(CStr(txtCoordinateGISLat.Value), False)
        ClGlobal.prog.CoordinateGISLon = ControlliStringhe.controlloStringaDaRegistrare(CStr(txtCoordinateGISLon.Value), False)
        If (ClGlobal.prog.istanzaComune.Latitudine_sessagesimale <> txtCoordinateGISLat.Value) OrElse (ClGlobal.prog.istanzaComune.Longitudine_sessagesimale <> txtCoordinateGISLon.Value) Then
            Dim coordinate_decimali As Tuple(Of Integer, Integer, Double)
            ' Calcola_Coordinate_decimali returns a tuple whose Item1, Item2 and Item3 are stored
            ' as degrees, minutes and seconds. The same split is repeated for longitude.
            coordinate_decimali = Archivi.Elementi.Comune.Calcola_Coordinate_decimali(txtCoordinateGISLat.Value)
            ClGlobal.prog.istanzaComune.LatitudineG = coordinate_decimali.Item1
            ClGlobal.prog.istanzaComune.LatitudineM = coordinate_decimali.Item2
            ClGlobal.prog.istanzaComune.LatitudineS = coordinate_decimali.Item3


            coordinate_decimali = Archivi.Elementi.Comune.Calcola_Coordinate_decimali(txtCoordinateGISLon.Value)
            ClGlobal.prog.istanzaComune.LongitudineG = coordinate_decimali.Item1
            ClGlobal.prog.istanzaComune.LongitudineM = coordinate_decimali.Item2
            ClGlobal.prog.istanzaComune.LongitudineS = coordinate_decimali.Item3


            bittolon = True
        End If

        ' Index 0 of the Piemonte transmittance combo means first level; any other index stores
        ' False.
        ClGlobal.prog.PrimoLivello_Piemonte = (cmbTrasmittanzaPiemonte.SelectedIndex = 0)
        ClGlobal.prog.Manutenzione_Piemonte = chkmanutenzionePiemonte.Checked
        ClGlobal.prog.Classificazione = clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text)


        ' The forced flags come from the last Paletti_MetodoTabellareAnalitico run. A forced flag
        ' overrides the combo below; for example, with CM forced, the thermal capacity is stored
        ' as analytic without reading cmbCTAnaliticoTabellare.
        ClGlobal.prog.permettoSoloAnalitico_CapacitaTermica = pPermettoSoloCalcoloAnalitico_CM
        ClGlobal.prog.permettoSoloAnalitico_PontiTermici = pPermettoSoloCalcoloAnalitico_PT
        ClGlobal.prog.permettoSoloAnalitico_ZoneConfinanti = pPermettoSoloCalcoloAnalitico_ZNR
        ClGlobal.prog.permettoSoloAnalitico_StruttureVersoTerreno = pPermettoSoloCalcoloAnalitico_StruVersoTer

        If (ClGlobal.prog.permettoSoloAnalitico_CapacitaTermica) Then
            ClGlobal.prog.boolAnalitico_CapacitaTermica = True
        Else
            ClGlobal.prog.boolAnalitico_CapacitaTermica = (cmbCTAnaliticoTabellare.SelectedIndex = 1)
        End If

        ClGlobal.prog.boolAnalitico_PontiTermici = True

        If (ClGlobal.prog.permettoSoloAnalitico_ZoneConfinanti) Then
            ClGlobal.prog.boolAnalitico_ZoneConfinanti = True
        Else
            ClGlobal.prog.boolAnalitico_ZoneConfinanti = (cmbZCAnaliticoTabellare.SelectedIndex = 1)
        End If

        If (ClGlobal.prog.permettoSoloAnalitico_StruttureVersoTerreno) Then
            ClGlobal.prog.boolAnalitico_StruttureVersoTerreno = True
        Else
            ' Ground structures follow the adjacent-zones combo. Index 1 yields IIf(...) = 1,
            ' which converts to True; any other index yields 0, which converts to False.
            ClGlobal.prog.boolAnalitico_StruttureVersoTerreno = IIf(cmbZCAnaliticoTabellare.SelectedIndex = 1, 1, 0)
        End If




        ClGlobal.prog.Comune = ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False)
        ' Province and CAP are rewritten only when one of them differs from the stored
        ' municipality.
        If (Not ClGlobal.prog.istanzaComune.Provincia = ControlliStringhe.controlloStringaDaRegistrare(pProvincia, False)) OrElse Not ClGlobal.prog.istanzaComune.CAP = pCAP Then
            ClGlobal.prog.istanzaComune.Provincia = ControlliStringhe.controlloStringaDaRegistrare(pProvincia, False)
            ' A CAP that is not five characters long is zero-padded through an integer round trip;
            ' for example, "1100" becomes "01100". A non-numeric CAP makes CInt fail, so the
            ' assignment is skipped and the text is stored as typed.
            If Not pCAP.Length = 5 Then
                pCAP = CInt(pCAP).ToString("00000")
            End If
            ClGlobal.prog.istanzaComune.CAP = pCAP
            bittolon = True
        End If

        If ClGlobal.prog.SoloBonusFiscali Then

            ' Label mode means a single unit (see RiempiComboImmobile). The whole-building GUID is
            ' used, and the label text renames the first building.
            If txtImmobile.Modalita = LogicalHighlighted.Modalità.Label Then
                ClGlobal.prog.UIBonusFiscali = ClGlobal.edificio.GUID
                ClGlobal.edificio.Edifici(0).Nome = ControlliStringhe.controlloStringaDaRegistrare(txtImmobile.Text, False)

            Else
                ' In combo mode the selected entry's InfoAggiuntiva holds either the building GUID
                ' or a unit GUID. With no selection, the cast yields Nothing and the member access
                ' fails. Under On Error Resume Next, UIBonusFiscali then keeps its previous value
                ' before Registra_InfoImmobile runs.
                ClGlobal.prog.UIBonusFiscali = DirectCast(txtImmobile.ComboBox.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
            End If
            Registra_InfoImmobile(ClGlobal.prog.UIBonusFiscali, False)
            ClGlobal.prog.NrUIBonusFiscali = CInt(txtNrUI.TextBox.Value)
            ClGlobal.prog.SoggettoIRPEF = ChkIRPEF.Checked
            ClGlobal.prog.EdificioStrumentale = ChkEdificioStrumentale.Checked
            ClGlobal.prog.InterventoSuTuttiSerramenti = ChkInterventoTuttiSerramenti.Checked

        End If

        ' SuperBonus settings are saved for every project, not only bonus-only ones.
        ClGlobal.prog.SuperBonus_Autorizzazione = cmbTipoAutorizzazione.SelectedIndex
        ClGlobal.prog.SuperBonus = chkSuperBonus.Checked
        ClGlobal.prog.SuperBonus_Tipo = cmbTipoSuperBonus.ComboBox.SelectedIndex
        ' When SuperBonus is on, this overrides the IRPEF checkbox saved above: the subject is
        ' IRPEF only for the IACP type.
        If ClGlobal.prog.SuperBonus = True Then
            ClGlobal.prog.SoggettoIRPEF = (ClGlobal.prog.SuperBonus_Tipo = clProgetto.E_TIPO_SUPERBONUS.IACP)
        End If

        ClGlobal.prog.DataVerbale = DTDataVerbale.Value
        ClGlobal.prog.SuperBonus_Reddito = ChkReddito.Checked
        ClGlobal.prog.SuperBonus_AvanzamentoLavori = ChkSal.Checked


        ClGlobal.prog.VarianteEdil = ControlliStringhe.controlloStringaDaRegistrare(txtNVariante.Text, False)
        TERMOLOG.Archivi.ClGlobal.prog.DataVarianteEdil = DTVariante.Value

        ClGlobal.prog.ConcEdil = ControlliStringhe.controlloStringaDaRegistrare(txtNConcedil.Text, False)
        TERMOLOG.Archivi.ClGlobal.prog.DataConcEdil = DTConcEdil.Value

        TERMOLOG.Archivi.ClGlobal.prog.DIA = ControlliStringhe.controlloStringaDaRegistrare(TXTNDIA.Text, False)
        TERMOLOG.Archivi.ClGlobal.prog.DataDIA = DTDataDIA.Value

        TERMOLOG.Archivi.ClGlobal.prog.CostiMiTE = ChkMite.Checked

        ' The MiTE costs option is forced on whenever DataDIA_MiTE is True, whatever the checkbox
        ' says.
        If ClGlobal.prog.DataDIA_MiTE Then
            TERMOLOG.Archivi.ClGlobal.prog.CostiMiTE = True
        End If
        ' Only the year of the DIA date is kept here; a date in 2021, for example, stores 2021.
        ClGlobal.prog.annoDataDIA = DateAndTime.Year(DTDataDIA.Value)

        TERMOLOG.Archivi.ClGlobal.prog.AnnoCostruzione = txtAnnoCostruzione.Value

        TERMOLOG.Archivi.ClGlobal.prog.Immagine = ImmagineCopertinaCorrente

        TERMOLOG.Archivi.ClGlobal.prog.FiloFisso = cmbFiloFisso.SelectedIndex

        TERMOLOG.Archivi.ClGlobal.prog.Indirizzo = ControlliStringhe.controlloStringaDaRegistrare(txtIndirizzo.Text, False)
        TERMOLOG.Archivi.ClGlobal.prog.NCivico = ControlliStringhe.controlloStringaDaRegistrare(txtNCivico.Text, False)
        'note
        TERMOLOG.Archivi.ClGlobal.prog.Descrizione = ControlliStringhe.controlloStringaDaRegistrare(txtDescrizione.Text, True)

        TERMOLOG.Archivi.ClGlobal.prog.EseguiCalcoloProgetto_Invernale = chkEseguiCalcoloProgetto_H.Checked
        TERMOLOG.Archivi.ClGlobal.prog.EseguiCalcoloProgetto_Estivo = chkEseguiCalcoloProgetto_C.Checked

        TERMOLOG.Archivi.ClGlobal.prog.Copertura_APE_Legge90 = clProgetto.E_Copertura_APE_Legge90_GetEnumFromDescription(cmbCopertura_APE_Legge90.Text)
        TERMOLOG.Archivi.ClGlobal.prog.Copertura_ALTRO_APE_Legge90 = ControlliStringhe.controlloStringaDaRegistrare(txtCopertura_ALTRO_APE_Legge90.Text, False)
        TERMOLOG.Archivi.ClGlobal.prog.Struttura_APE_Legge90 = clProgetto.E_Struttura_APE_Legge90_GetEnumFromDescription(cmbStruttura_APE_Legge90.Text)
        TERMOLOG.Archivi.ClGlobal.prog.Struttura_ALTRO_APE_Legge90 = ControlliStringhe.controlloStringaDaVisualizzare(txtStruttura_ALTRO_APE_Legge90.Text)
        TERMOLOG.Archivi.ClGlobal.prog.TipoCostruttiva_APE_Legge90 = clProgetto.E_TipoCostruttiva_APE_Legge90_GetEnumFromDescription(cmbCostruttiva_APE_Legge90.Text)
        TERMOLOG.Archivi.ClGlobal.prog.TipoCostruttiva_ALTRO_APE_Legge90 = ControlliStringhe.controlloStringaDaVisualizzare(txtCostruttiva_ALTRO_APE_Legge90.Text)
        TERMOLOG.Archivi.ClGlobal.prog.ComuneCatastale = txtComuneCatastale.Text
        ' A uniform albedo is applied only when the combo is visible and its last entry is not
        ' selected. The selected index itself is written into all twelve months, so choosing the
        ' last entry leaves the existing monthly values unchanged.
        If Me.cmbAlbedo.Visible Then
            If cmbAlbedo.SelectedIndex <> cmbAlbedo.Items.Count - 1 Then
                For i As Integer = 0 To 11
                    TERMOLOG.Archivi.ClGlobal.prog.Albedo_Mensile(i) = cmbAlbedo.SelectedIndex
                Next
            End If
        End If


        '***SOlo incentivi
        ClGlobal.prog.boolRistrutturazione_Rilevante = False
        ' Together with the line above, the incentive flags are reset on each save, so
        ' intervention types not listed below leave all three False.
        ClGlobal.prog.boolIntervento_Coinvolge_Impianto = False
        ClGlobal.prog.boolSostituzione_Generatore = False

        Select Case ClGlobal.prog.TipoIntervento_Legge90

            ' These renovation types read only the rilevante checkbox; the other two flags stay
            ' False.
            Case clProgetto.E_INTERVENTI_LEGGE90.Ristrutt_Rilevante, clProgetto.E_INTERVENTI_LEGGE90.Ristrutt_NonRilevante_UmediadiCosa, clProgetto.E_INTERVENTI_LEGGE90.Ristrutt_NonRilevante_Intera_U_M, clProgetto.E_INTERVENTI_LEGGE90.Ristrutt_NonRilevante_Parziale_U_M, clProgetto.E_INTERVENTI_LEGGE90.Ristrutt_NonRilevante_Riqualificazione

                ClGlobal.prog.boolRistrutturazione_Rilevante = ChkristrRilevante.Checked

            Case clProgetto.E_INTERVENTI_LEGGE90.Ristrutt_Impianto_gasolio_metano, clProgetto.E_INTERVENTI_LEGGE90.Ristrutt_Impianto_metano_pdc

                ClGlobal.prog.boolRistrutturazione_Rilevante = ChkristrRilevante.Checked
                ClGlobal.prog.boolIntervento_Coinvolge_Impianto = ChkCoinvolgeImpianto.Checked
                ClGlobal.prog.boolSostituzione_Generatore = ChkSoloGeneratore.Checked

            ' For this type the generator-replacement flag is read from ChkristrRilevante, and
            ' boolRistrutturazione_Rilevante stays False.
            Case clProgetto.E_INTERVENTI_LEGGE90.Ristrutt_ImpiantoCalcare_PdcG

                ClGlobal.prog.boolSostituzione_Generatore = ChkristrRilevante.Checked
                ClGlobal.prog.boolIntervento_Coinvolge_Impianto = ChkCoinvolgeImpianto.Checked
        End Select



        ClGlobal.prog.TipoEdificio = clProgetto.E_TipoEdificio_GetEnumFromDescription(cmbTipoEdificio.Text)


        ' Default conversion factors are applied only while the project is still marked new. This
        ' has to happen before the flag is cleared just below.
        If ClGlobal.prog.NuovaRelazione Then
            ClGlobal.prog.FattoriConversione_DefaultRispettoDecreto()
        End If

        ' A forced save is one-shot: it resets RegistrazioneForzata and leaves NuovaRelazione set.
        ' The next ordinary save therefore still applies the new-project defaults before clearing
        ' the flag.
        If Not Me.RegistrazioneForzata Then
            ClGlobal.prog.NuovaRelazione = False
        Else
            RegistrazioneForzata = False
        End If

        ' The project is saved before the building data below are updated. The building changes,
        ' the municipality write and the sub-control saves all happen after Salva.
        ClGlobal.prog.Salva(False)


        ' Each building inherits the form's address and street number only where its own value is
        ' empty. The city name is replaced when it is empty or equal ignoring case, so a match
        ' only changes its capitalisation to the form's spelling.
        For i As Integer = 0 To ClGlobal.edificio.Edifici.Count - 1
            If ClGlobal.edificio.Edifici(i).Città.Indirizzo = "" Then ClGlobal.edificio.Edifici(i).Città.Indirizzo = txtIndirizzo.Text
            If ClGlobal.edificio.Edifici(i).Città.NCivico = "" Then ClGlobal.edificio.Edifici(i).Città.NCivico = txtNCivico.Text
            If ClGlobal.edificio.Edifici(i).Città.Nome = "" Or ClGlobal.edificio.Edifici(i).Città.Nome.ToLower = txtComune.Text.ToLower Then
                ClGlobal.edificio.Edifici(i).Città.Nome = txtComune.Text
            End If


        Next

        ClGlobal.edificio.PavimentiAutomatici = chkPontiAuto.Checked
        TERMOLOG.Archivi.ClGlobal.prog.codiceEdificioScolastico = txtCodiceEdScolastico.Text

        ' The municipality record is written only if coordinates, province or CAP changed and the
        ' municipality has a name.
        If bittolon AndAlso (Not ClGlobal.prog.istanzaComune.Nome = "") Then ClGlobal.prog.istanzaComune.WriteOnDB(ClGlobal.File_DB, Nothing, False)

        ' Embedded sub-controls save their own data last, and only when they have been created.
        If Me.ctrInterventiSuperbonus IsNot Nothing Then ctrInterventiSuperbonus.Registra()
        If Me.ctrAnteOperam IsNot Nothing Then ctrAnteOperam.Registra()

    End Sub


    ''' <summary>
    ''' Save entry point: it brings the municipality's climate data into the project database first,
    ''' then at the end calls RegistraRelazione_aggiornaProgettoCorrente to copy and save the
    ''' fields.
    ''' </summary>
    Private Sub RegistraRelazione_Campi()
        On Error Resume Next

        ' A new project first gets FRsi data for the typed municipality in the temp folder, and
        ' then also takes the climate copy in the final Else branch.
        If ClGlobal.prog.NuovaRelazione Then
            clProgetto.creaFRsi_PerNuovaRelazione(txtComune.Text, ClGlobal.folderTemp)

        End If

        If Not ClGlobal.prog.NuovaRelazione Then

            ' pComuneIniziale is compared with String.Equals, which ignores Option Compare Text
            ' and is case-sensitive. Changing only the capitalisation of the municipality
            ' therefore counts as a change, and reruns the climate copy and the boundary-condition
            ' refresh.
            If Not pComuneIniziale.Equals(Trim(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False))) Then

                Controllo_Comune_HaDatiClimatici_E_RicalcoloArchivio_Copia_DaArchivioaRel(txtComune.Text)


                Dim strPath As String = ClGlobal.File_DB
                ' After a municipality change, each stored Glaser boundary-condition set is
                ' reloaded with the new municipality's data and written back.
                Dim lis As List(Of Archivi.Glaser.CondizioniAlContorno) = Archivi.Glaser.CondizioniAlContorno.GetLista(strPath)

                If lis.Count > 0 Then
                    Dim cmn As New Archivi.Elementi.Comune
                    cmn.RetrieveFromDb(txtComune.Text, strPath, Nothing)
                    For i As Integer = 0 To lis.Count - 1
                        lis(i).CaricaDatiComune(cmn)
                        ' The loop bound includes gb_numStrutture itself. Only ceiling or
                        ' ground-facing structure types are considered. For the structure whose id
                        ' matches this condition set and whose verso is "terreno"
                        ' (case-insensitive), every verification month gets the annual mean
                        ' temperature as Te and 100 as Fie, and the search then stops.
                        For ikt = 0 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
                            If Not ClGlobal.prog.IstanzaProprieta.gb_Strutture(ikt).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Plafone AndAlso Not ClGlobal.prog.IstanzaProprieta.gb_Strutture(ikt).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.supestere_verso_terreno Then
                                Continue For
                            End If
                            If ClGlobal.prog.IstanzaProprieta.gb_Strutture(ikt).id = lis(i).idStruttura AndAlso
                                ClGlobal.prog.IstanzaProprieta.gb_Strutture(ikt).verso.ToLower = "terreno" Then
                                Dim Tmed = lis(i).TmediaAnnuale
                                For im = 0 To lis(i).DatiMesiVerifica.Count - 1
                                    lis(i).DatiMesiVerifica(im).Te = Tmed
                                    lis(i).DatiMesiVerifica(im).Fie = 100.0F
                                Next
                                Exit For
                            End If
                        Next
                        lis(i).WriteOnDb(strPath, lis(i).idStruttura)

                    Next
                End If

            Else
                ' For an unchanged municipality, the climate copy runs only when the project
                ' database lacks its 2013 climate data.
                Dim bitcom As Boolean = Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), ClGlobal.File_DB)
                If Not bitcom Then
                    Controllo_Comune_HaDatiClimatici_E_RicalcoloArchivio_Copia_DaArchivioaRel(txtComune.Text)
                Else
                End If

            End If

        Else
            Controllo_Comune_HaDatiClimatici_E_RicalcoloArchivio_Copia_DaArchivioaRel(txtComune.Text)

        End If


        ' Field copy and save happen last, once the climate data are in place.
        RegistraRelazione_aggiornaProgettoCorrente()


    End Sub

End Class
