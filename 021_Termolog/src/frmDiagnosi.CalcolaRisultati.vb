' Prepares and finalises the tailored diagnosis calculation for the form. It writes
' user-overridden zone temperatures, air changes, internal gains, hot water and lighting hours
' into the project database, records which kinds of override are active, and hands those flags and
' the monthly plant schedule to the calculation object. After the calculation, it turns per-fuel
' annual energy from the certification output into consumption and cost figures written as plain
' text lines, copies result XML files to diagnosis-specific names, and reloads the saved plant and
' envelope snapshots. Every method runs under On Error Resume Next, so a failing statement is
' skipped and execution carries on with the next one. The DIAGNOSI_* flags and diziozone*
' dictionaries are form fields shared between these steps.
Imports System.Linq
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.DIAGNOSI

Partial Public Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "PRE TAILORED 2013"

    ''' <summary>
    ''' Walks every diagnosis zone and writes each active override into the database through
    ''' clZona's shared Setta* methods. It sets one form flag per kind of override. The flags are
    ''' reset first, so a run with no overrides leaves them all False.
    ''' </summary>
    Private Sub SETTA_PRE_TAILORED_2013()
        On Error Resume Next
        'INIZIALIZZAZIONI
        DIAGNOSI_Ventilazione_2013 = False
        DIAGNOSI_Qhw_2013 = False
        DIAGNOSI_Qint_2013 = False
        DIAGNOSI_ILL_2013 = False
        DIAGNOSI_Impianto = False

        ' Outside temperatures come from CtrZone1, normalised or not according to the state of the
        ' Normalizza button.
        dizioTempo = CtrZone1.GetTempEsternaModificata(btnConfronta_Normalizza.Checked)

        ' The dictionaries are created anew on each call, so values read on a previous run are
        ' dropped. A zone GUID or id met twice would make Add fail, and under On Error Resume Next
        ' the second value is simply not stored.
        diziozoneTemp = New Dictionary(Of String, Double)()
        diziozoneTempRaff = New Dictionary(Of String, Double)()
        diziozoneRicambi_2013 = New Dictionary(Of String, List(Of Double))()
        diziozoneRicambi2_2013 = New Dictionary(Of String, List(Of Boolean))()
        diziozoneRicambi3_2013 = New Dictionary(Of String, List(Of Integer))()
        diziozoneQint = New Dictionary(Of String, Double)()
        diziozoneQHW = New Dictionary(Of String, Double)()

        ' Holds the envelope zones. They are loaded the first time a zone without a temperature
        ' override needs them and are then reused for the remaining zones.
        Dim invo As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate = Nothing
        'Calcola oggetto Involucro Nuovo se oggetto Diagnosi non esiste
        Dim codice As String = ""
        Dim zona As TERMOLOG.Archivi.DIAGNOSI.clZona
        Dim id As Integer
        Dim temp As Double

        'gestione temp inverno e estate
        For posizione As Integer = 0 To pDiagnosi.Zone.Count - 1
            zona = pDiagnosi.Zone(posizione)
            codice = zona.GUID
            id = zona.Id

            ' With a heating temperature override, the value currently in the database is saved in
            ' diziozoneTemp before the zone's weighted mean temperature is recomputed and written
            ' back.
            If zona.ModificaTemp = True Then
                diziozoneTemp.Add(codice, TERMOLOG.Archivi.DIAGNOSI.clZona.LeggiTRiscaldamento(codice, nomeDB))

                ' CalcoloT52016_H chooses between two calculations. One is the CtrZone
                ' calculation, which needs the matching envelope zone found by the same id. The
                ' other is the zone's own weighted average.
                If zona.CalcoloT52016_H = True Then
                    Dim involucro = ctrZone.getInvolucro()
                    zona.TMediaPesata = ctrZone.CalcolaTZona_52016(pDiagnosi.Zone(posizione), involucro.outINV_ZoneRiscaldate.Find(id))
                    involucro = Nothing
                Else
                    zona.CalcolaTPesata_INV()
                End If

                temp = zona.TMediaPesata
                TERMOLOG.Archivi.DIAGNOSI.clZona.SettaTRiscaldamento(codice, temp, nomeDB)
            Else
                ' Without an override, the envelope's indoor heating temperature is copied to the
                ' zone and to the database. If no envelope zone has this id, nothing is written
                ' for this zone.
                Dim outzona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 = Nothing
                If IsNothing(invo) = True Then
                    Dim involucro = ctrZone.getInvolucro()
                    invo = involucro.outINV_ZoneRiscaldate
                End If
                outzona = invo.Find(id)
                If Not IsNothing(outzona) Then
                    zona.TMediaPesata = outzona.TempIntRiscaldamento
                    temp = zona.TMediaPesata
                    TERMOLOG.Archivi.DIAGNOSI.clZona.SettaTRiscaldamento(codice, temp, nomeDB)
                End If
            End If


            ' The cooling override follows the same pattern: it saves the stored value,
            ' recomputes, then writes. Unlike heating, it has no branch that copies a value when
            ' the override is off.
            If zona.ModificaTemp_Est = True Then
                diziozoneTempRaff.Add(codice, TERMOLOG.Archivi.DIAGNOSI.clZona.LeggiTRaffrescamento(codice, nomeDB))

                zona.CalcolaTPesata_EST()

                temp = zona.TMediaPesata_Est
                TERMOLOG.Archivi.DIAGNOSI.clZona.SettaTRaffrescamento(codice, temp, nomeDB)
            End If
            ' Only a True value is written, so a zone with RiduciQhr False leaves whatever is
            ' already stored.
            If zona.RiduciQhr = True Then
                TERMOLOG.Archivi.DIAGNOSI.clZona.SettaRiduzioneQHR(id, zona.RiduciQhr, nomeDB)
            End If
            ' An air-change override makes ventilation part of the diagnosis. The stored per-room
            ' values are first read back so they can be kept.
            If zona.ModificaRicambi = True Then
                DIAGNOSI_Ventilazione_2013 = True
                listabool = New List(Of Boolean)()
                listaId = New List(Of Integer)()
                ' The two fresh lists go in alongside the id. They are stored with the returned
                ' list under the same string id, keeping the previous per-room values, flags and
                ' room ids together across the three dictionaries.
                listan = TERMOLOG.Archivi.DIAGNOSI.clZona.LeggiNeffRiscaldamento2014(id, nomeDB, listaId, listabool)
                diziozoneRicambi_2013.Add(id.ToString(), listan)
                diziozoneRicambi2_2013.Add(id.ToString(), listabool)
                diziozoneRicambi3_2013.Add(id.ToString(), listaId)
                Dim listanFittizio As New List(Of Double)
                Dim listaidLocale As New List(Of Integer)
                ' gb_Zone is scanned 1-based up to gb_numZone. For the first entry whose id
                ' matches, every room id is collected together with a value of -Ricambion. For
                ' example, a zone with three rooms and Ricambion 0.5 gives three ids and values
                ' {-0.5, -0.5, -0.5}. With no matching entry, both lists stay empty but are still
                ' written.
                For ii As Integer = 1 To ProgettoCorrente.IstanzaProprieta.gb_numZone
                    If ProgettoCorrente.IstanzaProprieta.gb_Zone(ii).id = id Then
                        For j As Integer = 1 To ProgettoCorrente.IstanzaProprieta.gb_Zone(ii).numLoc
                            listaidLocale.Add(ProgettoCorrente.IstanzaProprieta.gb_Zone(ii).idLocale(j))
                            listanFittizio.Add(-zona.Ricambion)
                        Next
                        Exit For
                    End If
                Next
                TERMOLOG.Archivi.DIAGNOSI.clZona.SettaNeffRiscaldamento2104(id, listanFittizio, listaidLocale, nomeDB)
            End If

            ' Before the internal gains are replaced, their current value is kept in diziozoneQint
            ' under the zone GUID.
            If zona.ModificaQint = True Then
                DIAGNOSI_Qint_2013 = True
                diziozoneQint.Add(codice, TERMOLOG.Archivi.DIAGNOSI.clZona.LeggiQintRiscaldamento(codice, nomeDB))
                ' TipoQInterno 0 uses the entered QInterno directly, written negated. Any other
                ' type recomputes QInterno from the kitchen-living area through CtrZone1 and
                ' stores it on the zone. It is written only when positive, so a zero or negative
                ' result leaves the database unchanged while diziozoneQint still holds the value
                ' read.
                If zona.TipoQInterno = 0 Then
                    TERMOLOG.Archivi.DIAGNOSI.clZona.SettaQintRiscaldamento(codice, -zona.QInterno, nomeDB)
                Else
                    zona.QInterno = CtrZone1.CalcolaQint(codice, zona.AreaCucinaSala)
                    If zona.QInterno > 0 Then
                        TERMOLOG.Archivi.DIAGNOSI.clZona.SettaQintRiscaldamento(codice, -zona.QInterno, nomeDB)
                    End If
                End If


            End If

            ' The hot water demand keeps its previous value in diziozoneQHW and is then written
            ' negated, like the gains and air changes above.
            If zona.ModificaACS = True Then
                DIAGNOSI_Qhw_2013 = True

                diziozoneQHW.Add(codice, TERMOLOG.Archivi.DIAGNOSI.clZona.LeggiQHWACS(codice, nomeDB))
                TERMOLOG.Archivi.DIAGNOSI.clZona.SettaQHWACS(codice, -zona.QHW, nomeDB)
            End If

            ' This block does not depend on the zone. Because it sits inside the loop, it repeats
            ' with identical results for each zone and never runs when there are no zones. Hours
            ' are TempiCentrale times GiorniCentrale times 0.0036; for example, 10 and 30 give
            ' 1.08. Both arrays need twelve slots.
            If pDiagnosi.ModificaTempiCentrale = True Then
                DIAGNOSI_Impianto = True
                For mese As Integer = 0 To 11
                    DIAGNOSI_Impianto_gg(mese) = pDiagnosi.GiorniCentrale(mese)
                    DIAGNOSI_Impianto_h(mese) = pDiagnosi.TempiCentrale(mese) * pDiagnosi.GiorniCentrale(mese) * 0.0036
                Next
            End If

            ' Lighting hours and power are written only when the building has a lighting system
            ' and the zone overrides its hours.
            If Not Diagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then
                If zona.ModificaOreILL = True Then
                    DIAGNOSI_ILL_2013 = True

                    TERMOLOG.Archivi.DIAGNOSI.clZona.SettaILL(id, zona.OreILL, zona.Wp, nomeDB)
                End If
            End If

            zona = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Copies the override flags and the monthly plant schedule onto the calculation object. The
    ''' Boolean parameters share their names with the form fields and hide them inside this method,
    ''' so the values used are whatever the caller passes. The CopyTo calls need the destination
    ''' arrays to be at least as long as the sources; otherwise the copy fails and is skipped.
    ''' </summary>
    Private Sub SETTA_DIAGNOSI_TAILORED_2013(ByRef istanza11300 As cl11300_2017, ByVal DIAGNOSI_Ventilazione_2013 As Boolean, ByVal DIAGNOSI_Qint_2013 As Boolean, ByVal DIAGNOSI_Qhw_2013 As Boolean, ByVal DIAGNOSI_ILL_2013 As Boolean, ByVal DIAGNOSI_IMP As Boolean)
        On Error Resume Next
        ' The normalised flag follows the same button that chose the outside temperatures in
        ' SETTA_PRE_TAILORED_2013.
        istanza11300.StoCalcolando_DIAGNOSI_tailoredNormalizzato = btnConfronta_Normalizza.Checked

        istanza11300.StoCalcolando_DIAGNOSI = True 'modifica per estate diagnosi

        ' Hot water is switched off in the calculation when the project says the building has no
        ' hot water system.
        istanza11300.StoCalcolando_DIAGNOSI_ACS_SPENTO = ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013

        istanza11300.DIAGNOSI_VentilazioneMeccanica = DIAGNOSI_Ventilazione_2013
        istanza11300.DIAGNOSI_Qint = DIAGNOSI_Qint_2013
        istanza11300.DIAGNOSI_Qhw = DIAGNOSI_Qhw_2013
        istanza11300.DIAGNOSI_ILL = DIAGNOSI_ILL_2013
        istanza11300.DIAGNOSI_AccensioneImpianto = DIAGNOSI_IMP
        DIAGNOSI_Impianto_h.CopyTo(istanza11300.DIAGNOSI_OreImpianto, 0)
        DIAGNOSI_Impianto_gg.CopyTo(istanza11300.DIAGNOSI_ggImpianto, 0)

    End Sub

    ''' <summary>
    ''' Reads annual energy per fuel category from the certification output for the given phase. It
    ''' converts that energy into a consumption figure and a cost figure per category and writes
    ''' them, with descriptions and nominal powers, to two text files named by CtrDiagnosi1.
    ''' Per-category data comes from the fuels used by the current building.
    ''' </summary>
    Private Sub Calcolo_2013_CalcolaConsumi(ByVal fase As E_FASE, ByVal istanza11300 As cl11300_2017)
        On Error Resume Next

        Dim PotenzaNom_OLIO As Double
        Dim PotenzaNom_ELETTRICITA As Double
        Dim PotenzaNom_LEGNA As Double
        Dim PotenzaNom_GAS_NATURALE As Double
        Dim PotenzaNom_GASOLIO As Double
        Dim PotenzaNom_GPL As Double
        Dim PotenzaNom_CARBONE As Double
        Dim PotenzaNom_PELLET As Double
        Dim PotenzaNom_ALTRO As Double
        Dim PotenzaNom_GPL_OLIO As Double
        Dim PotenzaNom_GASOLIO_ELETTRICITA As Double

        Dim ElId_OLIO As Double
        Dim ElId_ELETTRICITA As Double
        Dim ElId_LEGNA As Double
        Dim ElId_GAS_NATURALE As Double
        Dim ElId_GASOLIO As Double
        Dim ElId_GPL As Double
        Dim ElId_CARBONE As Double
        Dim ElId_PELLET As Double
        Dim ElId_ALTRO As Double
        Dim ElId_GPL_OLIO As Double
        Dim ElId_GASOLIO_ELETTRICITA As Double

        Dim ElAltro_OLIO As Double
        Dim ElAltro_ELETTRICITA As Double
        Dim ElAltro_LEGNA As Double
        Dim ElAltro_GAS_NATURALE As Double
        Dim ElAltro_GASOLIO As Double
        Dim ElAltro_GPL As Double
        Dim ElAltro_CARBONE As Double
        Dim ElAltro_PELLET As Double
        Dim ElAltro_ALTRO As Double
        Dim ElAltro_GPL_OLIO As Double
        Dim ElAltro_GASOLIO_ELETTRICITA As Double

        Dim ElDesc_OLIO As String = ""
        Dim ElDesc_ELETTRICITA As String = ""
        Dim ElDesc_LEGNA As String = ""
        Dim ElDesc_GAS_NATURALE As String = ""
        Dim ElDesc_GASOLIO As String = ""
        Dim ElDesc_GPL As String = ""
        Dim ElDesc_CARBONE As String = ""
        Dim ElDesc_PELLET As String = ""
        Dim ElDesc_ALTRO As String = ""
        Dim ElDesc_GPL_OLIO As String = ""
        Dim ElDesc_GASOLIO_ELETTRICITA As String = ""

        Dim ElEmis_OLIO As String = ""
        Dim ElEmis_ELETTRICITA As String = ""
        Dim ElEmis_LEGNA As String = ""
        Dim ElEmis_GAS_NATURALE As String = ""
        Dim ElEmis_GASOLIO As String = ""
        Dim ElEmis_GPL As String = ""
        Dim ElEmis_CARBONE As String = ""
        Dim ElEmis_PELLET As String = ""
        Dim ElEmis_ALTRO As String = ""
        Dim ElEmis_GPL_OLIO As String = ""
        Dim ElEmis_GASOLIO_ELETTRICITA As String = ""

        ' Each fuel in use is passed to sostituisciParametriCombustibile and then routed by
        ' category. It fills that category's PotenzaNom, ElDesc, ElId, ElEmis and ElAltro
        ' variables. A category with no fuel keeps zero and empty strings.
        Dim ProviderBanca As New TERMOLOG.Archivi.clCollezioneCombustibili
        ProviderBanca.CaricaCombustibiliUsati(TERMOLOG.Archivi.ClGlobal.edificio, True, True, True)

        Dim Cosacalcolare As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO
        Dim fattoriEmAfPBP_correzione_temperature As TERMOLOG.Archivi.clCertificazione_OUTPUT

        For Each Combustibile As TERMOLOG.Archivi.clCombustibile In ProviderBanca

            sostituisciParametriCombustibile(Combustibile)

            Select Case Combustibile.Categoria
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Olio_combustibile
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_OLIO, ElDesc_OLIO, ElId_OLIO, ElEmis_OLIO, ElAltro_OLIO)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_ELETTRICITA, ElDesc_ELETTRICITA, ElId_ELETTRICITA, ElEmis_ELETTRICITA, ElAltro_ELETTRICITA)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_LEGNA, ElDesc_LEGNA, ElId_LEGNA, ElEmis_LEGNA, ElAltro_LEGNA)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_GAS_NATURALE, ElDesc_GAS_NATURALE, ElId_GAS_NATURALE, ElEmis_GAS_NATURALE, ElAltro_GAS_NATURALE)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GASOLIO
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_GASOLIO, ElDesc_GASOLIO, ElId_GASOLIO, ElEmis_GASOLIO, ElAltro_GASOLIO)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_GPL, ElDesc_GPL, ElId_GPL, ElEmis_GPL, ElAltro_GPL)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.CARBONE
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_CARBONE, ElDesc_CARBONE, ElId_CARBONE, ElEmis_CARBONE, ElAltro_CARBONE)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Pellets
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_PELLET, ElDesc_PELLET, ElId_PELLET, ElEmis_PELLET, ElAltro_PELLET)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Altro
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_ALTRO, ElDesc_ALTRO, ElId_ALTRO, ElEmis_ALTRO, ElAltro_ALTRO)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_GPL_OLIO, ElDesc_GPL_OLIO, ElId_GPL_OLIO, ElEmis_GPL_OLIO, ElAltro_GPL_OLIO)
                Case TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gasolio
                    TERMOLOG.Archivi.clCombustibile.informazioniCategoriaNew(Combustibile, PotenzaNom_GASOLIO_ELETTRICITA, ElDesc_GASOLIO_ELETTRICITA, ElId_GASOLIO_ELETTRICITA, ElEmis_GASOLIO_ELETTRICITA, ElAltro_GASOLIO_ELETTRICITA)
            End Select
        Next

        TERMOLOG.Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(Cosacalcolare)

        fattoriEmAfPBP_correzione_temperature = Nothing

        ' The two phases differ only in the seventh constructor argument. Any other phase leaves
        ' the object as Nothing. The load and the energy reads then fail and are skipped, so every
        ' energy stays 0.
        Select Case fase

            Case E_FASE.STATO_DI_FATTO
                fattoriEmAfPBP_correzione_temperature = New TERMOLOG.Archivi.clCertificazione_OUTPUT("", Me.pFolderTemp, pGUID_CERTIFICAZIONE, False, False, False, False, "", Cosacalcolare, False)
            Case E_FASE.STATO_DI_FATTO_TAILORED
                fattoriEmAfPBP_correzione_temperature = New TERMOLOG.Archivi.clCertificazione_OUTPUT("", Me.pFolderTemp, pGUID_CERTIFICAZIONE, False, False, False, True, "", Cosacalcolare, False)
        End Select
        fattoriEmAfPBP_correzione_temperature.CaricaDaXML()

        Dim energia_OLIO As Single
        Dim energia_ELETTRICITA As Single
        Dim energia_LEGNA As Single
        Dim energia_GAS_NATURALE As Single
        Dim energia_GASOLIO As Single
        Dim energia_GPL As Single
        Dim energia_CARBONE As Single
        Dim energia_PELLET As Single
        Dim energia_ALTRO As Single
        Dim energia_GPL_OLIO As Single
        Dim energia_GASOLIO_ELETTRICITA As Single

        ' Annual energy consumed per category is read from the loaded output. It is stored as
        ' Single, so every consumption and cost below is Single precision.
        energia_OLIO = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Olio_combustibile, False, Nothing)
        energia_ALTRO = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Altro, False, Nothing)
        energia_ELETTRICITA = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, False, Nothing)
        energia_LEGNA = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, False, Nothing)
        energia_GAS_NATURALE = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE, False, Nothing)
        energia_GASOLIO = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GASOLIO, False, Nothing)
        energia_GPL = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL, False, Nothing)
        energia_CARBONE = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.CARBONE, False, Nothing)
        energia_GASOLIO_ELETTRICITA = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gasolio, False, Nothing)
        energia_PELLET = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Pellets, False, Nothing)
        energia_GPL_OLIO = fattoriEmAfPBP_correzione_temperature.VettoreEnergetico_EnergiaAnnuaConsumata(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL, False, Nothing)

        ' Consumption is energy divided by 3.6 and by the nominal power, and cost is consumption
        ' times ElId. For example, 72000 with power 10 gives 72000 / 3.6 = 20000, then 2000; with
        ' ElId 0.05 the cost is 100. A power of zero or less leaves both at 0.
        Dim QL_OLIO As Single
        If PotenzaNom_OLIO > 0 Then QL_OLIO = energia_OLIO / 3.6 / PotenzaNom_OLIO
        Dim Tot_OLIO As Single = QL_OLIO * ElId_OLIO

        ' Electricity is divided only by 3.6, with no nominal power: 3600 gives 1000. The same
        ' applies to CARBONE, GPL_OLIO and GASOLIO_ELETTRICITA below.
        Dim QL_ELETTRICITA As Single = energia_ELETTRICITA / 3.6
        Dim Tot_ELETTRICITA As Single = QL_ELETTRICITA * ElId_ELETTRICITA

        Dim QL_LEGNA As Single
        If PotenzaNom_LEGNA > 0 Then QL_LEGNA = energia_LEGNA / 3.6 / PotenzaNom_LEGNA
        Dim Tot_LEGNA As Single = QL_LEGNA * ElId_LEGNA

        Dim QL_GAS_NATURALE As Single
        If PotenzaNom_GAS_NATURALE > 0 Then QL_GAS_NATURALE = energia_GAS_NATURALE / 3.6 / PotenzaNom_GAS_NATURALE
        Dim Tot_GAS_NATURALE As Single = QL_GAS_NATURALE * ElId_GAS_NATURALE

        Dim QL_GASOLIO As Single
        If PotenzaNom_GASOLIO > 0 Then QL_GASOLIO = energia_GASOLIO / 3.6 / PotenzaNom_GASOLIO
        Dim Tot_GASOLIO As Single = QL_GASOLIO * ElId_GASOLIO

        Dim QL_GPL As Single
        If PotenzaNom_GPL > 0 Then QL_GPL = energia_GPL / 3.6 / PotenzaNom_GPL
        Dim Tot_GPL As Single = QL_GPL * ElId_GPL

        Dim QL_CARBONE As Single = energia_CARBONE / 3.6
        Dim Tot_CARBONE As Single = QL_CARBONE * ElId_CARBONE

        Dim QL_PELLET As Single
        If PotenzaNom_PELLET > 0 Then QL_PELLET = energia_PELLET / 3.6 / PotenzaNom_PELLET
        Dim Tot_PELLET As Single = QL_PELLET * ElId_PELLET

        Dim QL_ALTRO As Single
        If PotenzaNom_ALTRO > 0 Then QL_ALTRO = energia_ALTRO / 3.6 / PotenzaNom_ALTRO
        Dim Tot_ALTRO As Single = QL_ALTRO * ElId_ALTRO

        Dim QL_GPL_OLIO As Single = energia_GPL_OLIO / 3.6
        Dim Tot_GPL_OLIO As Single = QL_GPL_OLIO * ElId_GPL_OLIO

        Dim QL_GASOLIO_ELETTRICITA As Single = energia_GASOLIO_ELETTRICITA / 3.6
        Dim Tot_GASOLIO_ELETTRICITA As Single = QL_GASOLIO_ELETTRICITA * ElId_GASOLIO_ELETTRICITA

        ' The cost file is rewritten from scratch: the first write has append False, and the rest
        ' append. It holds eleven lines in a fixed order starting with LEGNA. Str always uses a
        ' period as decimal separator and puts a leading space before non-negative numbers.
        Dim nomexml As String = CtrDiagnosi1.NomeXML_Costi(fase, pGUID_CERTIFICAZIONE)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_LEGNA) & vbCrLf, False)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_GAS_NATURALE) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_GASOLIO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_GPL) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_OLIO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_ELETTRICITA) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_CARBONE) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_PELLET) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_ALTRO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_GPL_OLIO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(Tot_GASOLIO_ELETTRICITA) & vbCrLf, True)

        ' The consumption file holds 33 lines in three blocks of eleven: consumptions, then
        ' descriptions, then nominal powers. Each block follows the same category order as the
        ' cost file, so a reader must rely on line positions.
        nomexml = CtrDiagnosi1.NomeXML_Consumi(fase, pGUID_CERTIFICAZIONE)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_LEGNA) & vbCrLf, False)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_GAS_NATURALE) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_GASOLIO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_GPL) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_OLIO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_ELETTRICITA) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_CARBONE) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_PELLET) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_ALTRO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_GPL_OLIO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(QL_GASOLIO_ELETTRICITA) & vbCrLf, True)

        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_LEGNA & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_GAS_NATURALE & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_GASOLIO & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_GPL & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_OLIO & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_ELETTRICITA & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_CARBONE & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_PELLET & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_ALTRO & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_GPL_OLIO & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, ElDesc_GASOLIO_ELETTRICITA & vbCrLf, True)

        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_LEGNA) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_GAS_NATURALE) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_GASOLIO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_GPL) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_OLIO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_ELETTRICITA) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_CARBONE) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_PELLET) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_ALTRO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_GPL_OLIO) & vbCrLf, True)
        My.Computer.FileSystem.WriteAllText(nomexml, Str(PotenzaNom_GASOLIO_ELETTRICITA) & vbCrLf, True)

    End Sub

    ''' <summary>
    ''' Copies the diagnosis XML produced by the calculation to the name CtrDiagnosi1 uses for this
    ''' phase. dadalabel selects the tailored variant of the source name, and any other phase falls
    ''' back to the plain one.
    ''' </summary>
    Public Sub Calcola_CreaFileRisultati(ByVal fase As E_FASE)
        On Error Resume Next
        Dim dadalabel As Boolean = False
        Select Case fase
            Case E_FASE.STATO_DI_FATTO
                dadalabel = False
            Case E_FASE.STATO_DI_FATTO_TAILORED
                dadalabel = True
        End Select

        FileSystem.FileCopy(TERMOLOG.Archivi.clCertificazione_OUTPUT.RecuperaNomeXML(pFolderTemp, Me.pGUID_CERTIFICAZIONE, False, False, False, dadalabel, "", TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI, False), CtrDiagnosi1.NomeXML_Diagnosi(fase, pGUID_CERTIFICAZIONE))

        ' In the tailored phase, the plant details and the envelope output are also copied to
        ' fixed names, which GetDettagliImpianto and GetDettagliInvolucro load. These copies go to
        ' pFolderTemp while the loaders read ClGlobal.folderTemp, so the two must name the same
        ' folder.
        If fase = E_FASE.STATO_DI_FATTO_TAILORED Then
            'salva output calcolo con oggetto dettagli impianto
            Dim DETTAGLI = clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI, pFolderTemp, False, False, False, True, "", False)
            FileSystem.FileCopy(DETTAGLI, IO.Path.Combine(pFolderTemp, "Diagnosi_DettagliImpianto_SF_TAILORED.xml"))
            'salva output calcolo involucro senza consumi calcolati diagnosi

            Dim NomeXML = clSalvataggio_Involucro_2013.RecuperaNomeXML(Archivi.ClGlobal.E_QUANTO_CALCOLO.INVOLUCRO,
                                                                       Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI,
                                                                       TERMOLOG.Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO,
                                                                       pFolderTemp, "", False, False, False, True, "", False)
            FileSystem.FileCopy(NomeXML, IO.Path.Combine(pFolderTemp, "Diagnosi_Involucro_SF_TAILORED.xml"))
        End If


    End Sub

    ''' <summary>
    ''' Builds a diagnosis plant-details object from the global building, project and temporary
    ''' folder, then fills it from the tailored snapshot. Calcola_CreaFileRisultati must have run
    ''' for the tailored phase first; if loading fails, the object is returned unfilled.
    ''' </summary>
    Public Shared Function GetDettagliImpianto() As clSalvataggio_DettagliImpianto_2013
        On Error Resume Next
        Dim DettagliImpianto = New clSalvataggio_DettagliImpianto_2013(TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI, False, True, "", TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, False)
        DettagliImpianto.CaricaDaXMLDiagnosi(IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "Diagnosi_DettagliImpianto_SF_TAILORED.xml"))
        Return DettagliImpianto
    End Function

    ''' <summary>
    ''' Does the same as GetDettagliImpianto for the envelope: it builds an effective-envelope
    ''' diagnosis object for the global building and fills it from the tailored envelope snapshot,
    ''' returning it unfilled if the load fails.
    ''' </summary>
    Public Shared Function GetDettagliInvolucro() As clSalvataggio_Involucro_2013
        On Error Resume Next
        Dim passaggioCalcoli As TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO = TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO.INVOLUCRO
        Dim oggettoInvolucro_diagnosi = New clSalvataggio_Involucro_2013(passaggioCalcoli, TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI, TERMOLOG.Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, TERMOLOG.Archivi.ClGlobal.edificio.GUID, False, True, "", False)
        oggettoInvolucro_diagnosi.CaricaDaXMLDiagnosi(IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "Diagnosi_Involucro_SF_TAILORED.xml"))
        Return oggettoInvolucro_diagnosi
    End Function

    ''' <summary>
    ''' Result presentation is left entirely to CtrDiagnosi1.RisultatiNew, and an error inside it is
    ''' skipped.
    ''' </summary>
    Public Sub Calcola_Risultati()
        On Error Resume Next
        CtrDiagnosi1.RisultatiNew()

    End Sub

#End Region

End Class
