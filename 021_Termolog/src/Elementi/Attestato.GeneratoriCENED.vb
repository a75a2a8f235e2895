' Collects the generators described in a CENED calculation result and picks the main heating,
' hot-water, cooling and renewable units for the energy certificate. A single method walks the
' input tree once. It turns each generator into a cl_L90_DATI_DETTAGLIO_IMPIANTO record and files
' it into lists keyed by power (heating, hot water, cooling) or by plant type (renewables). A
' thermal-plant generator's service comes from its group's combined-operation setting, or else
' from whether heating or hot-water systems and storages reference that plant. The largest records
' then fill the ByRef slots, with placeholder records when the results mark a service as absent or
' simulated.
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports Termolog_2011_ENV.modGlobale
Imports Termolog_2011_ENV.modPar
Imports Termolog_2011_ENV.modCULTURA
Imports Termolog_2011_ENV.Pratica_AU.modPAR
Imports Termolog.CENED_2_0
Imports Termolog.cAttestazioneEnergetica
Imports Termolog.EVI
Imports Termolog.CENED
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.DocIO.DLS
Imports System.Drawing
Imports Syncfusion.DocIO
Imports Termolog.RC_cp3
Imports Syncfusion.Chart
Imports System.Windows.Forms.DataVisualization
Imports System.Web.UI.WebControls

Namespace Elementi
Partial Public Class Attestato
#Region "	Gestione Certificazione Energetica dell'Edificio"

