' Builds the building's plants from the generator choices the wizard gathered earlier, as one long
' method of the form's partial class. It can first clear the existing plants. It then loads the
' heated zones that belong to the building's housing units and maps each unit's GUID to its zone
' GUIDs; for each generator, that map decides which units get a plant of their own. Next it walks
' every chosen generator type in a fixed order: it creates W, H and C circuits through the Crea*
' helpers and, when a circuit is created, its central, after first resetting shared dictionaries
' such as dizioTemp. Solar thermal comes last and reads centrals and dizioTemp values filled
' during the earlier sections, and the method ends by saving zone branches and sending a usage
' statistic.
Imports ArchiviUI.clWizardImpianti_Generatore
Imports ArchiviUI.clWizardImpianti_Generatori
Imports ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports System.Data.SqlServerCe
Imports System.Math
Imports System.Collections.Generic
Imports System.Linq
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal

Partial Public Class frmWizardImpianti_WizardCircuiti
    Inherits RensaTra.LogicalForm

    'in CreaImpianti vengono create le centrali in base alle scelte effettuate in precedenza.
    'per ogni centrale   : 
    '   -1 si creano gli impianti aeraulici, compresi quelli UTA
    '   -2 quindi si creano gli impianti idronici puri
    '   -3 alla fine ci sara' la creazione della Centrale
    '      riguardo solo al caso in cui il generatore serve gia' clima, questo comporta che il circuito acs possa non essere idronico ma aeraulico.

    Private Sub CreaImpianti()

        'Se ho ricaricato un file .tltw 
        ' 1. cancello prima tutti gli impianti che esistevano già
        ' 2. Cancello il danno prodotto dalla modifica del CtrprincipaleImpianti che non prevede la possibilita' di ricaricare un file .tltw dopo aver preso dal database la prima volta
        On Error Resume Next
        ' When the Impianto flag asks for it, every existing plant is removed through the helper
        ' before rebuilding, passing the current building, project and temp folder with all five
        ' Boolean flags False and Nothing. Because On Error Resume Next is active for the whole
        ' method, a runtime error in this or any later statement moves execution on to the next
        ' statement instead of leaving the method.
        If Impianto.EliminaTuttiGliImpianti Then
            clWizardImpianti_Helper.CancellaTutto(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, False, False, False, False, False, Nothing)
        End If

        ' All heated zones are read from the database with no filter into a temporary collection.
        ' Only those linked to this building's housing units are copied into the ZoneRiscaldate
        ' field below, and that field is the collection whose branches are saved at the end of the
        ' method.
        Dim tempZoneRiscaldate = New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        tempZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, False, False)

        'Inizializzo le zone riscaldate
        ZoneRiscaldate = New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        ' Kept zones follow the order of the units, not the database order. For units U1 then U2
        ' and temporary zones Z(U2), Z(U1), the result is Z(U1), Z(U2). A zone whose GUID_UI
        ' matches no unit of the building is dropped, and the Continue For only skips to the next
        ' zone of the inner loop.
        For Each u As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            For index_clZonaRiscaldata = 0 To tempZoneRiscaldate.Count - 1
                If Not tempZoneRiscaldate(index_clZonaRiscaldata).GUID_UI = u.GUID Then Continue For
                ZoneRiscaldate.Add(tempZoneRiscaldate(index_clZonaRiscaldata))
            Next
        Next

        ' Integer flag passed to CreaCircuitoW. Each section sets it to 1 or 0 before the W
        ' circuit and writes 0 again before the H and C circuits, so this method itself only ever
        ' sets it to 1 right before a W call.
        Dim boolProduzioneACS As Integer = 0
        ' Passed to every CreaCentrale* call. It is reset to 0 at the start of each generator-type
        ' section, and this method's own code never increments it.
        Dim indice_Centrale As Integer = 0
        Dim uiC As UnitàImmobiliare = Nothing
        ' Maps a housing unit GUID to the GUIDs of its zones, read from the project's gb_Zone
        ' array, which is walked from 1 to gb_numZone. A unit with no zones gets no key at all.
        ' Each generator's Connessioni.TryGetConnessione is later given a unit's list to decide
        ' whether that unit receives its own plant.
        Dim ConnessioniUIZone As New Dictionary(Of String, List(Of String))
        For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            Dim GUID_UI As String = ClGlobal.edificio.UnitàImmobiliari(i).GUID
            For z = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                ' Example: with units A and B and zones 1 to 3, where zones 1 and 3 belong to A,
                ' the map ends as A -> [zone1, zone3] and has no entry for B.
                If Not ClGlobal.prog.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR = GUID_UI Then Continue For
                If Not ConnessioniUIZone.ContainsKey(GUID_UI) Then ConnessioniUIZone.Add(GUID_UI, New List(Of String))
                ConnessioniUIZone(GUID_UI).Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(z).GUIDZona)
            Next
        Next

        'Reset dei Dic per creare gli impianti
        dizioTemp = New Dictionary(Of String, Single)
        ' Both dictionaries are emptied before any circuit is created. Nothing in this method adds
        ' to dizioTemp, so the values the solar thermal section later reads for a central GUID
        ' must be stored by the circuit or central helpers called in between.
        DizionarioGUIDRevIdro = New Dictionary(Of String, String)

        'TuttoAria
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.Tuttaria) Then
            ' uiC is reset to Nothing here, once per generator type, and again before the unit
            ' loop of each generator, so a whole-building generator never receives the uiC left
            ' by the last unit visited.
            uiC = Nothing
            indice_Centrale = 0
            ' Only the Tuttaria, AriaPrimaria and VRFVRV sections clear this project flag; every
            ' other generator type leaves it as it was.
            ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = False
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_TuttaAria

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                ' When the connection is not CENTRALE_IDENTICA, the range is -1 to -1. The body
                ' then runs once with uiC set to Nothing, which builds one plant for the whole
                ' building. With CENTRALE_IDENTICA it runs once per housing unit, and a unit is
                ' skipped when the generator is not connected to its zones.
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' The W circuit gets 1 only when hot water is centralised for the building,
                    ' the project has IsLombardia set, and the generator's services are W, HW or
                    ' HCW; otherwise it gets 0. For example, a HCW generator in a centralised
                    ' Lombardia building gets 1, and the same generator with CENTRALIZZATO_ACS
                    ' False gets 0. Which services count differs from section to section.
                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W Or gen.Servizi = E_SERVIZI.HW Or gen.Servizi = E_SERVIZI.HCW), 1, 0))

                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                    End If
                    boolProduzioneACS = 0
                    'Creazione circuito H
                    If gen.ServeH AndAlso CreaCircuitoAeraulicoH(gen, False, boolProduzioneACS, uiC) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, gen.UTA)
                    'Creazione circuito C
                    If gen.ServeC AndAlso CreaCircuitoAeraulicoC(gen, False, boolProduzioneACS, uiC) Then CreaCentraleC(gen, indice_Centrale, uiC, False)

                Next
            Next
        End If

        'Aria primaria
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.AriaPrimaria) Then
            uiC = Nothing
            indice_Centrale = 0
            ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = False
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_AriaPrimaria

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W Or gen.Servizi = E_SERVIZI.HW Or gen.Servizi = E_SERVIZI.HCW), 1, 0))


                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                    End If

                    'Creazione circuito H
                    boolProduzioneACS = 0
                    ' AriaPrimaria first builds a water-based H circuit and creates the H central
                    ' only when that succeeds. On the next line it always adds an air-based H
                    ' circuit with True as its second argument; the Boolean result of that second
                    ' call is ignored, so it never creates a central.
                    If gen.ServeH AndAlso CreaCircuitoIdronicoH_HW(gen, boolProduzioneACS, uiC) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, gen.UTA)
                    If gen.ServeH Then CreaCircuitoAeraulicoH(gen, True, boolProduzioneACS, uiC)
                    'Creazione circuito C
                    If gen.ServeC AndAlso CreaCircuitoIdronicoC(gen, boolProduzioneACS, uiC) Then CreaCentraleC(gen, indice_Centrale, uiC, False)
                    ' Cooling uses the same pairing: a water-based C circuit that may create the C
                    ' central, then an air-based C circuit with True whose result is discarded.
                    If gen.ServeC Then CreaCircuitoAeraulicoC(gen, True, boolProduzioneACS, uiC)

                Next
            Next
        End If

        'VRF/VRV
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.VRFVRV) Then
            uiC = Nothing
            indice_Centrale = 0
            ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = False
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_VRFVRV

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    'Creazione circuito H
                    boolProduzioneACS = 0
                    ' VRFVRV creates only direct circuits, with interior-wall radiators as
                    ' emission system for H and air-supply terminals for C. It is the only section
                    ' that passes True, True as the trailing flags of the direct helpers. No W
                    ' circuit is built, so the boolProduzioneACS reset above does not reach these
                    ' calls.
                    If gen.ServeH AndAlso CreaCircuitoDirettoH(gen, uiC, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna, True, True) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, gen.UTA)
                    'Creazione circuito C
                    If gen.ServeC AndAlso CreaCircuitoDirettoC(gen, uiC, cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria, True, True) Then CreaCentraleC(gen, indice_Centrale, uiC, False)

                Next
            Next
        End If

        'Split
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.Split) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Split

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' One pass per terminal. With numTerminali = 3, the H and C circuits, and
                    ' their centrals when the circuits are created, are attempted three times for
                    ' the same unit. A numTerminali of 0 or less runs no pass, so nothing is built
                    ' for that unit.
                    For indice As Integer = 1 To gen.numTerminali
                        ' gen.GUID is overwritten with a fresh GUID before each terminal, so the
                        ' three passes in the example above see three different values. After the
                        ' loop, gen holds the GUID of the last terminal, not the one it came in
                        ' with.
                        gen.GUID = System.Guid.NewGuid.ToString()
                        'Creazione circuito H
                        boolProduzioneACS = 0
                        ' Split passes gen.UTA to CreaCentraleH_HW as the air sections do, while
                        ' the later direct and water-based sections pass False.
                        If gen.ServeH AndAlso CreaCircuitoDirettoH(gen, uiC, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna, False, False) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, gen.UTA)
                        'Creazione circuito C
                        If gen.ServeC AndAlso CreaCircuitoDirettoC(gen, uiC, cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria, False, False) Then CreaCentraleC(gen, indice_Centrale, uiC, False)
                    Next
                Next
            Next
        End If

        'Caldaia
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.Caldaia) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Caldaie

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' Here the ACS flag counts only W and HW services. HCW does not count, unlike
                    ' in Tuttaria, AriaPrimaria and the water-based branches of PDC and Geotermia.
                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W Or gen.Servizi = E_SERVIZI.HW), 1, 0))

                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                    End If

                    'Creazione circuito H
                    boolProduzioneACS = 0
                    ' Caldaia only creates water-based heating circuits after the W circuit, with
                    ' no cooling branch, and its H central gets False in place of gen.UTA.
                    If gen.ServeH AndAlso CreaCircuitoIdronicoH_HW(gen, boolProduzioneACS, uiC) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)
                Next
            Next
        End If

        'Boiler
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.BoilerElettrico) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Boiler

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' In the BoilerElettrico section only W-only generators raise the ACS flag,
                    ' and the section creates nothing but the W circuit and, for W-only
                    ' generators, its central.
                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W), 1, 0))

                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                    End If
                Next
            Next
        End If

        'ScaldaAcquaGasGasolio
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.ScaldaAcquaGasGasolio) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_ScaldaAcqua_GasGasolio

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' This section mirrors the BoilerElettrico one: a W circuit only, with the ACS
                    ' flag raised solely for W-only generators.
                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W), 1, 0))

                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                    End If
                Next
            Next
        End If

        'ScaldaAcquaPDC
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.ScaldaAcquaPDC) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_ScaldaAcqua_pdc

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' Same pattern as the two preceding sections, so a generator without ServeW
                    ' produces nothing for the unit.
                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W), 1, 0))

                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                    End If

                Next
            Next
        End If

        'Biomassa
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.Biomassa) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Biomassa

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' Biomassa follows the Caldaia pattern exactly: a W circuit with the ACS flag
                    ' for W or HW, then a water-based H circuit whose central gets False.
                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W Or gen.Servizi = E_SERVIZI.HW), 1, 0))

                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                    End If

                    'Creazione circuito H
                    boolProduzioneACS = 0
                    If gen.ServeH AndAlso CreaCircuitoIdronicoH_HW(gen, boolProduzioneACS, uiC) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)

                Next
            Next
        End If

        'PDC
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.PDC) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_PDC

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If


                    ' gen.diretto selects between two paths. The direct path builds H and C
                    ' circuits with no W circuit and no ACS flag. The water-based path builds a W
                    ' circuit, a water-based H circuit and a water-based C circuit.
                    If gen.diretto Then

                        'Creazione circuito H
                        If gen.ServeH AndAlso CreaCircuitoDirettoH(gen, uiC, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna, False, False) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)
                        'Creazione circuito C
                        If gen.ServeC AndAlso CreaCircuitoDirettoC(gen, uiC, cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria, False, False) Then CreaCentraleC(gen, indice_Centrale, uiC, False)

                    Else

                        ' In the water-based branch HCW also counts for the ACS flag.
                        boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W Or gen.Servizi = E_SERVIZI.HW Or gen.Servizi = E_SERVIZI.HCW), 1, 0))

                        'Creazione circuito W
                        If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                            'Creo una centrale
                            If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                        End If

                        'Creazione circuito H
                        boolProduzioneACS = 0
                        If gen.ServeH AndAlso CreaCircuitoIdronicoH_HW(gen, boolProduzioneACS, uiC) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)
                        'Creazione circuito C
                        If gen.ServeC AndAlso CreaCircuitoIdronicoC(gen, boolProduzioneACS, uiC) Then CreaCentraleC(gen, indice_Centrale, uiC, False)
                    End If

                Next
            Next
        End If

        'Ibrido
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.Ibrido) Then
            uiC = Nothing
            indice_Centrale = 0

            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_ibridi

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' Ibrido uses the water-based path with both H and C circuits. Unlike PDC it
                    ' has no direct branch, and only W and HW count for the ACS flag.
                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W Or gen.Servizi = E_SERVIZI.HW), 1, 0))

                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                    End If


                    'Creazione circuito H
                    boolProduzioneACS = 0
                    If gen.ServeH AndAlso CreaCircuitoIdronicoH_HW(gen, boolProduzioneACS, uiC) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)
                    'Creazione circuito C
                    If gen.ServeC AndAlso CreaCircuitoIdronicoC(gen, boolProduzioneACS, uiC) Then CreaCentraleC(gen, indice_Centrale, uiC, False)
                Next
            Next
        End If

        'Macchine Frigo
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.MacchinaFrigo) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_MacchineFrigo


                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' In the direct branch the C circuit is attempted without testing gen.ServeC,
                    ' whereas the water-based branch below checks it first; neither branch creates
                    ' W or H circuits.
                    If gen.diretto Then
                        'Creazione circuito C
                        If CreaCircuitoDirettoC(gen, uiC, cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria, False, False) Then CreaCentraleC(gen, indice_Centrale, uiC, False)
                    Else

                        'Creazione circuito C
                        boolProduzioneACS = 0
                        If gen.ServeC AndAlso CreaCircuitoIdronicoC(gen, boolProduzioneACS, uiC) Then CreaCentraleC(gen, indice_Centrale, uiC, False)
                    End If
                Next
            Next
        End If

        'Geotermia
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.Geotermia) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_PDCGEO
                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' Geotermia repeats the PDC logic: direct circuits when gen.diretto is set,
                    ' otherwise W, water-based H and water-based C, with HCW counted for the ACS
                    ' flag.
                    If gen.diretto Then
                        'Creazione circuito H
                        If gen.ServeH AndAlso CreaCircuitoDirettoH(gen, uiC, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna, False, False) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)
                        'Creazione circuito C
                        If gen.ServeC AndAlso CreaCircuitoDirettoC(gen, uiC, cl_Ramificazione_C.E_CATEGORIE_TERMINALI.Terminali_per_immissione_di_aria, False, False) Then CreaCentraleC(gen, indice_Centrale, uiC, False)
                    Else

                        boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W Or gen.Servizi = E_SERVIZI.HW Or gen.Servizi = E_SERVIZI.HCW), 1, 0))

                        'Creazione circuito W
                        If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                            'Creo una centrale
                            If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                        End If

                        'Creazione circuito H
                        boolProduzioneACS = 0
                        If gen.ServeH AndAlso CreaCircuitoIdronicoH_HW(gen, boolProduzioneACS, uiC) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)
                        'Creazione circuito C
                        If gen.ServeC AndAlso CreaCircuitoIdronicoC(gen, boolProduzioneACS, uiC) Then CreaCentraleC(gen, indice_Centrale, uiC, False)
                    End If
                Next
            Next
        End If

        'CaminoStufa
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.CaminoStufa) Then
            uiC = Nothing
            indice_Centrale = 0
            ' Each connected unit, or the whole building, gets one direct H circuit with
            ' interior-wall radiators. ServeH is not consulted and numTerminali is not used, so
            ' there is a single circuit per pass.
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_CaminoStufa

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    'Creazione circuito H
                    If CreaCircuitoDirettoH(gen, uiC, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna, False, False) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)

                Next
            Next
        End If

        'TermoConvettoreGas
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.TermoconvettoreGas) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_termoconvettori

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' Loops once per terminal without changing gen.GUID, unlike Split, so each
                    ' pass hands the same generator object to CreaCircuitoDirettoH with
                    ' Termoconvettori as emission system.
                    For indice As Integer = 1 To gen.numTerminali
                        'Creazione circuito H
                        If CreaCircuitoDirettoH(gen, uiC, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori, False, False) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)
                    Next

                Next
            Next
        End If

        'TermoConvettoreElettrico
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.TermoconvettoreElettrico) Then
            uiC = Nothing
            indice_Centrale = 0

            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_radiatioriEl

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' Same per-terminal loop as the TermoconvettoreGas section, with
                    ' Riscaldatori_ad_infrarossi_2013 as emission system, over the generators in
                    ' generatori_radiatioriEl.
                    For indice As Integer = 1 To gen.numTerminali
                        'Creazione circuito H
                        If CreaCircuitoDirettoH(gen, uiC, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Riscaldatori_ad_infrarossi_2013, False, False) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)
                    Next

                Next
            Next
        End If

        'AriaCalda
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.AriaCalda) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_AriaCalda

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' AriaCalda also loops per terminal, but uses interior-wall radiators as
                    ' emission system, the same value the VRFVRV, Split, PDC and Geotermia direct
                    ' H calls use.
                    For indice As Integer = 1 To gen.numTerminali
                        'Creazione circuito H
                        If CreaCircuitoDirettoH(gen, uiC, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna, False, False) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)
                    Next
                Next
            Next
        End If

        'Teleriscaldamento
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.Teleriscaldamento) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Teleriscaldamenti

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    ' Teleriscaldamento, and MicroCogenerazione below, follow the Caldaia pattern:
                    ' a W circuit with the ACS flag for W or HW, then a water-based H circuit.
                    ' Neither builds cooling circuits.
                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W Or gen.Servizi = E_SERVIZI.HW), 1, 0))
                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)
                    End If

                    'Creazione circuito H
                    boolProduzioneACS = 0
                    If gen.ServeH AndAlso CreaCircuitoIdronicoH_HW(gen, boolProduzioneACS, uiC) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)

                Next
            Next
        End If

        'Cogeneratore
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.MicroCogenerazione) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Cogeneratori

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    boolProduzioneACS = CInt(IIf(ClGlobal.edificio.CENTRALIZZATO_ACS AndAlso ClGlobal.prog.IsLombardia AndAlso
                            (gen.Servizi = E_SERVIZI.W Or gen.Servizi = E_SERVIZI.HW), 1, 0))
                    'Creazione circuito W
                    If gen.ServeW AndAlso CreaCircuitoW(gen, boolProduzioneACS, uiC) Then

                        'Creo una centrale
                        If gen.Servizi = E_SERVIZI.W Then CreaCentraleW(gen, indice_Centrale, uiC)

                    End If

                    'Creazione circuito H
                    boolProduzioneACS = 0
                    If gen.ServeH AndAlso CreaCircuitoIdronicoH_HW(gen, boolProduzioneACS, uiC) Then CreaCentraleH_HW(gen, indice_Centrale, uiC, False)

                Next
            Next
        End If

        'Fotovoltaico
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.Fotovoltaico) Then
            uiC = Nothing
            indice_Centrale = 0
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_SolareFotovoltaico
                ' Fotovoltaico generators build no circuits or centrals. In CENTRALE_IDENTICA mode
                ' each connected unit receives its own plant, numbered from 1 in unit order and
                ' counting only connected units; for example, units A, B and C with B not
                ' connected give A -> 1 and C -> 2. Any other connection creates a single plant
                ' with an empty unit GUID and index -1.
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    Dim indiceImpianto As Integer = 1
                    For index = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                        uiC = ClGlobal.edificio.UnitàImmobiliari(index)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                        CreaUnImpiantoFotovoltaico(gen, uiC.GUID, indiceImpianto)
                        indiceImpianto += 1
                    Next
                Else
                    CreaUnImpiantoFotovoltaico(gen, "", -1)
                End If
            Next
        End If

        'SolareTermico
        If Impianto.generatori_Scelte.Contains(E_GENERATORI.SolareTermico) Then
            uiC = Nothing
            indice_Centrale = 0
            ' Declared outside the generator loop, but both are reassigned for every unit pass
            ' before they are used.
            Dim GUIDNuovaCentraleTemp = ""
            Dim accumulo As cl_Accumulo = Nothing
            For Each gen As clWizardImpianti_Generatore In Impianto.generatori_SolareTermico

                Dim idxUIsTemp = -1
                Dim idxUIsFine = -1
                ' The stored connection is replaced by the one getConnessione returns for the
                ' central named in CentraleSolareTermico. Whether the loop below runs per unit or
                ' once for the whole building therefore follows that central, not the generator's
                ' own earlier setting.
                gen.connessione = getConnessione(gen.CentraleSolareTermico)
                If gen.connessione = E_CONNESSIONE.CENTRALE_IDENTICA Then
                    idxUIsTemp = 0
                    idxUIsFine = ClGlobal.edificio.UnitàImmobiliari.Count - 1
                End If
                uiC = Nothing
                For indice_ui = idxUIsTemp To idxUIsFine
                    If Not indice_ui < 0 Then
                        uiC = ClGlobal.edificio.UnitàImmobiliari(indice_ui)
                        If Not gen.Connessioni.TryGetConnessione(ConnessioniUIZone(uiC.GUID)) Then Continue For
                    End If

                    'Creazione centrale idronica
                    GUIDNuovaCentraleTemp = gen.CentraleSolareTermico
                    ' The key is the solar central's GUID, suffixed with an underscore and the
                    ' unit GUID in per-unit mode. Example: central C1 and unit U7 give C1_U7,
                    ' while the whole-building pass uses C1 unchanged. The same key indexes
                    ' CentraliTermiche, dizioAccumuli, dizioXMLGen and dizioTemp below.
                    If uiC IsNot Nothing Then GUIDNuovaCentraleTemp &= "_" & uiC.GUID


                    'Creazione solare termico
                    Dim solare = New cl_SolareTermico()

                    solare.boolServoH = gen.ServeH
                    solare.boolServoW = gen.ServeW
                    solare.Stato = "STATODIFATTO"
                    solare.Nome = gen.Nome
                    Dim GUIDSistemaIdronicoH = String.Empty
                    ' For a collector serving H, a central with the computed GUID is expected in
                    ' CentraliTermiche, and its H hydronic system GUID is copied onto the
                    ' collector. When ServeH is False the field stays empty.
                    If gen.ServeH Then GUIDSistemaIdronicoH = ClGlobal.edificio.CentraliTermiche.Find(GUIDNuovaCentraleTemp).GUID_SI_H
                    solare.GUID_SI_H = GUIDSistemaIdronicoH
                    Dim GUIDSistemaIdronicoW = String.Empty
                    ' Same lookup for W; a collector serving both H and W reads both system GUIDs
                    ' from the same central.
                    If gen.ServeW Then GUIDSistemaIdronicoW = ClGlobal.edificio.CentraliTermiche.Find(GUIDNuovaCentraleTemp).GUID_SI_W
                    solare.GUID_SI_W = GUIDSistemaIdronicoW
                    ' The collector is added to the building before its accumulator is resolved.
                    ' solare.GUID_ACCUMULO is only filled at the end of this pass, just before
                    ' registraSuFileSolare.
                    ClGlobal.edificio.SolariTermici.Add(solare)

                    'Creazione cl_Accumulo
                    solare.boolHoAccumulo = True
                    'Ho appena aggiunto un nuovo accumulo al collettore solare
                    'Controllo se l'accumulo già esisteva. se è già stato impostato come accumulo centrale allora cerco quello e lo imposto, altrimenti lo creo
                    accumulo = Nothing
                    ' dizioAccumuli and dizioXMLGen are not reset in this method. An accumulator
                    ' already registered for this central is reused only when the central's
                    ' serialized record names the same accumulator id as the generator's
                    ' idAccumulo.
                    If dizioAccumuli.ContainsKey(GUIDNuovaCentraleTemp) Then
                        'Deserializzo in modo da avere le proprietà della centrale
                        'guidGeneratoreBase|integerTipoGenerali|integerGUIDAccumulo
                        Dim guidGeneratoreCentrale As String = dizioXMLGen(GUIDNuovaCentraleTemp).Split("|"c)(0)
                        Dim integertipoGen As Integer = CInt(dizioXMLGen(GUIDNuovaCentraleTemp).Split("|"c)(1))
                        Dim integerGUIDAccumulo As Integer = CInt(dizioXMLGen(GUIDNuovaCentraleTemp).Split("|"c)(2))
                        ' When the ids differ, accumulo stays Nothing and a new accumulator is
                        ' created below, even though the central has one in dizioAccumuli.
                        If integerGUIDAccumulo = gen.idAccumulo Then
                            'Prendo l'accumulo
                            accumulo = dizioAccumuli(GUIDNuovaCentraleTemp)
                            'Faccio i set del generatore
                            'qui faccio la DeSerializzazione hardcoded
                            '1	clCogeneratore
                            '2	clGeneratore_Biomassa
                            '3	clGeneratore_EnergiaElettrica
                            '4	clGeneratore_Gas_CombustibileFossile
                            '5   clPompaDiCalore
                            '6   cl_SolareTermico - Non c'è bisogno di rimetterla come generatore centrale. 
                            '                   Il Dizionario dovrebbe contenere in quel caso Nothing e non serve fare l'istruzione che segue
                            '                   Anzi male che vada scrive ancora una volta ovvero è innocua!
                            Dim integerTipoGeneratore As Integer = CInt(dizioXMLGen(GUIDNuovaCentraleTemp).Split("|"c)(3))
                            ' Each case from 1 to 5 loads the central's generator from its XML,
                            ' clears boolHoAccumulo_2013 and saves it back under the same GUID, so
                            ' the generator no longer records an accumulator of its own once that
                            ' accumulator is reused for the collector. Case 6, and any value
                            ' outside 1 to 6, leaves the XML untouched.
                            Select Case integerTipoGeneratore
                                Case 1
                                    Dim generatore As New clCogeneratori(ClGlobal.folderTemp, GUIDNuovaCentraleTemp, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                                    generatore.CaricaDaXML(guidGeneratoreCentrale, GUIDNuovaCentraleTemp)
                                    generatore.boolHoAccumulo_2013 = False
                                    generatore.SalvaXML(guidGeneratoreCentrale)
                                Case 2
                                    Dim generatore As New clGeneratore_Biomassa(ClGlobal.folderTemp, GUIDNuovaCentraleTemp, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                                    generatore.CaricaDaXML(guidGeneratoreCentrale, GUIDNuovaCentraleTemp)
                                    generatore.boolHoAccumulo_2013 = False
                                    generatore.SalvaXML(guidGeneratoreCentrale)
                                Case 3
                                    Dim generatore As New clGeneratore_EnergiaElettrica(ClGlobal.folderTemp, GUIDNuovaCentraleTemp, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                                    generatore.CaricaDaXML(guidGeneratoreCentrale, GUIDNuovaCentraleTemp)
                                    generatore.boolHoAccumulo_2013 = False
                                    generatore.SalvaXML(guidGeneratoreCentrale)
                                Case 4
                                    Dim generatore As New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, GUIDNuovaCentraleTemp, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, 2000)
                                    generatore.CaricaDaXML(guidGeneratoreCentrale, GUIDNuovaCentraleTemp)
                                    generatore.boolHoAccumulo_2013 = False
                                    generatore.SalvaXML(guidGeneratoreCentrale)
                                Case 5
                                    Dim generatore As New clPompaDiCalore(ClGlobal.folderTemp, GUIDNuovaCentraleTemp, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                                    generatore.CaricaDaXML(guidGeneratoreCentrale, GUIDNuovaCentraleTemp)
                                    generatore.boolHoAccumulo_2013 = False
                                    generatore.SalvaXML(guidGeneratoreCentrale)
                                Case 6
                            End Select
                        End If
                    End If
                    ' A reused accumulator is not added to ClGlobal.edificio.Accumuli again; only
                    ' a freshly created one is. The settings below are then written onto either
                    ' kind, overwriting most of what a reused one held.
                    If accumulo Is Nothing Then
                        'Se non ho trovato il dizionario ne faccio uno nuovo.
                        'Creare cl_Accumulo e aggiungere agli accumuli
                        accumulo = New cl_Accumulo()
                        ClGlobal.edificio.Accumuli.Add(accumulo)
                    End If
                    accumulo.Tipo = cl_Accumulo.E_TIPO.Centrale
                    ' The name is assigned through GetNomeNuovo on every pass, so a reused
                    ' accumulator also loses its earlier name.
                    accumulo.Nome = ClGlobal.edificio.Accumuli.GetNomeNuovo("")
                    ' Servizio is set in three steps, and the last matching rule wins: H alone
                    ' gives H, W alone gives W, and both give HW. With neither, Servizio,
                    ' GUIDCentrale and the system GUIDs keep the values the accumulator already
                    ' had.
                    If gen.ServeH Then
                        accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        accumulo.GUID_SI_H = solare.GUID_SI_H
                        accumulo.GUIDCentrale = GUIDNuovaCentraleTemp
                    End If
                    If gen.ServeW Then
                        accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        accumulo.GUID_SI_W = solare.GUID_SI_W
                        accumulo.GUIDCentrale = GUIDNuovaCentraleTemp
                    End If
                    If gen.ServeH AndAlso gen.ServeW Then
                        accumulo.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    End If
                    accumulo.IDdb = gen.idAccumulo
                    accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 = True
                    accumulo.Stato = "STATODIFATTO"
                    accumulo.Kboll = gen.kboll
                    ' Vbu_2013 is forced to 0, so boolPresenteBackup_2013 always ends False, and
                    ' the integration type is set to NonUsato.
                    accumulo.Vbu_2013 = 0
                    accumulo.boolPresenteBackup_2013 = accumulo.Vbu_2013 > 0
                    accumulo.TipoIntegrazione_2013 = cl_Accumulo.E_TIPO_INTEGRAZIONE.NonUsato
                    accumulo.VolumeAccumulo = gen.volAccumulo
                    ' Installation maps to location: CENTRALE to Centrale_Termica, INTERNO to
                    ' Ambiente_Climatizzato and ESTERNO to Ambiente_Non_Climatizzato. Any other
                    ' value leaves Ubicazione_2013 unchanged.
                    Select Case gen.installazione
                        Case E_INSTALLAZIONE.CENTRALE
                            accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Centrale_Termica
                        Case E_INSTALLAZIONE.INTERNO
                            accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                        Case E_INSTALLAZIONE.ESTERNO
                            accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato
                    End Select
                    ' Teta_s is only written when dizioTemp has a value for this central. A W-only
                    ' collector gets 60. Otherwise the value is capped at 60, so 45 stays 45 and
                    ' 70 becomes 60. Without a dizioTemp entry, Teta_s keeps the accumulator's
                    ' current value.
                    If dizioTemp.ContainsKey(GUIDNuovaCentraleTemp) Then
                        If Not gen.ServeH And gen.ServeW Then
                            accumulo.Teta_s = 60
                        Else
                            accumulo.Teta_s = Min(60, dizioTemp(GUIDNuovaCentraleTemp))
                        End If

                    End If
                    ' Teta_s_HW_2013 is cleared first, then set with the same cap of 60 only when
                    ' the collector serves both H and W.
                    accumulo.Teta_s_HW_2013 = 0
                    If gen.ServeH And gen.ServeW Then
                        accumulo.Teta_s_HW_2013 = Min(60, dizioTemp(GUIDNuovaCentraleTemp))
                    End If
                    solare.GUID_ACCUMULO = accumulo.GUID
                    ' registraSuFileSolare is called once per unit pass, after the collector's
                    ' accumulator GUID has been set.
                    registraSuFileSolare(solare, gen)
                Next
            Next
        End If

        'Creo i sottoinsiemi
        For Each z In ZoneRiscaldate
            ' Called for every zone kept at the start, whether or not any generator section built
            ' a circuit for its unit, and only after all sections, solar thermal included, have
            ' run.
            z.Salva_Ramificazioni_2013()
        Next

        'Statistica
        Dim st As String = ""
        ' The statistic tag is built as the current file statistic, a dash, then smart- when
        ' CtrWizardImpianti_Wizard1.perAPESmart is True, then Impianto.getStat(). Example: f, True
        ' and g give WIZ-IMP-f-smart-g, which is sent with the project's moduloStat and the two
        ' Abilitazione values.
        st = ClGlobal.getStatFileCorrente()
        st &= "-"
        If CtrWizardImpianti_Wizard1.perAPESmart Then st &= "smart-"
        st &= Impianto.getStat()
        Statistica.Stat_Funzione(prog.moduloStat, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong, "WIZ-IMP-" & st)
    End Sub


End Class
