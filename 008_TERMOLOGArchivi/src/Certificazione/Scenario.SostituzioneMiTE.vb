' Turns a scenario's list of replacements into MiTE cost categories and amounts, and stores them
' on the building's elements. Windows and opaque or ground structures are written to the project
' database, while solar systems and heating plants are updated in memory. ApplicaSostituzione_MiTE
' works in ordered passes over Sostituzioni. First it records window sizes, original window costs,
' opaque-structure categories, and generator and solar costs; then it spreads shading, closure and
' film costs onto the windows they cover, merges them per window and writes them through a single
' SQL CE connection. After closing that connection it shares valve and metering costs among plants
' by useful floor area, adds pump and air-handling-unit costs, carries each replaced plant's
' totals over to its new plant and writes them onto the plants, with the per-window and per-plant
' dictionaries holding the state each pass leaves for the next.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports TERMOLOG.Archivi.BonusFiscali.MiTE
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione.SostituzionePonti
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe
Namespace Certificazione
Partial Public Class Scenario
    Implements IXmlSerializable

    ''' <summary>
    ''' Runs the whole conversion in place on ClGlobal.edificio, ClGlobal.prog and the database at
    ''' ClGlobal.File_DB; it returns nothing, and the order of the passes below matters because each
    ''' reads dictionary keys filled by earlier ones.
    ''' </summary>
    Public Sub ApplicaSostituzione_MiTE()
        ' A statement that throws is skipped and execution resumes at the next one, so a missing
        ' dictionary key or a Nothing lookup does not stop the method, and the connection close
        ' near the end is still reached after such an error.
        On Error Resume Next

        ' Keyed by the id of the new window; the value is a clone, so the additions made during
        ' the merge never change the replacement's own cost object.
        Dim dict_Costi_Finestre_Originale As New Dictionary(Of Integer, clCostoIntervento) 'quando ho sostituito la finestra
        ' Per window id, a copy of the shading cost rescaled to that window's surface and element
        ' count; filled only in the second pass, like the two dictionaries below.
        Dim dict_Costi_Finestre_Apertura As New Dictionary(Of Integer, clCostoIntervento) 'quando ho sostituito la schermatura
        Dim dict_Costi_Finestre_Chiusura As New Dictionary(Of Integer, clCostoIntervento) 'quando ho sostituito la chiusura
        Dim dict_Costi_Pellicole As New Dictionary(Of Integer, clCostoIntervento) 'quando ho sostituito le pellicole
        ' Window id to (surface, number of elements); its keys decide which windows the merge loop
        ' visits, and the first entry added for an id is the one kept.
        Dim dict_Sup_Nr_Finestre As New Dictionary(Of Integer, Tuple(Of Single, Integer))
        ' Plant GUID to the cost that is finally written onto that plant; seeded below with an
        ' empty cost for each active as-is plant.
        Dim dict_Costi_Centrali_Termiche As New Dictionary(Of String, clCostoIntervento)

        Dim ed = ClGlobal.edificio
        Dim pr = ClGlobal.prog
        ' Only plants active in the as-is state get a key here, and generator, pump, valve and UTA
        ' costs can only be attached to a plant through one of these keys.
        For Each centrale In ed.Get_CentraliTermiche_Attive(pr, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
            dict_Costi_Centrali_Termiche.Add(centrale.GUID, New clCostoIntervento)
        Next

        Dim file_db As String
        file_db = ClGlobal.File_DB
        Dim cn_new As SqlCeConnection = Nothing
        ' One connection is opened here, passed to every SettaCategoriaMiTE call and closed once
        ' the window costs are written.
        clHelperDBSqlCE.ApriConnessione(cn_new, file_db, True)
        Dim zone_rich = New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        ' Loads all heated zones without a filter; the collection stays usable after the
        ' connection closes and supplies both window surfaces and the floor areas per system.
        zone_rich.RetrieveFromDB(cn_new, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, True, False)

        ' First pass, applied whatever the category: window sizes and original window costs must
        ' exist before the shading, closure and film costs are spread over windows in the second
        ' pass.
        For Each sost As Sostituzione In Sostituzioni
            Select Case sost.Tipo
                Case E_TIPO_SOSTITUZIONES.E_STRUTTURA, E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                    Select Case sost.TipoStruttura
                        Case E_TIPO_STRUTTURAS.E_FINESTRA 'quando ho sostituito la finestra
                            ' Both the old and the new window id get the replacement's quantity
                            ' and element count, so a shading or closure later applied to either
                            ' id reuses these values instead of reading them from the zones.
                            If sost.IdPrima > 0 Then
                                If Not dict_Sup_Nr_Finestre.ContainsKey(sost.IdPrima) Then dict_Sup_Nr_Finestre.Add(sost.IdPrima, New Tuple(Of Single, Integer)(sost.CostoIntervento.Quantita, sost.CostoIntervento.NrElementi))
                            End If
                            If sost.IdDopo > 0 Then
                                If Not dict_Sup_Nr_Finestre.ContainsKey(sost.IdDopo) Then dict_Sup_Nr_Finestre.Add(sost.IdDopo, New Tuple(Of Single, Integer)(sost.CostoIntervento.Quantita, sost.CostoIntervento.NrElementi))
                                ' Only the new window receives the original replacement cost,
                                ' which becomes its base in the merge.
                                If Not dict_Costi_Finestre_Originale.ContainsKey(sost.IdDopo) Then dict_Costi_Finestre_Originale.Add(sost.IdDopo, sost.CostoIntervento.Clone)
                            End If
                        Case E_TIPO_STRUTTURAS.E_PARETE, E_TIPO_STRUTTURAS.E_COPERTURA, E_TIPO_STRUTTURAS.E_PORTA, E_TIPO_STRUTTURAS.E_PAVIMENTO, E_TIPO_STRUTTURAS.E_CASSONETTO, E_TIPO_STRUTTURAS.E_SOFFITTO
                            ' A positive IdDopo addresses an opaque structure, a negative one a
                            ' precalculated structure by its absolute value: for example -12
                            ' updates precalculated structure 12.
                            If sost.IdDopo > 0 Then clCollezioneOpache.SettaCategoriaMiTE(file_db, sost.IdDopo, sost.CostoIntervento, cn_new)
                            If sost.IdDopo < 0 Then clCollezionePrecalcolate.SettaCategoriaMiTE(file_db, Math.Abs(sost.IdDopo), sost.CostoIntervento, cn_new)
                        Case E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                            ' Ground-facing structures are updated only for positive ids.
                            If sost.IdDopo > 0 Then clCollezionePavimenti.SettaCategoriaMiTE(file_db, sost.IdDopo, sost.CostoIntervento, cn_new)

                        ' Thermal-bridge replacements have no MiTE effect here.
                        Case E_TIPO_STRUTTURAS.E_PONTE

                    End Select
                Case E_TIPO_SOSTITUZIONES.E_GENERATORE
                    ' The replacement's cost takes the place of the old plant's empty cost, as a
                    ' clone so that later pump and valve additions do not alter the replacement
                    ' itself; a GUID that is not an active plant is ignored.
                    If dict_Costi_Centrali_Termiche.ContainsKey(sost.GUIDCentraleDaSostuire) Then dict_Costi_Centrali_Termiche(sost.GUIDCentraleDaSostuire) = sost.CostoIntervento.Clone
                Case E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    If Not String.IsNullOrEmpty(sost.GUIDSolareTermico) Then
                        ' Solar systems receive the replacement's category and amounts directly in
                        ' memory, with no database write.
                        Dim solare As cl_SolareTermico = ClGlobal.edificio.SolariTermici.Find(sost.GUIDSolareTermico)
                        If Not solare Is Nothing Then
                            solare.CategoriaMiTE = sost.CostoIntervento.CategoriaMiTE
                            solare.CostoMiTE = sost.CostoIntervento.CostoMiTE
                            solare.CostoNonMiTE = sost.CostoIntervento.CostoNonMiTE
                            solare.IVA = sost.CostoIntervento.IVA
                        End If
                    End If
            End Select
        Next
        ' Second pass: replacements with category NC are ignored, and each shading, closure or
        ' film replacement becomes one cost per window it covers.
        For Each sost In Sostituzioni
            If sost.CostoIntervento.CategoriaMiTE = E_CATEGORIA_MITE.NC Then Continue For
            Select Case sost.Tipo
                Case E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                    ' Tutto covers every FINESTRA entry in the project's structure table, read
                    ' from index 1 to gb_numStrutture; otherwise Estensione lists the GUIDs of the
                    ' covered windows.
                    If sost.EstensioneIntervento = E_AZIONE_INTERVENTO.Tutto Then
                        Dim nr_strutture = ClGlobal.prog.IstanzaProprieta.gb_numStrutture
                        For j = 1 To nr_strutture 'propago ad ogni finestra la scherrmatura
                            Dim finestra = ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
                            If finestra.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                ' A window that got no sizes in the first pass takes its surface
                                ' and number of elements from the heated zones.
                                If Not dict_Sup_Nr_Finestre.ContainsKey(finestra.id) Then
                                    Dim sup = helperValutazioneMassimali.dammiSuperficie(finestra.id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    Dim nr = helperValutazioneMassimali.dammiNrDispersioni(finestra.id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    dict_Sup_Nr_Finestre.Add(finestra.id, New Tuple(Of Single, Integer)(sup, nr))
                                End If
                                ' When several replacements of the same kind cover a window, only
                                ' the first one reached is kept.
                                If Not dict_Costi_Finestre_Apertura.ContainsKey(finestra.id) Then
                                    dict_Costi_Finestre_Apertura.Add(finestra.id, sost.CostoIntervento.Clone)
                                    ' Quantity and count are set before CostoMiTE is read in the
                                    ' two lines below, so the ratio uses the clone's value after
                                    ' these assignments.
                                    dict_Costi_Finestre_Apertura(finestra.id).Quantita = dict_Sup_Nr_Finestre(finestra.id).Item1
                                    dict_Costi_Finestre_Apertura(finestra.id).NrElementi = dict_Sup_Nr_Finestre(finestra.id).Item2
                                    ' IVA and non-MiTE cost are scaled by this window's share of
                                    ' the MiTE cost: with IVA 220, total CostoMiTE 1000 and a
                                    ' window CostoMiTE of 250, the window gets IVA 55, and a
                                    ' CostoNonMiTE of 400 becomes 100.
                                    dict_Costi_Finestre_Apertura(finestra.id).IVA = sost.CostoIntervento.IVA * dict_Costi_Finestre_Apertura(finestra.id).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                    dict_Costi_Finestre_Apertura(finestra.id).CostoNonMiTE = sost.CostoIntervento.CostoNonMiTE * dict_Costi_Finestre_Apertura(finestra.id).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                End If
                            End If
                            finestra = Nothing
                        Next
                    Else
                        For Each str As String In sost.Estensione
                            Dim id_str = ClGlobal.prog.IstanzaProprieta.RecuperaStrutturaPerGUID(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, str, False).id
                            ' Only positive ids are processed.
                            If id_str > 0 Then
                                If Not dict_Sup_Nr_Finestre.ContainsKey(id_str) Then
                                    Dim sup = helperValutazioneMassimali.dammiSuperficie(id_str, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    Dim nr_Disp = helperValutazioneMassimali.dammiNrDispersioni(id_str, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    dict_Sup_Nr_Finestre.Add(id_str, New Tuple(Of Single, Integer)(sup, nr_Disp))
                                End If
                                If Not dict_Costi_Finestre_Apertura.ContainsKey(id_str) Then
                                    dict_Costi_Finestre_Apertura.Add(id_str, sost.CostoIntervento.Clone)
                                    dict_Costi_Finestre_Apertura(id_str).Quantita = dict_Sup_Nr_Finestre(id_str).Item1
                                    dict_Costi_Finestre_Apertura(id_str).NrElementi = dict_Sup_Nr_Finestre(id_str).Item2
                                    dict_Costi_Finestre_Apertura(id_str).IVA = sost.CostoIntervento.IVA * dict_Costi_Finestre_Apertura(id_str).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                    dict_Costi_Finestre_Apertura(id_str).CostoNonMiTE = sost.CostoIntervento.CostoNonMiTE * dict_Costi_Finestre_Apertura(id_str).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                End If
                            End If
                        Next
                    End If
                ' Closures use the same per-window scheme as shading, but fill their own
                ' dictionary.
                Case E_TIPO_SOSTITUZIONES.E_CHIUSURE
                    If sost.EstensioneIntervento = E_AZIONE_INTERVENTO.Tutto Then
                        Dim nr_strutture = ClGlobal.prog.IstanzaProprieta.gb_numStrutture
                        For j = 1 To nr_strutture 'propago ad ogni finestra la chiusura
                            Dim finestra = ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
                            If finestra.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                If Not dict_Sup_Nr_Finestre.ContainsKey(finestra.id) Then
                                    Dim sup = helperValutazioneMassimali.dammiSuperficie(finestra.id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    Dim nr = helperValutazioneMassimali.dammiNrDispersioni(finestra.id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    dict_Sup_Nr_Finestre.Add(finestra.id, New Tuple(Of Single, Integer)(sup, nr))
                                End If
                                If Not dict_Costi_Finestre_Chiusura.ContainsKey(finestra.id) Then
                                    dict_Costi_Finestre_Chiusura.Add(finestra.id, sost.CostoIntervento.Clone)
                                    dict_Costi_Finestre_Chiusura(finestra.id).Quantita = dict_Sup_Nr_Finestre(finestra.id).Item1
                                    dict_Costi_Finestre_Chiusura(finestra.id).NrElementi = dict_Sup_Nr_Finestre(finestra.id).Item2
                                    dict_Costi_Finestre_Chiusura(finestra.id).IVA = sost.CostoIntervento.IVA * dict_Costi_Finestre_Chiusura(finestra.id).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                    dict_Costi_Finestre_Chiusura(finestra.id).CostoNonMiTE = sost.CostoIntervento.CostoNonMiTE * dict_Costi_Finestre_Chiusura(finestra.id).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                End If
                            End If
                            finestra = Nothing
                        Next
                    Else
                        For Each str As String In sost.Estensione
                            Dim id_str = ClGlobal.prog.IstanzaProprieta.RecuperaStrutturaPerGUID(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, str, False).id
                            If id_str > 0 Then
                                If Not dict_Sup_Nr_Finestre.ContainsKey(id_str) Then
                                    Dim sup = helperValutazioneMassimali.dammiSuperficie(id_str, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    Dim nr_Disp = helperValutazioneMassimali.dammiNrDispersioni(id_str, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    dict_Sup_Nr_Finestre.Add(id_str, New Tuple(Of Single, Integer)(sup, nr_Disp))
                                End If
                                If Not dict_Costi_Finestre_Chiusura.ContainsKey(id_str) Then
                                    dict_Costi_Finestre_Chiusura.Add(id_str, sost.CostoIntervento.Clone)
                                    dict_Costi_Finestre_Chiusura(id_str).Quantita = dict_Sup_Nr_Finestre(id_str).Item1
                                    dict_Costi_Finestre_Chiusura(id_str).NrElementi = dict_Sup_Nr_Finestre(id_str).Item2
                                    dict_Costi_Finestre_Chiusura(id_str).IVA = sost.CostoIntervento.IVA * dict_Costi_Finestre_Chiusura(id_str).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                    dict_Costi_Finestre_Chiusura(id_str).CostoNonMiTE = sost.CostoIntervento.CostoNonMiTE * dict_Costi_Finestre_Chiusura(id_str).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                End If
                            End If
                        Next
                    End If
                ' Films use the same scheme; in the merge their category is not looked at.
                Case E_TIPO_SOSTITUZIONES.E_PELLICOLE
                    If sost.EstensioneIntervento = E_AZIONE_INTERVENTO.Tutto Then
                        Dim nr_strutture = ClGlobal.prog.IstanzaProprieta.gb_numStrutture
                        For j = 1 To nr_strutture 'propago ad ogni finestra la pellicola
                            Dim finestra = ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
                            If finestra.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                If Not dict_Sup_Nr_Finestre.ContainsKey(finestra.id) Then
                                    Dim sup = helperValutazioneMassimali.dammiSuperficie(finestra.id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    Dim nr = helperValutazioneMassimali.dammiNrDispersioni(finestra.id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    dict_Sup_Nr_Finestre.Add(finestra.id, New Tuple(Of Single, Integer)(sup, nr))
                                End If
                                If Not dict_Costi_Pellicole.ContainsKey(finestra.id) Then
                                    dict_Costi_Pellicole.Add(finestra.id, sost.CostoIntervento.Clone)
                                    dict_Costi_Pellicole(finestra.id).Quantita = dict_Sup_Nr_Finestre(finestra.id).Item1
                                    dict_Costi_Pellicole(finestra.id).NrElementi = dict_Sup_Nr_Finestre(finestra.id).Item2
                                    dict_Costi_Pellicole(finestra.id).IVA = sost.CostoIntervento.IVA * dict_Costi_Pellicole(finestra.id).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                    dict_Costi_Pellicole(finestra.id).CostoNonMiTE = sost.CostoIntervento.CostoNonMiTE * dict_Costi_Pellicole(finestra.id).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                End If
                            End If
                            finestra = Nothing
                        Next
                    Else
                        For Each str As String In sost.Estensione
                            Dim id_str = ClGlobal.prog.IstanzaProprieta.RecuperaStrutturaPerGUID(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, str, False).id
                            If id_str > 0 Then
                                If Not dict_Sup_Nr_Finestre.ContainsKey(id_str) Then
                                    Dim sup = helperValutazioneMassimali.dammiSuperficie(id_str, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    Dim nr_Disp = helperValutazioneMassimali.dammiNrDispersioni(id_str, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, zone_rich, String.Empty)
                                    dict_Sup_Nr_Finestre.Add(id_str, New Tuple(Of Single, Integer)(sup, nr_Disp))
                                End If
                                If Not dict_Costi_Pellicole.ContainsKey(id_str) Then
                                    dict_Costi_Pellicole.Add(id_str, sost.CostoIntervento.Clone)
                                    dict_Costi_Pellicole(id_str).Quantita = dict_Sup_Nr_Finestre(id_str).Item1
                                    dict_Costi_Pellicole(id_str).NrElementi = dict_Sup_Nr_Finestre(id_str).Item2
                                    dict_Costi_Pellicole(id_str).IVA = sost.CostoIntervento.IVA * dict_Costi_Pellicole(id_str).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                    dict_Costi_Pellicole(id_str).CostoNonMiTE = sost.CostoIntervento.CostoNonMiTE * dict_Costi_Pellicole(id_str).CostoMiTE / sost.CostoIntervento.CostoMiTE
                                End If
                            End If
                        Next
                    End If
            End Select
        Next
        ' Merge: every window with recorded sizes is visited, whether or not it was replaced.
        ' Closures are merged before shading, so a replaced window with both ends up as
        ' Serramento_Chiusura_Schermatura.
        For Each id_finestra In dict_Sup_Nr_Finestre.Keys
            Dim Costo_Apertura As Single = 0
            Dim dizionario_originario As clCostoIntervento
            If dict_Costi_Finestre_Originale.ContainsKey(id_finestra) Then
                dizionario_originario = dict_Costi_Finestre_Originale(id_finestra)
            Else
                ' With no window replacement, the base is a new empty cost that carries only the
                ' window's sizes.
                dizionario_originario = New clCostoIntervento
                dizionario_originario.Quantita = dict_Sup_Nr_Finestre(id_finestra).Item1
                dizionario_originario.NrElementi = dict_Sup_Nr_Finestre(id_finestra).Item2
            End If
            If dict_Costi_Pellicole.ContainsKey(id_finestra) Then
                Dim dizionario = dict_Costi_Pellicole(id_finestra)
                ' Film costs are always added as non-MiTE: IVA is summed, and both the MiTE and
                ' the non-MiTE cost go into CostoNonMiTE.
                dizionario_originario.IVA += dizionario.IVA
                dizionario_originario.CostoNonMiTE += dizionario.CostoNonMiTE + dizionario.CostoMiTE
                dizionario = Nothing
            End If
            If dict_Costi_Finestre_Chiusura.ContainsKey(id_finestra) Then
                Dim dizionario = dict_Costi_Finestre_Chiusura(id_finestra)
                ' A closure with category NonPrevisto is added as non-MiTE, like films; any other
                ' category adds its unit and element costs to the base's cost components.
                If dizionario.CategoriaMiTE = E_CATEGORIA_MITE.NonPrevisto Then
                    dizionario_originario.IVA += dizionario.IVA
                    dizionario_originario.CostoNonMiTE += dizionario.CostoNonMiTE + dizionario.CostoMiTE
                Else
                    ' Only a plain Serramento base is upgraded; any other base category is kept as
                    ' it is.
                    If dizionario_originario.CategoriaMiTE = E_CATEGORIA_MITE.Serramento Then
                        dizionario_originario.CategoriaMiTE = E_CATEGORIA_MITE.Serramento_Chiusura
                    End If
                    dizionario_originario.CostoUnitario += dizionario.CostoUnitario
                    dizionario_originario.CostoElemento += dizionario.CostoElemento
                    dizionario_originario.IVA += dizionario.IVA
                    dizionario_originario.CostoNonMiTE += dizionario.CostoNonMiTE
                End If
                dizionario = Nothing
            End If
            If dict_Costi_Finestre_Apertura.ContainsKey(id_finestra) Then
                Dim dizionario = dict_Costi_Finestre_Apertura(id_finestra)
                ' A shading with category NonPrevisto is added as non-MiTE and leaves the category
                ' and Costo_Apertura unchanged.
                If dizionario.CategoriaMiTE = E_CATEGORIA_MITE.NonPrevisto Then
                    dizionario_originario.IVA += dizionario.IVA
                    dizionario_originario.CostoNonMiTE += dizionario.CostoNonMiTE + dizionario.CostoMiTE
                Else
                    Select Case dizionario_originario.CategoriaMiTE
                        Case E_CATEGORIA_MITE.Serramento
                            dizionario_originario.CategoriaMiTE = E_CATEGORIA_MITE.Serramento_Schermatura
                        Case E_CATEGORIA_MITE.Serramento_Chiusura
                            dizionario_originario.CategoriaMiTE = E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura
                        Case Else
                            dizionario_originario.CategoriaMiTE = E_CATEGORIA_MITE.Schermatura
                    End Select
                    ' The shading's MiTE cost is not added to the base but passed separately as
                    ' Costo_Apertura to the write below.
                    Costo_Apertura = dizionario.CostoMiTE
                    dizionario_originario.IVA += dizionario.IVA
                    dizionario_originario.CostoNonMiTE += dizionario.CostoNonMiTE
                End If
                dizionario = Nothing
            End If
            ' Windows whose merged category is NC are not written; Costo_Apertura stays 0 unless a
            ' shading with a category other than NonPrevisto applied.
            If dizionario_originario.CategoriaMiTE <> E_CATEGORIA_MITE.NC Then clCollezioneFinestre.SettaCategoriaMiTE(file_db, id_finestra, dizionario_originario, Costo_Apertura, cn_new)
        Next
        ' All database writes are done; the remaining steps change only the in-memory plants.
        clHelperDBSqlCE.ChiudiDB(cn_new)
        cn_new = Nothing
        ' This is a sum of useful floor areas, not a power. Being a Single, it keeps each added
        ' system total as it is, fractions included.
        Dim pot_utile As Single = 0
        ' Key is a heating (SI_H) or hot-water (SI_W) system GUID; the value is the useful floor
        ' area of the superbonus units that use that system in the as-is state.
        Dim dict_Supcie_Utia_SI_H_W As New Dictionary(Of String, Single)
        For Each centrale In ClGlobal.edificio.Get_CentraliTermiche_Attive_H(ClGlobal.prog, "STATODIFATTO")
            If centrale.Serve_H Then
                ' Each system is summed once even if several plants point to it, and pot_utile
                ' grows only when a new key is added.
                If Not dict_Supcie_Utia_SI_H_W.ContainsKey(centrale.GUID_SI_H) Then
                    Dim sup_tot As Single = 0
                    For Each unita In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                        ' All zones of a unit count once the unit uses this system.
                        If unita.Get_Utilizza_Un_SI_H(zone_rich, centrale.GUID_SI_H, "STATODIFATTO") Then
                            For Each zona In zone_rich.Get_Zone_DiUI(unita.GUID)
                                sup_tot += zona.SupUtile
                            Next
                        End If
                    Next
                    dict_Supcie_Utia_SI_H_W.Add(centrale.GUID_SI_H, sup_tot)
                    pot_utile += sup_tot
                End If
            End If
            If centrale.Serve_W Then
                If Not dict_Supcie_Utia_SI_H_W.ContainsKey(centrale.GUID_SI_W) Then
                    Dim sup_tot As Single = 0
                    For Each unita In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                        If unita.Get_Utilizza_Un_SI_W(zone_rich, centrale.GUID_SI_W, "STATODIFATTO") Then
                            For Each zona In zone_rich.Get_Zone_DiUI(unita.GUID)
                                sup_tot += zona.SupUtile
                            Next
                        End If
                    Next
                    dict_Supcie_Utia_SI_H_W.Add(centrale.GUID_SI_W, sup_tot)
                    pot_utile += sup_tot
                End If
            End If
        Next

        ' Third pass: valve, metering, pump and UTA costs are added onto the plant costs; NC
        ' categories are skipped.
        For Each sost In Sostituzioni
            If sost.CostoIntervento.CategoriaMiTE = E_CATEGORIA_MITE.NC Then Continue For
            Select Case sost.Tipo
                Case E_TIPO_SOSTITUZIONES.E_VALVOLE, E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                    For Each centrale In ClGlobal.edificio.Get_CentraliTermiche_Attive_H(ClGlobal.prog, "STATODIFATTO")
                        ' A plant's share is the area of its heating system plus that of its
                        ' hot-water system. For example, costs of 800 MiTE and 200 non-MiTE with
                        ' IVA 100, and a plant with 60 of 100 m², add 600 to CostoNonMiTE and 60
                        ' to IVA.
                        Dim quota_sup As Single = 0
                        If centrale.Serve_H Then quota_sup += dict_Supcie_Utia_SI_H_W(centrale.GUID_SI_H)
                        If centrale.Serve_W Then quota_sup += dict_Supcie_Utia_SI_H_W(centrale.GUID_SI_W)
                        Dim pompe = dict_Costi_Centrali_Termiche(centrale.GUID)
                        ' With no area at all nothing is distributed, which avoids dividing by
                        ' zero.
                        If pot_utile > 0 Then
                            pompe.IVA += sost.CostoIntervento.IVA * quota_sup / pot_utile
                            pompe.CostoNonMiTE += (sost.CostoIntervento.CostoMiTE + sost.CostoIntervento.CostoNonMiTE) * quota_sup / pot_utile
                        End If
                        pompe = Nothing
                    Next
                Case E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                    ' A heating-side pump adds its whole cost to the plant as non-MiTE.
                    If Not String.IsNullOrEmpty(sost.GUIDSI_H_DaSostituire) Then
                        Dim sistema = ClGlobal.edificio.CentraliTermiche.Find_By_GUID_SI_H(sost.GUIDSI_H_DaSostituire, "STATODIFATTO")
                        If Not sistema Is Nothing Then
                            Dim pompe = dict_Costi_Centrali_Termiche(sistema.GUID)
                            pompe.IVA += sost.CostoIntervento.IVA
                            pompe.CostoNonMiTE += sost.CostoIntervento.CostoMiTE + sost.CostoIntervento.CostoNonMiTE
                            pompe = Nothing
                        End If
                    End If
                    ' A cooling-side pump adds its IVA and its unit, element and additional costs
                    ' to the matching components, instead of to CostoNonMiTE.
                    If Not String.IsNullOrEmpty(sost.GUIDSI_C_DaSostituire) Then
                        Dim sistema = ClGlobal.edificio.CentraliTermiche.Find_By_GUID_SI_C(sost.GUIDSI_C_DaSostituire, "STATODIFATTO")
                        If Not sistema Is Nothing Then
                            Dim pompe = dict_Costi_Centrali_Termiche(sistema.GUID)
                            pompe.IVA += sost.CostoIntervento.IVA
                            pompe.CostoUnitario += sost.CostoIntervento.CostoUnitario
                            pompe.CostoElemento += sost.CostoIntervento.CostoElemento
                            pompe.CostoAggiuntivo += sost.CostoIntervento.CostoAggiuntivo
                            pompe = Nothing
                        End If
                    End If
                Case E_TIPO_SOSTITUZIONES.E_UTA
                    ' The UTA is looked up by GUIDCentraleDaSostuire.
                    Dim UTA = ClGlobal.edificio.UTA.Find(sost.GUIDCentraleDaSostuire)
                    If Not UTA Is Nothing Then
                        ' Heating takes precedence: a UTA that serves both heating and cooling is
                        ' charged only to the heating plant, as non-MiTE.
                        If UTA.Serve_H Then
                            Dim sistema = ClGlobal.edificio.CentraliTermiche.Find_By_GUID_SI_H(UTA.GUID_SI_H, "STATODIFATTO")
                            If Not sistema Is Nothing Then
                                Dim pompe = dict_Costi_Centrali_Termiche(sistema.GUID)
                                pompe.IVA += sost.CostoIntervento.IVA
                                pompe.CostoNonMiTE += sost.CostoIntervento.CostoMiTE + sost.CostoIntervento.CostoNonMiTE
                                pompe = Nothing
                            End If
                        ElseIf UTA.Serve_C Then
                            Dim sistema = ClGlobal.edificio.CentraliTermiche.Find_By_GUID_SI_C(UTA.GUID_SI_C, "STATODIFATTO")
                            If Not sistema Is Nothing Then
                                Dim pompe = dict_Costi_Centrali_Termiche(sistema.GUID)
                                pompe.IVA += sost.CostoIntervento.IVA
                                pompe.CostoUnitario += sost.CostoIntervento.CostoUnitario
                                pompe.CostoElemento += sost.CostoIntervento.CostoElemento
                                pompe.CostoAggiuntivo += sost.CostoIntervento.CostoAggiuntivo
                                pompe = Nothing
                            End If
                        End If
                    End If
                ' Films and shading were already merged into the window costs, so nothing is done
                ' here.
                Case E_TIPO_SOSTITUZIONES.E_PELLICOLE

                Case E_TIPO_SOSTITUZIONES.E_SCHERMATURE

            End Select

        Next
        ' Fourth pass, after all additions: each new plant gets a clone of its replaced plant's
        ' cost, so the pump, valve and UTA costs attached to the old plant carry over.
        For Each sost In Sostituzioni
            Select Case sost.Tipo
                Case E_TIPO_SOSTITUZIONES.E_GENERATORE
                    ' A new plant GUID that is not yet in the dictionary gets a key first, so that
                    ' the assignment below can overwrite it.
                    If Not dict_Costi_Centrali_Termiche.ContainsKey(sost.GUIDCentraleNuova) Then dict_Costi_Centrali_Termiche.Add(sost.GUIDCentraleNuova, Nothing)
                    dict_Costi_Centrali_Termiche(sost.GUIDCentraleNuova) = dict_Costi_Centrali_Termiche(sost.GUIDCentraleDaSostuire).Clone
            End Select
        Next
        ' Writes each entry onto the plant with that GUID in CentraliTermiche; this lookup is not
        ' limited to active plants, so new plants are written as well.
        For Each id_centrale In dict_Costi_Centrali_Termiche.Keys
            Dim centrale = ClGlobal.edificio.CentraliTermiche.Find(id_centrale)
            If Not centrale Is Nothing Then
                Dim sostitiuzione = dict_Costi_Centrali_Termiche(id_centrale)
                centrale.CategoriaMiTE = sostitiuzione.CategoriaMiTE
                ' NC is never stored on a plant; it is written as NonPrevisto.
                If centrale.CategoriaMiTE = E_CATEGORIA_MITE.NC Then centrale.CategoriaMiTE = E_CATEGORIA_MITE.NonPrevisto
                centrale.CostoMiTE = sostitiuzione.CostoMiTE
                centrale.CostoNonMiTE = sostitiuzione.CostoNonMiTE
                centrale.IVA = sostitiuzione.IVA
                sostitiuzione = Nothing
            End If
        Next
    End Sub
End Class
End Namespace