#Region " 	Gestione del Sistema di Certificazione Energetica CENED "
    ''' <summary>
    ''' Fills the ByRef slots for up to two heating units, two cooling units, one hot-water unit and
    ''' two renewable units from pXmlCened. A slot is written only when one of the cases below picks
    ''' a record for it. A slot left unpicked keeps the value the caller passed in, so a caller that
    ''' wants empty slots must pass Nothing. The collections built here are local and are dropped
    ''' when the method ends.
    ''' </summary>
    Private Sub APE2015_Generatori_CENED(ByVal GUID_UI As String, ByVal pXmlCened As Termolog.CENED_2_0.calcolo, ByRef APE_IMPIANTO_H_1 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_H_2 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_C_1 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_C_2 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_W_1 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_FER_1 As cl_L90_DATI_DETTAGLIO_IMPIANTO, ByRef APE_IMPIANTO_FER_2 As cl_L90_DATI_DETTAGLIO_IMPIANTO)
        ' With this setting, a statement that raises a runtime error does not end the method;
        ' execution goes on with the next statement. Such an error can come, for example, from a
        ' missing element somewhere along the long pXmlCened paths. Records already filed stay in
        ' their lists, so a malformed generator can be absent from the selection without any error
        ' reaching the caller.
        On Error Resume Next
        ' Without an impianti element there is nothing to list. Returning here leaves every ByRef
        ' slot as the caller passed it, and the placeholder cases at the end are never reached
        ' either.
        If IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti) Then : Return : End If
        ' Heating candidates keyed by their Pn. SortedDictionary keeps the keys ascending, and
        ' each key holds a list so that several generators with the same power share one key in
        ' the order they were found. For example, two boilers of 24 both sit under key 24. The
        ' selection step walks the dictionary with Reverse to get the largest power first.
        Dim RISC_IMPIANTI_ORDINE As New SortedDictionary(Of Double, List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO))
        ' Cooling candidates, keyed and ordered like the heating dictionary; only the units of the
        ' refrigeration plants are filed here.
        Dim FRIGO_IMPIANTI_ORDINE As New SortedDictionary(Of Double, List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO))
        ' Hot-water candidates, keyed and ordered like the heating dictionary. The same generator
        ' can appear both here and in the heating dictionary, each time under a different Pn.
        Dim ACS_IMPIANTI_ORDINE As New SortedDictionary(Of Double, List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO))
        ' Renewable units grouped by their TipoDiImpianto text rather than by power. This is a
        ' plain Dictionary, so the types are not ordered by power, and each type's list is sorted
        ' by Pn only in the final selection.
        Dim APE_IMPIANTI_FER_TIPI As New Dictionary(Of String, List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO))
        ' Scratch record reused by all generator loops. Each generator gets a fresh instance, and
        ' the collections receive APE_IMPIANTO.Clone. Within one generator, Pn is overwritten
        ' between the heating add and the hot-water add, so that order of steps matters.
        Dim APE_IMPIANTO As cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
        ' Solar thermal record of the thermal plant being processed. It is reset to Nothing at the
        ' start of each plant. When set, it is listed among the renewables only after all of that
        ' plant's generators have been handled.
        Dim APE_IMPIANTO_SOLARE As cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
        ' IDs of thermal plants that a heating system or a heating storage points to. The fallback
        ' branches use it for groups whose combined-operation setting is missing or
        ' nonSpecificato: such a group's units go to heating only if their plant's id is in this
        ' list. Duplicates do no harm, because the list is only ever queried with Contains.
        Dim rifGruppiGeneratoriRisc As New List(Of Integer)
        ' Hot-water counterpart of rifGruppiGeneratoriRisc. It is filled from hot-water systems
        ' and hot-water storages and is consulted the same way for the hot-water service.
        Dim rifGruppiGeneratoriAcs As New List(Of Integer)
        ' When sistemiImpiantistici is absent, only the storage loop further down can fill the two
        ' reference lists. If that loop adds nothing either, fallback groups are filed under
        ' neither service.
        If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.sistemiImpiantistici) Then
            If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.sistemiImpiantistici.sistemiRisc) Then
                ' MAX_5 is Count - 1, so an empty sistema collection gives -1 and the loop body
                ' never runs. Heating systems are read from sistemiRisc.sistema, whereas hot-water
                ' systems below are indexed on sistemiAcs itself.
                Dim MAX_5 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.sistemiImpiantistici.sistemiRisc.sistema.Count - 1
                For ID_5 As Integer = 0 To MAX_5
                    ' A system whose rifCentraleTermicaSpecified flag is False contributes no
                    ' reference, since the value field alone does not show whether it was set.
                    If Not pXmlCened.datiInput.certificazione.datiEdificio.impianti.sistemiImpiantistici.sistemiRisc.sistema(ID_5).rifCentraleTermicaSpecified Then : Continue For : End If
                    rifGruppiGeneratoriRisc.Add(pXmlCened.datiInput.certificazione.datiEdificio.impianti.sistemiImpiantistici.sistemiRisc.sistema(ID_5).rifCentraleTermica)
                Next
            End If
            If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.sistemiImpiantistici.sistemiAcs) Then
                ' Same scan for hot-water systems; a plant referenced here makes its fallback
                ' groups count for hot water.
                Dim MAX_6 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.sistemiImpiantistici.sistemiAcs.Count - 1
                For ID_6 As Integer = 0 To MAX_6
                    If Not pXmlCened.datiInput.certificazione.datiEdificio.impianti.sistemiImpiantistici.sistemiAcs(ID_6).rifCentraleTermicaSpecified Then : Continue For : End If
                    rifGruppiGeneratoriAcs.Add(pXmlCened.datiInput.certificazione.datiEdificio.impianti.sistemiImpiantistici.sistemiAcs(ID_6).rifCentraleTermica)
                Next
            End If
        End If
        ' Storages also tie a plant to a service: a heating storage adds its plant to the heating
        ' list, and a hot-water storage adds its plant to the hot-water list.
        If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.accumuli) Then
            Dim MAX_7 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.accumuli.Count - 1
            For ID_7 As Integer = 0 To MAX_7
                ' Only the risc and acs destinations are handled; a storage with any other
                ' destinazioneServizio adds no reference.
                Select Case pXmlCened.datiInput.certificazione.datiEdificio.impianti.accumuli(ID_7).destinazioneServizio
                    Case Termolog.CENED_2_0.accumuloTypedestinazioneServizio.risc
                        ' Continue For inside the Select Case jumps straight to the next storage
                        ' and skips the Add below.
                        If Not pXmlCened.datiInput.certificazione.datiEdificio.impianti.accumuli(ID_7).rifCentraleTermicaSpecified Then : Continue For : End If
                        rifGruppiGeneratoriRisc.Add(pXmlCened.datiInput.certificazione.datiEdificio.impianti.accumuli(ID_7).rifCentraleTermica)
                    Case Termolog.CENED_2_0.accumuloTypedestinazioneServizio.acs
                        ' A hot-water storage may carry a plant reference, a hot-water system
                        ' reference, or both. Each one flagged as specified is added, and both
                        ' land in the same list, which is later compared with plant ids.
                        If pXmlCened.datiInput.certificazione.datiEdificio.impianti.accumuli(ID_7).rifCentraleTermicaSpecified Then
                            rifGruppiGeneratoriAcs.Add(pXmlCened.datiInput.certificazione.datiEdificio.impianti.accumuli(ID_7).rifCentraleTermica)
                        End If
                        If pXmlCened.datiInput.certificazione.datiEdificio.impianti.accumuli(ID_7).rifSistemaAcsSpecified Then
                            rifGruppiGeneratoriAcs.Add(pXmlCened.datiInput.certificazione.datiEdificio.impianti.accumuli(ID_7).rifSistemaAcs)
                        End If
                End Select
            Next
        End If
        ' Wind generation is read from a single centraleElettrica object, not from a collection,
        ' so at most one wind record is created. Both the container and the object must be
        ' present.
        If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliElettriche) AndAlso Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliElettriche.centraleElettrica) Then
            With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliElettriche.centraleElettrica
                If Not IsNothing(.eolico) Then
                    APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                    APE_IMPIANTO.TipoDiImpianto = "Impianto eolico"
                    ' Only the type and Pn are set for wind; year, vector and catalogue code keep
                    ' the defaults of a new record. Pn here is the nominal electric power, and it
                    ' is compared only with other records of the same renewable type.
                    APE_IMPIANTO.Pn = .eolico.potenzaNominaleElettrica
                    ' The ContainsKey check creates the type's list on first use. Dictionary.Add
                    ' would throw ArgumentException on an existing key, and the Item call on the
                    ' next line needs the list to exist. The same two-step idiom is used for every
                    ' collection in this method.
                    If Not APE_IMPIANTI_FER_TIPI.ContainsKey(APE_IMPIANTO.TipoDiImpianto) Then : APE_IMPIANTI_FER_TIPI.Add(APE_IMPIANTO.TipoDiImpianto, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                    APE_IMPIANTI_FER_TIPI.Item(APE_IMPIANTO.TipoDiImpianto).Add(APE_IMPIANTO.Clone)
                End If
            End With
        End If
        ' Photovoltaic is taken from the calculated results rather than from the input plants, and
        ' w_fv_punto must be both specified and above zero. For example, a specified value of 0
        ' creates no photovoltaic record, while 3.5 creates one with Pn 3.5.
        If pXmlCened.valoriIntermedi.risultati.w_fv_puntoSpecified AndAlso pXmlCened.valoriIntermedi.risultati.w_fv_punto > 0 Then
            APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
            APE_IMPIANTO.TipoDiImpianto = "Impianto fotovoltaico"
            ' Pn is the result value itself; no year, vector or catalogue code is set for
            ' photovoltaic.
            APE_IMPIANTO.Pn = pXmlCened.valoriIntermedi.risultati.w_fv_punto
            If Not APE_IMPIANTI_FER_TIPI.ContainsKey(APE_IMPIANTO.TipoDiImpianto) Then : APE_IMPIANTI_FER_TIPI.Add(APE_IMPIANTO.TipoDiImpianto, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
            APE_IMPIANTI_FER_TIPI.Item(APE_IMPIANTO.TipoDiImpianto).Add(APE_IMPIANTO.Clone)
        End If
        ' Main pass over the thermal plants. For each plant, the generator families are read in a
        ' fixed order, and each record is filed under heating, hot water, both or neither
        ' according to the rules below.
        If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche) Then
            Dim MAX_1 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche.Count - 1
            For ID_1 As Integer = 0 To MAX_1
                ' Reset for each plant. When a flag ends up True, every generator family of this
                ' plant skips that service's list.
                Dim CT_combinatoConRISC As Boolean = False
                Dim CT_combinatoCONacs As Boolean = False
                APE_IMPIANTO_SOLARE = Nothing
                ' The flag needs three things: heating simulated overall (simulatoH), a specified
                ' valutazione_h for this plant, and that value equal to ITEM5. The result entry is
                ' fetched with the same index ID_1 as the input plant, so the two lists are
                ' expected to line up in order.
                If pXmlCened.datiOutput.simulatoH AndAlso pXmlCened.valoriIntermedi.risultatiImpianto.centraliTermiche(ID_1).valutazione_hSpecified AndAlso pXmlCened.valoriIntermedi.risultatiImpianto.centraliTermiche(ID_1).valutazione_h = Termolog.CENED_2_0.risultatiGenericoTypevalutazione_h.ITEM5 Then
                    CT_combinatoConRISC = True
                End If
                ' Same test for hot water, using simulatoW and the valutazione_w of the same
                ' indexed result entry.
                If pXmlCened.datiOutput.simulatoW AndAlso pXmlCened.valoriIntermedi.risultatiImpianto.centraliTermiche(ID_1).valutazione_wSpecified AndAlso pXmlCened.valoriIntermedi.risultatiImpianto.centraliTermiche(ID_1).valutazione_w = Termolog.CENED_2_0.risultatiGenericoTypevalutazione_w.ITEM5 Then
                    CT_combinatoCONacs = True
                End If
                ' Cogenerators come in groups. The group carries the energy vector and the
                ' combined-operation setting shared by all its units, while power, year, code and
                ' id are read per unit.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoCogeneratori) Then
                    Dim MAX_2 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoCogeneratori.Count - 1
                    For ID_2 As Integer = 0 To MAX_2
                        With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoCogeneratori(ID_2)
                            ' Count - 1 again: a group with no units adds nothing, and each unit
                            ' builds its own fresh record.
                            Dim MAX_3 As Integer = .cogeneratore.Count - 1
                            For ID_3 As Integer = 0 To MAX_3
                                ' Pn is not set here. It is assigned only inside the branches that
                                ' file the record, so each service entry gets the matching output.
                                APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                APE_IMPIANTO.TipoDiImpianto = "Cogeneratore"
                                APE_IMPIANTO.AnnoInstallazione = .cogeneratore(ID_3).annoInstallazioneImpianto
                                ' The vector comes from the group, so every unit in a group shares
                                ' it.
                                APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                                APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .cogeneratore(ID_3).codiceImpianto
                                APE_IMPIANTO.id_cened = .cogeneratore(ID_3).id
                                ' A missing catalogue code becomes an empty string so the field
                                ' always holds text. The same normalisation follows every
                                ' codiceImpianto read below.
                                If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                                ' An explicit setting other than nonSpecificato decides the
                                ' service directly. Otherwise the Else branch falls back on the
                                ' plant references collected at the top.
                                If .funzionaInCombinatoSpecified AndAlso .funzionaInCombinato <> Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.nonSpecificato Then
                                    Select Case .funzionaInCombinato
                                        ' riscACS files the unit twice: once for heating with
                                        ' phi_h_gn_out_n and once for hot water with
                                        ' phi_w_gn_out_n. Each filing needs that output specified
                                        ' and positive, and the plant's flag for that service
                                        ' False. Example: phi_h 50 and phi_w 30 give a heating
                                        ' entry keyed 50 and a hot-water entry keyed 30.
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.riscACS
                                            If Not CT_combinatoConRISC AndAlso .cogeneratore(ID_3).phi_h_gn_out_nSpecified AndAlso .cogeneratore(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .cogeneratore(ID_3).phi_h_gn_out_n
                                                ' Units with equal heating output share one key: the
                                                ' first creates the list, and later ones are
                                                ' appended to it.
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ' The heating entry is added as a Clone before the
                                                ' hot-water branch overwrites Pn on APE_IMPIANTO
                                                ' itself.
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                            If Not CT_combinatoCONacs AndAlso .cogeneratore(ID_3).phi_w_gn_out_nSpecified AndAlso .cogeneratore(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .cogeneratore(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        ' risc files the unit for heating only; any phi_w_gn_out_n
                                        ' value is not read here.
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.risc
                                            If Not CT_combinatoConRISC AndAlso .cogeneratore(ID_3).phi_h_gn_out_nSpecified AndAlso .cogeneratore(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .cogeneratore(ID_3).phi_h_gn_out_n
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        ' ACS files the unit for hot water only, with
                                        ' phi_w_gn_out_n as the key.
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.ACS
                                            If Not CT_combinatoCONacs AndAlso .cogeneratore(ID_3).phi_w_gn_out_nSpecified AndAlso .cogeneratore(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .cogeneratore(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                    End Select
                                Else
                                    ' Fallback: the unit counts for heating only when some heating
                                    ' system or heating storage references this plant's id. Even
                                    ' then, it still needs a specified, positive heating output.
                                    If rifGruppiGeneratoriRisc.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoConRISC AndAlso .cogeneratore(ID_3).phi_h_gn_out_nSpecified AndAlso .cogeneratore(ID_3).phi_h_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .cogeneratore(ID_3).phi_h_gn_out_n
                                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                    ' This test is independent of the heating test, so a plant
                                    ' referenced by both kinds of system files the unit under both
                                    ' services.
                                    If rifGruppiGeneratoriAcs.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoCONacs AndAlso .cogeneratore(ID_3).phi_w_gn_out_nSpecified AndAlso .cogeneratore(ID_3).phi_w_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .cogeneratore(ID_3).phi_w_gn_out_n
                                            If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                End If
                            Next
                        End With
                    Next
                End If
                ' A solar thermal group holds one solareTermico. It is read into
                ' APE_IMPIANTO_SOLARE instead of the scratch record, because it is also listed
                ' among the renewables once the plant is done.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoSolareTermico) Then
                    With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoSolareTermico
                        ' A new solar record is built for each plant that has a solar group,
                        ' replacing the Nothing set at the start of the plant loop.
                        APE_IMPIANTO_SOLARE = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                        APE_IMPIANTO_SOLARE.TipoDiImpianto = "Solare termico"
                        ' Pn takes area_p rather than a thermal output, yet it is keyed into the
                        ' same power-ordered dictionaries. Example: an area_p of 12 next to a 24
                        ' boiler ranks second for heating, whereas 30 would rank first.
                        APE_IMPIANTO_SOLARE.Pn = .solareTermico.area_p
                        ' AnnoInstallazione is set to 0 for solar, whereas the other families read
                        ' annoInstallazioneImpianto.
                        APE_IMPIANTO_SOLARE.AnnoInstallazione = 0
                        APE_IMPIANTO_SOLARE.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                        APE_IMPIANTO_SOLARE.CodiceCatastoRegionaleImpiantiTermici = .solareTermico.codiceImpianto
                        APE_IMPIANTO_SOLARE.id_cened = .solareTermico.id
                        If IsNothing(APE_IMPIANTO_SOLARE.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO_SOLARE.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                        ' Solar entries get no Specified or positive check on Pn. The combined
                        ' setting, the plant flags and the references alone decide where they go.
                        If .funzionaInCombinatoSpecified AndAlso .funzionaInCombinato <> Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.nonSpecificato Then
                            Select Case .funzionaInCombinato
                                Case Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.riscACS
                                    ' Within this case the extra test on funzionaInCombinato
                                    ' always holds, so the heating filing reduces to Not
                                    ' CT_combinatoConRISC.
                                    If Not CT_combinatoConRISC AndAlso (.funzionaInCombinatoSpecified AndAlso (.funzionaInCombinato = Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.riscACS OrElse .funzionaInCombinato = Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.risc)) Then
                                        If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO_SOLARE.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO_SOLARE.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO_SOLARE.Pn).Add(APE_IMPIANTO_SOLARE.Clone)
                                    End If
                                    ' With funzionaInCombinato specified and equal to riscACS, the
                                    ' inner conjunction is False, so the whole test is True. The
                                    ' solar record is therefore filed for hot water even when
                                    ' CT_combinatoCONacs is True.
                                    If Not ((CT_combinatoCONacs OrElse .funzionaInCombinatoSpecified) AndAlso .funzionaInCombinato <> Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.riscACS) OrElse .funzionaInCombinato = Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.ACS Then
                                        If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO_SOLARE.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO_SOLARE.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO_SOLARE.Pn).Add(APE_IMPIANTO_SOLARE.Clone)
                                    End If
                                Case Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.risc
                                    ' As in the riscACS case, the test reduces to Not
                                    ' CT_combinatoConRISC; a solar group set to risc never reaches
                                    ' the hot-water list.
                                    If Not CT_combinatoConRISC AndAlso (.funzionaInCombinatoSpecified AndAlso (.funzionaInCombinato = Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.riscACS OrElse .funzionaInCombinato = Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.risc)) Then
                                        If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO_SOLARE.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO_SOLARE.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO_SOLARE.Pn).Add(APE_IMPIANTO_SOLARE.Clone)
                                    End If
                                Case Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.ACS
                                    ' Here funzionaInCombinato equals ACS, so the trailing OrElse
                                    ' makes the test True. The record is filed for hot water
                                    ' whatever the value of CT_combinatoCONacs.
                                    If Not ((CT_combinatoCONacs OrElse .funzionaInCombinatoSpecified) AndAlso .funzionaInCombinato <> Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.riscACS) OrElse .funzionaInCombinato = Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.ACS Then
                                        If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO_SOLARE.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO_SOLARE.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO_SOLARE.Pn).Add(APE_IMPIANTO_SOLARE.Clone)
                                    End If
                            End Select
                        Else
                            ' Fallback for solar: a heating filing needs the plant referenced by a
                            ' heating system or storage, and CT_combinatoConRISC False.
                            If rifGruppiGeneratoriRisc.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                If Not CT_combinatoConRISC Then
                                    If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO_SOLARE.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO_SOLARE.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                    RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO_SOLARE.Pn).Add(APE_IMPIANTO_SOLARE.Clone)
                                End If
                            End If
                            If rifGruppiGeneratoriAcs.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                ' Traced for the fallback: if funzionaInCombinato is specified as
                                ' nonSpecificato, the test is False and nothing is filed for hot
                                ' water. If the setting is not specified and CT_combinatoCONacs is
                                ' False, the test is True. If the setting is not specified and
                                ' CT_combinatoCONacs is True, the result depends on the field's
                                ' unset value.
                                If Not ((CT_combinatoCONacs OrElse .funzionaInCombinatoSpecified) AndAlso .funzionaInCombinato <> Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.riscACS) OrElse .funzionaInCombinato = Termolog.CENED_2_0.gruppoSolareTermicoTypefunzionaInCombinato.ACS Then
                                    If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO_SOLARE.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO_SOLARE.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                    ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO_SOLARE.Pn).Add(APE_IMPIANTO_SOLARE.Clone)
                                End If
                            End If
                        End If
                    End With
                End If
                ' Hot-air generator: a single generatoreAriaCalda per group, filed for heating
                ' only, with phi_h_gn_out_n as Pn.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriAriaCalda) Then
                    With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriAriaCalda
                        APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                        APE_IMPIANTO.TipoDiImpianto = "Generatore di aria calda"
                        ' Pn is read without a Specified or positive check, so a zero output still
                        ' produces a heating entry keyed 0, which ranks last.
                        APE_IMPIANTO.Pn = .generatoreAriaCalda.phi_h_gn_out_n
                        APE_IMPIANTO.AnnoInstallazione = .generatoreAriaCalda.annoInstallazioneImpianto
                        APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                        APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .generatoreAriaCalda.codiceImpianto
                        If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                        APE_IMPIANTO.id_cened = .generatoreAriaCalda.id
                        ' Filing depends only on CT_combinatoConRISC; neither a combined setting
                        ' nor the plant references are consulted for this family.
                        If Not CT_combinatoConRISC Then
                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                        End If
                    End With
                End If
                ' Water heater: one generatoreScaldaAcqua per group, filed for hot water only with
                ' phi_w_gn_out_n. As for hot air, there is no Specified or positive check and no
                ' look at the plant references.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriScaldaAcqua) Then
                    With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriScaldaAcqua
                        APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                        APE_IMPIANTO.TipoDiImpianto = "Scalda-acqua"
                        APE_IMPIANTO.Pn = .generatoreScaldaAcqua.phi_w_gn_out_n
                        APE_IMPIANTO.AnnoInstallazione = .generatoreScaldaAcqua.annoInstallazioneImpianto
                        APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                        APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .generatoreScaldaAcqua.codiceImpianto
                        If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                        APE_IMPIANTO.id_cened = .generatoreScaldaAcqua.id
                        If Not CT_combinatoCONacs Then
                            If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                            ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                        End If
                    End With
                End If
                ' Biomass groups follow the cogenerator rules for heating and hot water. In
                ' addition, each unit is listed among the renewables under the type text set just
                ' below.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriBiomassa) Then
                    Dim MAX_2 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriBiomassa.Count - 1
                    For ID_2 As Integer = 0 To MAX_2
                        With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriBiomassa(ID_2)
                            Dim MAX_3 As Integer = .generatoreBiomassa.Count - 1
                            For ID_3 As Integer = 0 To MAX_3
                                APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                APE_IMPIANTO.TipoDiImpianto = "Generatore a biomassa"
                                APE_IMPIANTO.AnnoInstallazione = .generatoreBiomassa(ID_3).annoInstallazioneImpianto
                                APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                                APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .generatoreBiomassa(ID_3).codiceImpianto
                                If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                                APE_IMPIANTO.id_cened = .generatoreBiomassa(ID_3).id
                                If .funzionaInCombinatoSpecified AndAlso .funzionaInCombinato <> Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.nonSpecificato Then
                                    Select Case .funzionaInCombinato
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.riscACS
                                            If Not CT_combinatoConRISC AndAlso .generatoreBiomassa(ID_3).phi_h_gn_out_nSpecified AndAlso .generatoreBiomassa(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreBiomassa(ID_3).phi_h_gn_out_n
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                            If Not CT_combinatoCONacs AndAlso .generatoreBiomassa(ID_3).phi_w_gn_out_nSpecified AndAlso .generatoreBiomassa(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreBiomassa(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.risc
                                            If Not CT_combinatoConRISC AndAlso .generatoreBiomassa(ID_3).phi_h_gn_out_nSpecified AndAlso .generatoreBiomassa(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreBiomassa(ID_3).phi_h_gn_out_n
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.ACS
                                            If Not CT_combinatoCONacs AndAlso .generatoreBiomassa(ID_3).phi_w_gn_out_nSpecified AndAlso .generatoreBiomassa(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreBiomassa(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                    End Select
                                Else
                                    If rifGruppiGeneratoriRisc.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoConRISC AndAlso .generatoreBiomassa(ID_3).phi_h_gn_out_nSpecified AndAlso .generatoreBiomassa(ID_3).phi_h_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreBiomassa(ID_3).phi_h_gn_out_n
                                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                    If rifGruppiGeneratoriAcs.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoCONacs AndAlso .generatoreBiomassa(ID_3).phi_w_gn_out_nSpecified AndAlso .generatoreBiomassa(ID_3).phi_w_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreBiomassa(ID_3).phi_w_gn_out_n
                                            If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                End If
                                ' The renewable entry takes whatever Pn was last assigned to this
                                ' unit. Example: riscACS with phi_h 40 and phi_w 25 files heating
                                ' at 40, hot water at 25, and a renewable entry at 25. If only
                                ' heating is filed, the renewable entry is 40. If neither is
                                ' filed, Pn keeps the default of a new record.
                                If Not APE_IMPIANTI_FER_TIPI.ContainsKey(APE_IMPIANTO.TipoDiImpianto) Then : APE_IMPIANTI_FER_TIPI.Add(APE_IMPIANTO.TipoDiImpianto, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                APE_IMPIANTI_FER_TIPI.Item(APE_IMPIANTO.TipoDiImpianto).Add(APE_IMPIANTO.Clone)
                            Next
                        End With
                    Next
                End If
                ' Boilers described by losses follow the same filing rules as cogenerators. The
                ' group's vector and combined setting are read through the full path rather than
                ' the With block, which points at the same group element.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaiePerdite) Then
                    Dim MAX_2 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaiePerdite.Count - 1
                    For ID_2 As Integer = 0 To MAX_2
                        With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaiePerdite(ID_2)
                            Dim MAX_3 As Integer = .generatoreCaldaiePerdite.Count - 1
                            For ID_3 As Integer = 0 To MAX_3
                                APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                ' Three families share the type text "Generatore a combustione",
                                ' and none of them is added to the renewables.
                                APE_IMPIANTO.TipoDiImpianto = "Generatore a combustione"
                                APE_IMPIANTO.AnnoInstallazione = .generatoreCaldaiePerdite(ID_3).annoInstallazioneImpianto
                                APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaiePerdite(ID_2).tipoVettoreEnergetico)
                                APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .generatoreCaldaiePerdite(ID_3).codiceImpianto
                                If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                                APE_IMPIANTO.id_cened = .generatoreCaldaiePerdite(ID_3).id
                                If pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaiePerdite(ID_2).funzionaInCombinatoSpecified AndAlso pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaiePerdite(ID_2).funzionaInCombinato <> Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.nonSpecificato Then
                                    Select Case pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaiePerdite(ID_2).funzionaInCombinato
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.riscACS
                                            If Not CT_combinatoConRISC AndAlso .generatoreCaldaiePerdite(ID_3).phi_h_gn_out_nSpecified AndAlso .generatoreCaldaiePerdite(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreCaldaiePerdite(ID_3).phi_h_gn_out_n
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                            If Not CT_combinatoCONacs AndAlso .generatoreCaldaiePerdite(ID_3).phi_w_gn_out_nSpecified AndAlso .generatoreCaldaiePerdite(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreCaldaiePerdite(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.risc
                                            If Not CT_combinatoConRISC AndAlso .generatoreCaldaiePerdite(ID_3).phi_h_gn_out_nSpecified AndAlso .generatoreCaldaiePerdite(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreCaldaiePerdite(ID_3).phi_h_gn_out_n
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.ACS
                                            If Not CT_combinatoCONacs AndAlso .generatoreCaldaiePerdite(ID_3).phi_w_gn_out_nSpecified AndAlso .generatoreCaldaiePerdite(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreCaldaiePerdite(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                    End Select
                                Else
                                    If rifGruppiGeneratoriRisc.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoConRISC AndAlso .generatoreCaldaiePerdite(ID_3).phi_h_gn_out_nSpecified AndAlso .generatoreCaldaiePerdite(ID_3).phi_h_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreCaldaiePerdite(ID_3).phi_h_gn_out_n
                                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                    If rifGruppiGeneratoriAcs.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoCONacs AndAlso .generatoreCaldaiePerdite(ID_3).phi_w_gn_out_nSpecified AndAlso .generatoreCaldaiePerdite(ID_3).phi_w_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreCaldaiePerdite(ID_3).phi_w_gn_out_n
                                            If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                End If
                            Next
                        End With
                    Next
                End If
                ' Boilers described by efficiencies: same structure and filing rules as the
                ' loss-based boilers above.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaieRendimenti) Then
                    Dim MAX_2 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaieRendimenti.Count - 1
                    For ID_2 As Integer = 0 To MAX_2
                        With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaieRendimenti(ID_2)
                            Dim MAX_3 As Integer = .generatoreCaldaieRendimenti.Count - 1
                            For ID_3 As Integer = 0 To MAX_3
                                APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                APE_IMPIANTO.TipoDiImpianto = "Generatore a combustione"
                                APE_IMPIANTO.AnnoInstallazione = .generatoreCaldaieRendimenti(ID_3).annoInstallazioneImpianto
                                APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                                APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .generatoreCaldaieRendimenti(ID_3).codiceImpianto
                                If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                                APE_IMPIANTO.id_cened = .generatoreCaldaieRendimenti(ID_3).id
                                If pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaieRendimenti(ID_2).funzionaInCombinatoSpecified AndAlso pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaieRendimenti(ID_2).funzionaInCombinato <> Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.nonSpecificato Then
                                    Select Case pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCaldaieRendimenti(ID_2).funzionaInCombinato
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.riscACS
                                            If Not CT_combinatoConRISC AndAlso .generatoreCaldaieRendimenti(ID_3).phi_h_gn_out_nSpecified AndAlso .generatoreCaldaieRendimenti(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreCaldaieRendimenti(ID_3).phi_h_gn_out_n
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                            If Not CT_combinatoCONacs AndAlso .generatoreCaldaieRendimenti(ID_3).phi_w_gn_out_nSpecified AndAlso .generatoreCaldaieRendimenti(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreCaldaieRendimenti(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.risc
                                            If Not CT_combinatoConRISC AndAlso .generatoreCaldaieRendimenti(ID_3).phi_h_gn_out_nSpecified AndAlso .generatoreCaldaieRendimenti(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreCaldaieRendimenti(ID_3).phi_h_gn_out_n
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        Case Termolog.CENED_2_0.gruppoCogeneratoriTypefunzionaInCombinato.ACS
                                            If Not CT_combinatoCONacs AndAlso .generatoreCaldaieRendimenti(ID_3).phi_w_gn_out_nSpecified AndAlso .generatoreCaldaieRendimenti(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .generatoreCaldaieRendimenti(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                    End Select
                                Else
                                    If rifGruppiGeneratoriRisc.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoConRISC AndAlso .generatoreCaldaieRendimenti(ID_3).phi_h_gn_out_nSpecified AndAlso .generatoreCaldaieRendimenti(ID_3).phi_h_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreCaldaieRendimenti(ID_3).phi_h_gn_out_n
                                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                    If rifGruppiGeneratoriAcs.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoCONacs AndAlso .generatoreCaldaieRendimenti(ID_3).phi_w_gn_out_nSpecified AndAlso .generatoreCaldaieRendimenti(ID_3).phi_w_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreCaldaieRendimenti(ID_3).phi_w_gn_out_n
                                            If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                End If
                            Next
                        End With
                    Next
                End If
                ' General combustion generators: here funzionaInCombinato is used directly as a
                ' Boolean, and the plant references are never consulted.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCombustione) Then
                    Dim MAX_2 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCombustione.Count - 1
                    For ID_2 As Integer = 0 To MAX_2
                        With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCombustione(ID_2)
                            Dim MAX_3 As Integer = .generatoreCombustione.Count - 1
                            For ID_3 As Integer = 0 To MAX_3
                                ' The inner With targets the single unit, so the unprefixed
                                ' members below belong to the unit, while group-level values are
                                ' read through the full path.
                                With .generatoreCombustione(ID_3)
                                    APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                    APE_IMPIANTO.TipoDiImpianto = "Generatore a combustione"
                                    APE_IMPIANTO.AnnoInstallazione = .annoInstallazioneImpianto
                                    APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCombustione(ID_2).tipoVettoreEnergetico)
                                    APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCombustione(ID_2).generatoreCombustione(ID_3).codiceImpianto
                                    If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                                    APE_IMPIANTO.id_cened = .id
                                    ' True files the unit for both services, each with its own
                                    ' output, positivity check and plant flag, in the same
                                    ' heating-then-hot-water order as the other families.
                                    If pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriCombustione(ID_2).funzionaInCombinato Then
                                        If Not CT_combinatoConRISC AndAlso .phi_h_gn_out_nSpecified AndAlso .phi_h_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .phi_h_gn_out_n
                                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                        If Not CT_combinatoCONacs AndAlso .phi_w_gn_out_nSpecified AndAlso .phi_w_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .phi_w_gn_out_n
                                            If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    Else
                                        ' When the setting is False, the unit counts for heating
                                        ' only, and any hot-water output is not filed.
                                        If Not CT_combinatoConRISC AndAlso .phi_h_gn_out_nSpecified AndAlso .phi_h_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .phi_h_gn_out_n
                                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                End With
                            Next
                        End With
                    Next
                End If
                ' Joule-effect groups hold one generatoreEffettoJoule each, so there is no inner
                ' loop. The combined setting is called modalitaCombinato here but is handled like
                ' funzionaInCombinato elsewhere.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriEffettoJoule) Then
                    Dim MAX_2 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriEffettoJoule.Count - 1
                    For ID_2 As Integer = 0 To MAX_2
                        With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoGeneratoriEffettoJoule(ID_2)
                            APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                            APE_IMPIANTO.TipoDiImpianto = "Generatore ad effetto joule"
                            APE_IMPIANTO.AnnoInstallazione = .generatoreEffettoJoule.annoInstallazioneImpianto
                            APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                            APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .generatoreEffettoJoule.codiceImpianto
                            If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                            APE_IMPIANTO.id_cened = .generatoreEffettoJoule.id
                            ' Joule groups without an explicit modalitaCombinato fall back on the
                            ' plant references, like the other families.
                            If .modalitaCombinatoSpecified AndAlso .modalitaCombinato <> Termolog.CENED_2_0.gruppoGeneratoriEffettoJouletypemodalitaCombinato.nonSpecificato Then
                                Select Case .modalitaCombinato
                                    Case Termolog.CENED_2_0.gruppoGeneratoriEffettoJouletypemodalitaCombinato.riscACS
                                        If Not CT_combinatoConRISC AndAlso .generatoreEffettoJoule.phi_h_gn_out_nSpecified AndAlso .generatoreEffettoJoule.phi_h_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreEffettoJoule.phi_h_gn_out_n
                                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                        If Not CT_combinatoCONacs AndAlso .generatoreEffettoJoule.phi_w_gn_out_nSpecified AndAlso .generatoreEffettoJoule.phi_w_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreEffettoJoule.phi_w_gn_out_n
                                            If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    Case Termolog.CENED_2_0.gruppoGeneratoriEffettoJouletypemodalitaCombinato.risc
                                        If Not CT_combinatoConRISC AndAlso .generatoreEffettoJoule.phi_h_gn_out_nSpecified AndAlso .generatoreEffettoJoule.phi_h_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreEffettoJoule.phi_h_gn_out_n
                                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    Case Termolog.CENED_2_0.gruppoGeneratoriEffettoJouletypemodalitaCombinato.ACS
                                        If Not CT_combinatoCONacs AndAlso .generatoreEffettoJoule.phi_w_gn_out_nSpecified AndAlso .generatoreEffettoJoule.phi_w_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .generatoreEffettoJoule.phi_w_gn_out_n
                                            If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                End Select
                            Else
                                ' Same fallback as the other families: the plant references
                                ' decide, then the output must be specified and positive.
                                If rifGruppiGeneratoriRisc.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                    If Not CT_combinatoConRISC AndAlso .generatoreEffettoJoule.phi_h_gn_out_nSpecified AndAlso .generatoreEffettoJoule.phi_h_gn_out_n > 0 Then
                                        APE_IMPIANTO.Pn = .generatoreEffettoJoule.phi_h_gn_out_n
                                        If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                    End If
                                End If
                                If rifGruppiGeneratoriAcs.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                    If Not CT_combinatoCONacs AndAlso .generatoreEffettoJoule.phi_w_gn_out_nSpecified AndAlso .generatoreEffettoJoule.phi_w_gn_out_n > 0 Then
                                        APE_IMPIANTO.Pn = .generatoreEffettoJoule.phi_w_gn_out_n
                                        If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                    End If
                                End If
                            End If
                        End With
                    Next
                End If
                ' Heat pumps follow the cogenerator rules and, like biomass, are also listed among
                ' the renewables.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoPompeCalore) Then
                    Dim MAX_2 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoPompeCalore.Count - 1
                    For ID_2 As Integer = 0 To MAX_2
                        With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoPompeCalore(ID_2)
                            Dim MAX_3 As Integer = .pompaCalore.Count - 1
                            For ID_3 As Integer = 0 To MAX_3
                                APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                APE_IMPIANTO.TipoDiImpianto = "Pompa di calore"
                                ' Unlike most families, Pn is preset to the heating output. When
                                ' no service branch assigns Pn, the renewable entry still carries
                                ' that value. Example: a pump with phi_h 10 that is filed nowhere
                                ' still enters the renewables with Pn 10, while one filed for hot
                                ' water at 6 enters with 6.
                                APE_IMPIANTO.Pn = .pompaCalore(ID_3).phi_h_gn_out_n
                                APE_IMPIANTO.AnnoInstallazione = .pompaCalore(ID_3).annoInstallazioneImpianto
                                APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                                APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .pompaCalore(ID_3).codiceImpianto
                                If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                                APE_IMPIANTO.id_cened = .pompaCalore(ID_3).id
                                If .funzionaInCombinatoSpecified AndAlso .funzionaInCombinato <> Termolog.CENED_2_0.gruppoPompeCaloreTypefunzionaInCombinato.nonSpecificato Then
                                    Select Case .funzionaInCombinato
                                        Case Termolog.CENED_2_0.gruppoPompeCaloreTypefunzionaInCombinato.riscACS
                                            If Not CT_combinatoConRISC AndAlso .pompaCalore(ID_3).phi_h_gn_out_nSpecified AndAlso .pompaCalore(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .pompaCalore(ID_3).phi_h_gn_out_n
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                            If Not CT_combinatoCONacs AndAlso .pompaCalore(ID_3).phi_w_gn_out_nSpecified AndAlso .pompaCalore(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .pompaCalore(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        Case Termolog.CENED_2_0.gruppoPompeCaloreTypefunzionaInCombinato.risc
                                            If Not CT_combinatoConRISC AndAlso .pompaCalore(ID_3).phi_h_gn_out_nSpecified AndAlso .pompaCalore(ID_3).phi_h_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .pompaCalore(ID_3).phi_h_gn_out_n
                                                If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                        Case Termolog.CENED_2_0.gruppoPompeCaloreTypefunzionaInCombinato.ACS
                                            If Not CT_combinatoCONacs AndAlso .pompaCalore(ID_3).phi_w_gn_out_nSpecified AndAlso .pompaCalore(ID_3).phi_w_gn_out_n > 0 Then
                                                APE_IMPIANTO.Pn = .pompaCalore(ID_3).phi_w_gn_out_n
                                                If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                                ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                            End If
                                    End Select
                                Else
                                    If rifGruppiGeneratoriRisc.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoConRISC AndAlso .pompaCalore(ID_3).phi_h_gn_out_nSpecified AndAlso .pompaCalore(ID_3).phi_h_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .pompaCalore(ID_3).phi_h_gn_out_n
                                            If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                    If rifGruppiGeneratoriAcs.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                        If Not CT_combinatoCONacs AndAlso .pompaCalore(ID_3).phi_w_gn_out_nSpecified AndAlso .pompaCalore(ID_3).phi_w_gn_out_n > 0 Then
                                            APE_IMPIANTO.Pn = .pompaCalore(ID_3).phi_w_gn_out_n
                                            If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                            ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                        End If
                                    End If
                                End If
                                ' Each heat pump unit read here is listed among the renewables,
                                ' whether or not it was filed for a service. This includes pumps
                                ' of plants whose flags kept them out of the heating and hot-water
                                ' lists.
                                If Not APE_IMPIANTI_FER_TIPI.ContainsKey(APE_IMPIANTO.TipoDiImpianto) Then : APE_IMPIANTI_FER_TIPI.Add(APE_IMPIANTO.TipoDiImpianto, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                APE_IMPIANTI_FER_TIPI.Item(APE_IMPIANTO.TipoDiImpianto).Add(APE_IMPIANTO.Clone)
                            Next
                        End With
                    Next
                End If
                ' Solar is listed among the renewables once per plant, after all its generators,
                ' and the record itself is added rather than a Clone. The next plant assigns a new
                ' solar record instead of modifying this one.
                If Not IsNothing(APE_IMPIANTO_SOLARE) Then
                    If Not APE_IMPIANTI_FER_TIPI.ContainsKey(APE_IMPIANTO_SOLARE.TipoDiImpianto) Then : APE_IMPIANTI_FER_TIPI.Add(APE_IMPIANTO_SOLARE.TipoDiImpianto, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                    APE_IMPIANTI_FER_TIPI.Item(APE_IMPIANTO_SOLARE.TipoDiImpianto).Add(APE_IMPIANTO_SOLARE)
                End If
                ' District heating: one reteTeleriscaldamento per group, keyed by phi_ss, with no
                ' Specified or positive check.
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoRetiTeleriscaldamento) Then
                    With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).generatori.gruppoRetiTeleriscaldamento
                        ' A fresh record replaces APE_IMPIANTO, so this entry does not share
                        ' fields with the plant's last generator.
                        APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                        APE_IMPIANTO.TipoDiImpianto = "Teleriscaldamento"
                        APE_IMPIANTO.Pn = .reteTeleriscaldamento.phi_ss
                        APE_IMPIANTO.AnnoInstallazione = .reteTeleriscaldamento.annoInstallazioneImpianto
                        APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                        APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .reteTeleriscaldamento.codiceImpianto
                        If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                        APE_IMPIANTO.id_cened = .reteTeleriscaldamento.id
                        ' Explicit settings are handled as in the other families. With no output
                        ' check, the same Pn is used for both heating and hot water.
                        If .modalitaCombinatoSpecified AndAlso .modalitaCombinato <> Termolog.CENED_2_0.gruppoRetiTeleriscaldamentotypemodalitaCombinato.nonSpecificato Then
                            Select Case .modalitaCombinato
                                Case Termolog.CENED_2_0.gruppoRetiTeleriscaldamentotypemodalitaCombinato.riscACS
                                    If Not CT_combinatoConRISC Then
                                        If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                    End If
                                    If Not CT_combinatoCONacs Then
                                        If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                    End If
                                Case Termolog.CENED_2_0.gruppoRetiTeleriscaldamentotypemodalitaCombinato.risc
                                    If Not CT_combinatoConRISC Then
                                        If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                    End If
                                Case Termolog.CENED_2_0.gruppoRetiTeleriscaldamentotypemodalitaCombinato.ACS
                                    If Not CT_combinatoCONacs Then
                                        If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                        ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                    End If
                            End Select
                        Else
                            ' Fallback on the plant references, as for the other families, gated
                            ' only by the plant flags.
                            If rifGruppiGeneratoriRisc.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                If Not CT_combinatoConRISC Then
                                    If Not RISC_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : RISC_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                    RISC_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                End If
                            End If
                            If rifGruppiGeneratoriAcs.Contains(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliTermiche(ID_1).id) Then
                                If Not CT_combinatoCONacs Then
                                    If Not ACS_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : ACS_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                    ACS_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                                End If
                            End If
                        End If
                    End With
                End If
            Next
        End If
        ' Refrigeration plants feed only the cooling list; there is no combined-operation or
        ' reference logic here.
        If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliFrigorifere) Then
            Dim MAX_4 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliFrigorifere.Count - 1
            For ID_4 As Integer = 0 To MAX_4
                ' A plant is skipped entirely when cooling was simulated (simulatoC) and its
                ' specified valutazione_c equals ITEM5. As with thermal plants, the result entry
                ' is taken at the same index ID_4 as the input plant.
                If pXmlCened.datiOutput.simulatoC AndAlso pXmlCened.valoriIntermedi.risultatiImpianto.centraliFrigorifere(ID_4).valutazione_cSpecified AndAlso pXmlCened.valoriIntermedi.risultatiImpianto.centraliFrigorifere(ID_4).valutazione_c = Termolog.CENED_2_0.risultatiGenericoTypevalutazione_c.ITEM5 Then : Continue For : End If
                If Not IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliFrigorifere(ID_4).generatori.gruppoPompeFreddo) Then
                    ' Pumps are grouped as elsewhere: the vector is read per group, the remaining
                    ' fields per unit.
                    Dim MAX_2 As Integer = pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliFrigorifere(ID_4).generatori.gruppoPompeFreddo.Count - 1
                    For ID_2 As Integer = 0 To MAX_2
                        With pXmlCened.datiInput.certificazione.datiEdificio.impianti.centraliFrigorifere(ID_4).generatori.gruppoPompeFreddo(ID_2)
                            Dim MAX_3 As Integer = .pompaFreddo.Count - 1
                            For ID_3 As Integer = 0 To MAX_3
                                APE_IMPIANTO = New cl_L90_DATI_DETTAGLIO_IMPIANTO
                                ' The cooling unit reuses the type text "Pompa di calore", but it
                                ' is not added to the renewables.
                                APE_IMPIANTO.TipoDiImpianto = "Pompa di calore"
                                ' Pn is the cooling output phi_c_gn_out_n. It is filed with no
                                ' Specified or positive check, so a zero output still yields an
                                ' entry keyed 0.
                                APE_IMPIANTO.Pn = .pompaFreddo(ID_3).phi_c_gn_out_n
                                APE_IMPIANTO.AnnoInstallazione = .pompaFreddo(ID_3).annoInstallazioneImpianto
                                APE_IMPIANTO.VettoreEnergetico = vettoreCenedDaIntAStringa(.tipoVettoreEnergetico)
                                APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = .pompaFreddo(ID_3).codiceImpianto
                                If IsNothing(APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici) Then : APE_IMPIANTO.CodiceCatastoRegionaleImpiantiTermici = "" : End If
                                APE_IMPIANTO.id_cened = .pompaFreddo(ID_3).id
                                APE_IMPIANTO.Pn = .pompaFreddo(ID_3).phi_c_gn_out_n
                                If Not FRIGO_IMPIANTI_ORDINE.ContainsKey(APE_IMPIANTO.Pn) Then : FRIGO_IMPIANTI_ORDINE.Add(APE_IMPIANTO.Pn, New List(Of cl_L90_DATI_DETTAGLIO_IMPIANTO)) : End If
                                FRIGO_IMPIANTI_ORDINE.Item(APE_IMPIANTO.Pn).Add(APE_IMPIANTO.Clone)
                            Next
                        End With
                    Next
                End If
            Next
        End If
        ' Impianto impianto 1 riscaldamento
        Dim IMPIANTI_ESTRATTI As Integer = 1
        ' Heating selection. A building without heating gets a placeholder record with a fixed
        ' vector and empty code, and the second slot is cleared. The generators collected above
        ' are not used in that case.
        If pXmlCened.datiOutput.edificioSenzaImpiantoRisc Then
            APE_IMPIANTO_H_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
            APE_IMPIANTO_H_1.TipoDiImpianto = "Impianto simulato in quanto assente"
            APE_IMPIANTO_H_1.VettoreEnergetico = "Gas naturale"
            APE_IMPIANTO_H_1.CodiceCatastoRegionaleImpiantiTermici = ""
            APE_IMPIANTO_H_2 = Nothing
        ElseIf pXmlCened.datiOutput.simulatoH Then
            ' When heating was simulated, the first slot is a placeholder and the second shows the
            ' largest heating unit that was filed, if any.
            APE_IMPIANTO_H_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
            APE_IMPIANTO_H_1.TipoDiImpianto = "Impianto simulato per sottodimensionamento"
            APE_IMPIANTO_H_1.VettoreEnergetico = "Gas naturale"
            APE_IMPIANTO_H_1.CodiceCatastoRegionaleImpiantiTermici = ""
            ' The Count check matters: on an empty dictionary ElementAtOrDefault returns a default
            ' pair whose Value is Nothing, and Item(0) on it would fail.
            If RISC_IMPIANTI_ORDINE.Count > 0 Then
                ' Reverse yields the keys from highest to lowest, so element 0 is the largest Pn
                ' and Item(0) is the first unit filed with that power.
                APE_IMPIANTO_H_2 = RISC_IMPIANTI_ORDINE.Reverse.ElementAtOrDefault(0).Value.Item(0)
            Else
                APE_IMPIANTO_H_2 = Nothing
            End If
        Else
            ' Normal case: walk powers from highest to lowest and, within one power, units in
            ' filing order, taking the first two. Example: keys 10, 24 and 35 with one unit each
            ' give H_1 at 35 and H_2 at 24. With a single unit filed, H_2 keeps the caller's
            ' value.
            For Each R_L90_DATI In RISC_IMPIANTI_ORDINE.Reverse
                ' IMPIANTI_ESTRATTI is one more than the number of slots filled; once it passes 2,
                ' both loops stop.
                If IMPIANTI_ESTRATTI > 2 Then : Exit For : End If
                For Each D_Impianto In R_L90_DATI.Value
                    If IMPIANTI_ESTRATTI > 2 Then : Exit For : End If
                    ' The counter picks the slot: 1 writes the first and 2 the second. Two units
                    ' of equal power under one key fill both slots in filing order.
                    Select Case IMPIANTI_ESTRATTI
                        Case 1 : APE_IMPIANTO_H_1 = D_Impianto
                        Case 2 : APE_IMPIANTO_H_2 = D_Impianto
                    End Select
                    IMPIANTI_ESTRATTI += 1
                Next
            Next
        End If
        ' Counter reset for the hot-water pass, which fills only one slot.
        IMPIANTI_ESTRATTI = 1
        ' Hot water has a single slot. Both placeholder cases use a fixed vector and an empty
        ' code, and unlike heating, no real unit is shown next to the placeholder.
        If pXmlCened.datiOutput.edificioSenzaImpiantoAcs Then
            APE_IMPIANTO_W_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
            APE_IMPIANTO_W_1.TipoDiImpianto = "Impianto simulato in quanto assente"
            APE_IMPIANTO_W_1.VettoreEnergetico = "Gas naturale"
            APE_IMPIANTO_W_1.CodiceCatastoRegionaleImpiantiTermici = ""
        ElseIf pXmlCened.datiOutput.simulatoW Then
            APE_IMPIANTO_W_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
            APE_IMPIANTO_W_1.TipoDiImpianto = "Impianto simulato per sottodimensionamento"
            APE_IMPIANTO_W_1.VettoreEnergetico = "Gas naturale"
            APE_IMPIANTO_W_1.CodiceCatastoRegionaleImpiantiTermici = ""
        Else
            For Each A_L90_DATI In ACS_IMPIANTI_ORDINE.Reverse
                ' The limit here is 1, so only the first unit of the highest power is taken. With
                ' an empty dictionary, W_1 keeps the caller's value.
                If IMPIANTI_ESTRATTI > 1 Then : Exit For : End If
                For Each D_Impianto In A_L90_DATI.Value
                    If IMPIANTI_ESTRATTI > 1 Then : Exit For : End If
                    APE_IMPIANTO_W_1 = D_Impianto
                    IMPIANTI_ESTRATTI += 1
                Next
            Next
        End If
        IMPIANTI_ESTRATTI = 1
        ' Cooling has no absent-plant case, only the simulated one. Its placeholder uses an
        ' electric vector, and the second slot shows the largest cooling unit that was filed, if
        ' any.
        If pXmlCened.datiOutput.simulatoC Then
            APE_IMPIANTO_C_1 = New cl_L90_DATI_DETTAGLIO_IMPIANTO
            APE_IMPIANTO_C_1.TipoDiImpianto = "Impianto simulato per sottodimensionamento"
            APE_IMPIANTO_C_1.VettoreEnergetico = "Energia elettrica"
            APE_IMPIANTO_C_1.CodiceCatastoRegionaleImpiantiTermici = ""
            If FRIGO_IMPIANTI_ORDINE.Count > 0 Then
                ' Same lookup as for heating, behind the same empty-dictionary guard: highest key,
                ' first unit filed under it.
                APE_IMPIANTO_C_2 = FRIGO_IMPIANTI_ORDINE.Reverse.ElementAtOrDefault(0).Value.Item(0)
            Else
                APE_IMPIANTO_C_2 = Nothing
            End If
        Else
            ' The normal case mirrors the heating selection: the two largest cooling units by Pn,
            ' with ties taken in filing order.
            For Each F_L90_DATI In FRIGO_IMPIANTI_ORDINE.Reverse
                If IMPIANTI_ESTRATTI > 2 Then : Exit For : End If
                For Each D_Impianto In F_L90_DATI.Value
                    If IMPIANTI_ESTRATTI > 2 Then : Exit For : End If
                    Select Case IMPIANTI_ESTRATTI
                        Case 1 : APE_IMPIANTO_C_1 = D_Impianto
                        Case 2 : APE_IMPIANTO_C_2 = D_Impianto
                    End Select
                    IMPIANTI_ESTRATTI += 1
                Next
            Next
        End If
        ' Renewable selection fills two slots across all types, not one per type, so if the first
        ' type enumerated has two or more units, both slots come from it. Types are first added in
        ' the order wind, photovoltaic, then per plant biomass, heat pump and solar. The loop
        ' follows the Dictionary's enumeration of them, not their power.
        IMPIANTI_ESTRATTI = 1
        For Each IMPIANTI_FER_TIPO In APE_IMPIANTI_FER_TIPI
            If IMPIANTI_ESTRATTI > 2 Then : Exit For : End If
            With IMPIANTI_FER_TIPO
                ' The comparer names its arguments b, a and compares a to b, which reverses the
                ' natural order, so the list is sorted in place by Pn descending. Example: if heat
                ' pumps are the first type and sit at 8, 12 and 5, the list becomes 12, 8, 5,
                ' giving FER_1 at 12 and FER_2 at 8.
                .Value.Sort(Function(b As cl_L90_DATI_DETTAGLIO_IMPIANTO, a As cl_L90_DATI_DETTAGLIO_IMPIANTO) a.Pn.CompareTo(b.Pn))
                ' Units are taken from the sorted list in order, so each type contributes its
                ' largest Pn first.
                For Each Daaaa In .Value
                    If IMPIANTI_ESTRATTI > 2 Then : Exit For : End If
                    ' Same slot counter as for heating; with only one renewable unit, FER_2 keeps
                    ' the caller's value.
                    Select Case IMPIANTI_ESTRATTI
                        Case 1 : APE_IMPIANTO_FER_1 = Daaaa
                        Case 2 : APE_IMPIANTO_FER_2 = Daaaa
                    End Select
                    IMPIANTI_ESTRATTI += 1
                Next
            End With
        Next
    End Sub
#End Region

#End Region

End Class
End Namespace
