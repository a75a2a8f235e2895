' Rebuilds the scenario's tax-deduction evaluation from its list of replacements. Heated zones are
' first loaded from the project's SQL CE database. The MiTE ceiling evaluation is then refreshed,
' because the main loop reads per-intervention deductible spend from it. The loop clears DatiInput
' and sorts each replacement's costs, areas and flags into buckets chosen by replacement type,
' structure type and the structure's boundary direction. Afterwards the spending ceilings are
' evaluated with the same zones, and Calcola runs on them. Every method runs under On Error Resume
' Next, so a statement that throws is skipped and execution carries on with the next one.
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Certificazione.clProprietaProgetto
Imports TERMOLOG.Archivi.Certificazione.Sostituzione

Namespace Certificazione
Partial Public Class Scenario
    Implements IXmlSerializable

    ''' <summary>
    ''' Runs the fixed pipeline: load zones, MiTE ceilings, bucket the costs, spending ceilings,
    ''' Calcola, then copy the superbonus maximum spend and the two-class jump flag into
    ''' spesaMassima and salto2Classi. sostituzioniApplicate and infoCompensi are passed unchanged
    ''' to the spending-ceiling evaluation.
    ''' </summary>
    Public Sub AggiornaValutazioneDetrazioni(sostituzioniApplicate As Boolean, infoCompensi As Archivi.Compensi.ClassInfoPerc)


        Dim cn As SqlCeConnection
        On Error Resume Next
        ' The connection is opened read-only in scope: it serves just the zone load below and is
        ' closed straight after.
        clHelperDBSqlCE.ApriConnessione(cn, ClGlobal.File_DB, False)
        Dim collezioneZone = New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)

        ' NESSUN_FILTRO loads every heated zone of the current building. The same collection is
        ' later handed to both the MiTE and the spending-ceiling evaluations, so they see
        ' identical zones.
        collezioneZone.RetrieveFromDB(cn, Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO,
                                          ClGlobal.edificio, "", True, True, False)
        ' The zones stay usable after the connection closes, because the rest of the method only
        ' reads the in-memory collection.
        clHelperDBSqlCE.ChiudiDB(cn)
        cn = Nothing


        ' Must run before the loop, which calls ValutazioneMassimaliMiTE.FindIntervento to
        ' override each replacement's MiTE cost.
        AggiornaValutazioneMiTE(collezioneZone)


        With ValutazioneDetrazioni.DatiInput

            ' Every bucket below is filled with +=, so without this reset a second call would add
            ' each replacement's costs and areas on top of the previous totals.
            .Clear()

            'Trasformo i dati
            Dim idStruttura As Integer
            For i As Integer = 0 To Sostituzioni.Count - 1

                ' IdDopo identifies the structure after the replacement. Zero means there is no
                ' new structure, and most structural branches then record nothing. A positive id
                ' is looked up in the opaque catalogue and a negative one in the precalculated
                ' catalogue by absolute value: for example, -7 looks up precalculated structure 7.
                idStruttura = Sostituzioni(i).IdDopo
                Dim CostoMiTE As Single = Sostituzioni(i).CostoIntervento.CostoMiTE
                Dim CostoAltri As Single = Sostituzioni(i).CostoIntervento.CostoNonMiTE
                Dim IVA As Single = Sostituzioni(i).CostoIntervento.IVA
                ' Rimanenza stays 0 unless the MiTE evaluation supplies one for this intervention.
                Dim Rimanenza As Single = 0

                ' When the MiTE evaluation knows this intervention and marks it as MiTE, its
                ' deductible spend replaces the cost entered. For example, an entered CostoMiTE of
                ' 10000 with SpesaDetraibile 8000 and Rimanenza 2000 is bucketed as 8000 with a
                ' remainder of 2000. CostoAltri and IVA are never overridden.
                Dim singolo = ValutazioneMassimaliMiTE.FindIntervento(Sostituzioni(i).GUID)
                If singolo IsNot Nothing Then
                    If singolo.InterventoMiTE Then
                        CostoMiTE = singolo.SpesaDetraibile
                        Rimanenza = singolo.Rimanenza
                    End If

                End If

                ' The replacement kind picks the target: building-envelope buckets, unheated-zone
                ' buckets, or the per-system cost lists.
                Select Case Sostituzioni(i).Tipo

                    'Ok valorizzato
                    Case E_TIPO_SOSTITUZIONES.E_STRUTTURA

                        Select Case Sostituzioni(i).TipoStruttura

                            ' Windows are bucketed under their own type. Only a window whose
                            ' boundary runs from an unheated zone to the outside counts as common;
                            ' all others go to the per-unit bucket.
                            Case E_TIPO_STRUTTURAS.E_FINESTRA
                                If idStruttura <> 0 Then
                                    .InterventoSuSerramenti = True

                                    'questo dovrebbe bastare per assegnare la tipologia corretta
                                    Dim stru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, idStruttura, False)

                                    If stru IsNot Nothing Then


                                        If stru.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Then
                                            .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).CostoMiTE += CostoMiTE
                                            .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).AltriCosti += CostoAltri
                                            .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).IVA += IVA
                                            .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).Rimanenza += Rimanenza
                                            .SuperficiePerStrutturaComune(Sostituzioni(i).TipoStruttura) += Sostituzioni(i).Area
                                        Else
                                            .CostiPerStruttura(Sostituzioni(i).TipoStruttura).CostoMiTE += CostoMiTE
                                            .CostiPerStruttura(Sostituzioni(i).TipoStruttura).AltriCosti += CostoAltri
                                            .CostiPerStruttura(Sostituzioni(i).TipoStruttura).IVA += IVA
                                            .CostiPerStruttura(Sostituzioni(i).TipoStruttura).Rimanenza += Rimanenza
                                            .SuperficiePerStruttura(Sostituzioni(i).TipoStruttura) += Sostituzioni(i).Area
                                        End If

                                        stru = Nothing

                                    End If
                                End If

                            ' Roller-shutter boxes and walls both accumulate into the E_PARETE
                            ' buckets, whatever their own type.
                            Case E_TIPO_STRUTTURAS.E_CASSONETTO, E_TIPO_STRUTTURAS.E_PARETE

                                If idStruttura <> 0 Then
                                    .InterventoSuStrutture = True
                                    Dim stru As clProprietaProgetto.STRUTTURA_STRUTTURE
                                    If idStruttura > 0 Then
                                        stru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, idStruttura, False)
                                    Else
                                        stru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Math.Abs(idStruttura), False)
                                    End If

                                    If stru IsNot Nothing Then
                                        Select Case stru.versoEnum
                                            ' Boundaries toward a heated neighbouring building or
                                            ' an internal room of the zone are kept out of the
                                            ' common figures.
                                            Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                                                .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).CostoMiTE += CostoMiTE
                                                .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).AltriCosti += CostoAltri
                                                .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).IVA += IVA
                                                .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).Rimanenza += Rimanenza
                                                .SuperficiePerStruttura(E_TIPO_STRUTTURAS.E_PARETE) += Sostituzioni(i).Area
                                            Case Else

                                                ' With a single unit, or when Insufflaggio is
                                                ' anything other than 2, the wall counts as common
                                                ' work. Otherwise its cost and area go to the
                                                ' per-unit wall bucket, and it adds nothing to the
                                                ' facade or dispersing-surface totals.
                                                If .NrUI = 1 OrElse stru.Insufflaggio <> 2 Then

                                                    ' non serve che chi non interessa al lavoro sia messo da parte

                                                    .CostiPerStrutturaComune(E_TIPO_STRUTTURAS.E_PARETE).CostoMiTE += CostoMiTE
                                                    .CostiPerStrutturaComune(E_TIPO_STRUTTURAS.E_PARETE).AltriCosti += CostoAltri
                                                    .CostiPerStrutturaComune(E_TIPO_STRUTTURAS.E_PARETE).IVA += IVA
                                                    .CostiPerStrutturaComune(E_TIPO_STRUTTURAS.E_PARETE).Rimanenza += Rimanenza
                                                    .SuperficiePerStrutturaComune(E_TIPO_STRUTTURAS.E_PARETE) += Sostituzioni(i).Area

                                                    ' An external boundary adds MiTE cost and area to
                                                    ' the facade figures as well as to the common
                                                    ' dispersing surface. Ground and unheated-to-outside
                                                    ' boundaries add only to the dispersing surface.
                                                    Select Case stru.versoEnum
                                                        Case ClGlobal.E_VERSO.ESTERNO
                                                            .CostiFacciata += CostoMiTE
                                                            .SuperficieFacciata += Sostituzioni(i).Area
                                                            .SuperficieDisperdenteComune += Sostituzioni(i).Area
                                                        Case ClGlobal.E_VERSO.TERRENO, ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                                                            .SuperficieDisperdenteComune += Sostituzioni(i).Area
                                                    End Select
                                                Else
                                                    .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).CostoMiTE += CostoMiTE
                                                    .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).AltriCosti += CostoAltri
                                                    .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).IVA += IVA
                                                    .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).Rimanenza += Rimanenza
                                                    .SuperficiePerStruttura(E_TIPO_STRUTTURAS.E_PARETE) += Sostituzioni(i).Area
                                                End If
                                        End Select
                                        stru = Nothing
                                    End If
                                End If

                            ' Thermal bridges are looked up by IdPrima, not IdDopo. The structures
                            ' flag is set before the lookup, so it is raised even if no bridge is
                            ' found.
                            Case E_TIPO_STRUTTURAS.E_PONTE
                                'Non faccio il check perchè il ponte per forza di cose non può essere 0
                                .InterventoSuStrutture = True

                                Dim stru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, Sostituzioni(i).IdPrima, False)

                                If stru IsNot Nothing Then

                                    ' Same direction split as walls, but without the
                                    ' NrUI/Insufflaggio test and without adding any area, because
                                    ' a bridge's cost is carried but its surface is not.
                                    Select Case stru.versoEnum
                                        Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                                            .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).CostoMiTE += CostoMiTE
                                            .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).AltriCosti += CostoAltri
                                            .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).IVA += IVA
                                            .CostiPerStruttura(E_TIPO_STRUTTURAS.E_PARETE).Rimanenza += Rimanenza
                                        Case Else


                                            .CostiPerStrutturaComune(E_TIPO_STRUTTURAS.E_PARETE).CostoMiTE += CostoMiTE
                                            .CostiPerStrutturaComune(E_TIPO_STRUTTURAS.E_PARETE).AltriCosti += CostoAltri
                                            .CostiPerStrutturaComune(E_TIPO_STRUTTURAS.E_PARETE).IVA += IVA
                                            .CostiPerStrutturaComune(E_TIPO_STRUTTURAS.E_PARETE).Rimanenza += Rimanenza


                                            ' Only an external bridge adds to the facade cost; the
                                            ' ground and unheated-to-outside case matches but
                                            ' changes nothing.
                                            Select Case stru.versoEnum
                                                Case ClGlobal.E_VERSO.ESTERNO

                                                    .CostiFacciata += CostoMiTE

                                                Case ClGlobal.E_VERSO.TERRENO, ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO

                                            End Select
                                    End Select



                                    stru = Nothing
                                End If

                            ' Ceilings, floors and roofs always land in the common bucket under
                            ' their own type, before the structure is even looked up. The
                            ' structure decides only whether their area also counts as common
                            ' dispersing surface.
                            Case E_TIPO_STRUTTURAS.E_SOFFITTO, E_TIPO_STRUTTURAS.E_PAVIMENTO, E_TIPO_STRUTTURAS.E_COPERTURA
                                If idStruttura <> 0 Then
                                    .InterventoSuStrutture = True
                                    .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).CostoMiTE += CostoMiTE
                                    .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).AltriCosti += CostoAltri
                                    .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).IVA += IVA
                                    .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).Rimanenza += Rimanenza
                                    .SuperficiePerStrutturaComune(Sostituzioni(i).TipoStruttura) += Sostituzioni(i).Area

                                    Dim stru As clProprietaProgetto.STRUTTURA_STRUTTURE
                                    If idStruttura > 0 Then
                                        stru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, idStruttura, False)
                                    Else
                                        stru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Math.Abs(idStruttura), False)
                                    End If

                                    If stru IsNot Nothing Then


                                        Select Case stru.versoEnum
                                            Case ClGlobal.E_VERSO.ESTERNO, ClGlobal.E_VERSO.TERRENO, ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO

                                                ' Same single-unit / Insufflaggio test as for walls,
                                                ' but here it only gates the dispersing-surface
                                                ' area; the costs were already added above.
                                                If .NrUI = 1 OrElse stru.Insufflaggio <> 2 Then
                                                    'non lo aggiungo ai costi comuni

                                                    .SuperficieDisperdenteComune += Sostituzioni(i).Area
                                                Else
                                                End If

                                        End Select 'versoEnum

                                        stru = Nothing
                                    End If 'Isnothing
                                End If

                            ' Doors set the fixtures flag, and positive ids are looked up among
                            ' opaque structures with openings. Their cost and area go to the
                            ' per-unit window bucket. A door from an unheated zone to the outside
                            ' therefore contributes only the flag.
                            Case E_TIPO_STRUTTURAS.E_PORTA
                                If idStruttura <> 0 Then
                                    .InterventoSuSerramenti = True
                                    Dim stru As clProprietaProgetto.STRUTTURA_STRUTTURE
                                    If idStruttura > 0 Then
                                        stru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, idStruttura, False)
                                    Else
                                        stru = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Math.Abs(idStruttura), False)
                                    End If

                                    If stru IsNot Nothing Then

                                        If stru.versoEnum <> ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Then

                                            .CostiPerStruttura(E_TIPO_STRUTTURAS.E_FINESTRA).CostoMiTE += CostoMiTE
                                            .CostiPerStruttura(E_TIPO_STRUTTURAS.E_FINESTRA).AltriCosti += CostoAltri
                                            .CostiPerStruttura(E_TIPO_STRUTTURAS.E_FINESTRA).IVA += IVA
                                            .CostiPerStruttura(E_TIPO_STRUTTURAS.E_FINESTRA).Rimanenza += Rimanenza
                                            .SuperficiePerStruttura(E_TIPO_STRUTTURAS.E_FINESTRA) += Sostituzioni(i).Area
                                        Else
                                        End If
                                        stru = Nothing
                                    End If
                                End If

                            ' Ground-facing structures need no lookup: they always count as common
                            ' work and as common dispersing surface.
                            Case E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                                If idStruttura <> 0 Then
                                    .InterventoSuStrutture = True
                                    .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).CostoMiTE += CostoMiTE
                                    .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).AltriCosti += CostoAltri
                                    .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).IVA += IVA
                                    .CostiPerStrutturaComune(Sostituzioni(i).TipoStruttura).Rimanenza += Rimanenza
                                    .SuperficiePerStrutturaComune(Sostituzioni(i).TipoStruttura) += Sostituzioni(i).Area
                                    .SuperficieDisperdenteComune += Sostituzioni(i).Area


                                End If
                        End Select 'ok

                    ' Only ceilings and roofs of unheated zones are recorded, in the separate ZNR
                    ' buckets; any other structure type in an unheated zone is ignored.
                    Case E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                        Select Case Sostituzioni(i).TipoStruttura
                            Case E_TIPO_STRUTTURAS.E_SOFFITTO, E_TIPO_STRUTTURAS.E_COPERTURA
                                If idStruttura <> 0 Then
                                    .InterventoSuStrutture = True

                                    .CostiPerStrutturaZNR(Sostituzioni(i).TipoStruttura).CostoMiTE += CostoMiTE
                                    .CostiPerStrutturaZNR(Sostituzioni(i).TipoStruttura).AltriCosti += CostoAltri
                                    .CostiPerStrutturaZNR(Sostituzioni(i).TipoStruttura).IVA += IVA
                                    .CostiPerStrutturaZNR(Sostituzioni(i).TipoStruttura).Rimanenza += Rimanenza
                                    .SuperficiePerStrutturaZNR(Sostituzioni(i).TipoStruttura) += Sostituzioni(i).Area
                                End If
                        End Select 'ok

                    ' Films, closures and shadings are not checked for a structure id. They raise
                    ' both the fixtures and the shading flags and add cost, but no area, to the
                    ' per-unit window bucket.
                    Case E_TIPO_SOSTITUZIONES.E_PELLICOLE, E_TIPO_SOSTITUZIONES.E_CHIUSURE, E_TIPO_SOSTITUZIONES.E_SCHERMATURE

                        .InterventoSuSerramenti = True
                        .InterventoSuSchermature = True

                        .CostiPerStruttura(E_TIPO_STRUTTURAS.E_FINESTRA).CostoMiTE += CostoMiTE
                        .CostiPerStruttura(E_TIPO_STRUTTURAS.E_FINESTRA).AltriCosti += CostoAltri
                        .CostiPerStruttura(E_TIPO_STRUTTURAS.E_FINESTRA).IVA += IVA
                        .CostiPerStruttura(E_TIPO_STRUTTURAS.E_FINESTRA).Rimanenza += Rimanenza

                    Case E_TIPO_SOSTITUZIONES.E_GENERATORE

                        ' The plant is found by the new central's GUID. Its generator list is
                        ' loaded on demand when still Nothing, because the service checks and the
                        ' loop below read from it.
                        Dim gen = ClGlobal.edificio.CentraliTermiche.Find(Sostituzioni(i).GUIDCentraleNuova)

                        If gen.generatori_XML Is Nothing Then
                            gen.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
                        End If

                        ' A plant serving cooling only is costed in the cooling generator list and
                        ' raises no heating or hot-water flags.
                        If gen.Serve_SoloC Then


                            .CostiPerGeneratoreC.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))


                        Else

                            ' A plant serving domestic hot water only is counted just when it
                            ' replaces a water heater with a heat pump.
                            If Not gen.Serve_SoloW OrElse gen.SostituisceScaldaacquaconPDC Then

                                ' District heating is counted only once a driving generator
                                ' intervention has already been flagged. Because this depends on
                                ' InterventoSuGeneratoreTrainante, the order in which replacements
                                ' are visited can change the result.
                                If Not gen.Teleriscaldamento(False) OrElse .InterventoSuGeneratoreTrainante Then

                                    .CostiPerGeneratore.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))


                                    ' The heating and hot-water flags are OR-ed across every
                                    ' generator of the plant, so a single matching generator
                                    ' raises each flag.
                                    For Each generatoreXML In gen.generatori_XML

                                        If generatoreXML.Serve_H Then
                                            .InterventoSuGeneratoreH = True
                                        End If
                                        If generatoreXML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                                            .InterventoSuGeneratoreW = True
                                        End If

                                    Next
                                End If

                            End If
                        End If

                    ' Valves count as heating-generator cost and also mark a thermoregulation
                    ' intervention; metering adds the cost only.
                    Case E_TIPO_SOSTITUZIONES.E_VALVOLE
                        .CostiPerGeneratore.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))

                        .InterventoTermoregolazione = True
                    Case E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                        .CostiPerGeneratore.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))

                    Case E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE

                        ' A pump can replace both a heating and a cooling circuit. When both GUIDs
                        ' are set, the full cost is added to both lists.
                        If Not String.IsNullOrEmpty(Sostituzioni(i).GUIDSI_H_DaSostituire) Then
                            .CostiPerGeneratore.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))
                        End If

                        If Not String.IsNullOrEmpty(Sostituzioni(i).GUIDSI_C_DaSostituire) Then
                            .CostiPerGeneratoreC.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))
                        End If

                    Case E_TIPO_SOSTITUZIONES.E_UTA
                        ' An air-handling unit is costed under heating when it serves heating, and
                        ' also under cooling when it serves cooling only.
                        Dim uta = ClGlobal.edificio.UTA.Find(Sostituzioni(i).GUIDCentraleNuova)

                        If uta.Serve_H Then
                            .CostiPerGeneratore.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))
                        End If

                        If uta.Serve_SoloC Then


                            .CostiPerGeneratoreC.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))

                        End If


                    Case E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        ' Solar thermal and photovoltaic are checked separately. A replacement
                        ' carrying both GUIDs adds its cost to the thermal list in full and to the
                        ' photovoltaic split below.
                        If Not String.IsNullOrEmpty(Sostituzioni(i).GUIDSolareTermico) Then
                            .CostiPerSolareTermico.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))

                            .InterventoSuSolareTermico = True

                            ' Once any solar thermal plant serves heating, the flag stays true for
                            ' the rest of the loop.
                            .SolareTermicoPerH = .SolareTermicoPerH OrElse ClGlobal.edificio.SolariTermici.Find(Sostituzioni(i).GUIDSolareTermico).boolServoH
                        End If
                        If Not String.IsNullOrEmpty(Sostituzioni(i).GUIDSolareFoto) Then
                            ' Battery cost is the unit element cost times the number of batteries,
                            ' and it is carved out of CostoMiTE.
                            Dim costoBatt As Single = Sostituzioni(i).CostoIntervento.CostoElemento * Sostituzioni(i).NumeroBatterie
                            ' The other costs, IVA and remainder are shared in proportion to MiTE
                            ' cost. For example, CostoMiTE 10000, costoBatt 4000, CostoAltri 500
                            ' and IVA 1000 give panels 6000/300/600 and batteries 4000/200/400, so
                            ' the two parts add back to the totals.
                            If CostoMiTE <> 0 Then
                                .CostiPerFotovoltaico.Add(New clCostoValutazione(CostoMiTE - costoBatt,
                                                                                CostoAltri * (CostoMiTE - costoBatt) / CostoMiTE,
                                                                                IVA * (CostoMiTE - costoBatt) / CostoMiTE,
                                                                                Rimanenza * (CostoMiTE - costoBatt) / CostoMiTE))

                                .CostiPerBatterieFotovoltaico.Add(New clCostoValutazione(costoBatt,
                                                                                        CostoAltri * costoBatt / CostoMiTE,
                                                                                        IVA * costoBatt / CostoMiTE,
                                                                                        Rimanenza * costoBatt / CostoMiTE))
                            Else
                                ' With no CostoMiTE there is nothing to share out, so the other
                                ' costs, IVA and remainder stay with the panels.
                                .CostiPerFotovoltaico.Add(New clCostoValutazione(CostoMiTE - costoBatt, CostoAltri, IVA, Rimanenza))
                                .CostiPerBatterieFotovoltaico.Add(New clCostoValutazione(costoBatt, 0, 0, 0))
                            End If

                            .InterventoSuSolareFotovoltaico = True
                            ' Panel and battery power accumulate across every photovoltaic
                            ' replacement, read from the calculated outputs of the plant found by
                            ' GUID.
                            .PotenzaFotovoltaico += ClGlobal.edificio.SolariFotovoltaici.Find(Sostituzioni(i).GUIDSolareFoto).out.Pnph
                            .PotenzaBatterieFotovoltaico += ClGlobal.edificio.SolariFotovoltaici.Find(Sostituzioni(i).GUIDSolareFoto).out.PnpBatt
                        End If
                    Case E_TIPO_SOSTITUZIONES.E_COLONNINA
                        .CostiPerColonnina.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))

                        ' A charging-point replacement with a count of zero or less still counts
                        ' as one point.
                        .NumeroColonnine += IIf(Sostituzioni(i).NumeroColonnine <= 0, 1, Sostituzioni(i).NumeroColonnine)

                    Case E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                        .InterventoBarriere = True
                        .CostiPerEliminazioneBarriere.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))


                    Case E_TIPO_SOSTITUZIONES.E_BACS
                        .CostiPerBACS.Add(New clCostoValutazione(CostoMiTE, CostoAltri, IVA, Rimanenza))

                End Select
            Next i

        End With

        ' Runs after the buckets are filled, with the same zone collection used for the MiTE
        ' evaluation.
        AggiornaValutazioneMassimali(sostituzioniApplicate, infoCompensi, collezioneZone)

        ' The deduction calculation takes the spending ceilings just computed, so it must follow
        ' AggiornaValutazioneMassimali.
        ValutazioneDetrazioni.Calcola(ValutazioneMassimaliSpesa)
        ' Only the superbonus entry's maximum spend is copied into the scenario field.
        spesaMassima = ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).SpesaMassima
        salto2Classi = ValutazioneDetrazioni.DatiInput.SaltoDueClassi


    End Sub

    ''' <summary>
    ''' Replaces the stored MiTE evaluation with a fresh one. If ValutaMassimaliMiTE throws, On
    ''' Error Resume Next skips the assignment and the previous evaluation stays in place.
    ''' </summary>
    Private Sub AggiornaValutazioneMiTE(ByVal collezioneZone As Archivi.Edificio.clCollezione_ZoneRiscaldate)
        On Error Resume Next
        ValutazioneMassimaliMiTE = helperValutazioneMassimali.ValutaMassimaliMiTE(Me, collezioneZone)
    End Sub
    ''' <summary>
    ''' The spending-ceiling object is created once and then reused. Each call re-evaluates it in
    ''' place from this scenario, the applied-replacements flag, the fee info and the zones.
    ''' </summary>
    Private Sub AggiornaValutazioneMassimali(ByVal sostituzioniApplicate As Boolean, infoCompensi As Archivi.Compensi.ClassInfoPerc, ByVal collezioneZone As Archivi.Edificio.clCollezione_ZoneRiscaldate)

        On Error Resume Next

        If ValutazioneMassimaliSpesa Is Nothing Then
            ValutazioneMassimaliSpesa = New ValutazioniMassimaliSpesa()

        End If

        ValutazioneMassimaliSpesa.ValutaMassimali(Me, sostituzioniApplicate, infoCompensi, collezioneZone)

    End Sub

End Class
End Namespace
