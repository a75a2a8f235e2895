' Validates the building's plant configuration and rebuilds it for a building without a plant,
' working on the calculation class's shared building, zone lists and problem list. The check
' routines append serious calculation errors, or a ventilation warning, to gestioneProblematiche
' when a service marked autonomous has fewer systems than units, or when one system feeds zones of
' more than one unit. For a building without a plant,
' Epix5_CONFIGURA_Legge90_EdificioSenzaImpianto first removes the systems and plant rooms of the
' service's plant state and creates new ones, then clears and rebuilds each zone's branches so
' they point at the new systems. Systems must exist before branches are built, because branch
' creation reads the active systems and pairs them with units by position. Every routine runs
' under On Error Resume Next, so a failing statement is skipped and the rest continues.
Imports TERMOLOG.Archivi.Edificio


Partial Public Class cl11300_2017
    Inherits cl11300
    ''' <summary>
    ''' Checks heating, then hot water, then cooling, each only when that service is not
    ''' centralized. For a service, too few systems gives one error and skips the per-system check.
    ''' Otherwise each system is traced through the zones that use it: the first zone's unit GUID is
    ''' stored, and any later zone on another unit produces one error for that system.
    ''' </summary>
    Private Sub Epix11_Controllo_SistemiImpiantistici_Autonomo()
        On Error Resume Next
        ' With zero or one unit there is nothing to split, so the method returns here and none of
        ' the three services are checked.
        If Edificio.UnitàImmobiliari.Count <= 1 Then Exit Sub

        If Edificio.CENTRALIZZATO_Riscaldamento = False Then
            ' Example: 3 units and 2 heating systems gives 2 < 3 and one error. With 3 or more
            ' systems the code goes on to the per-system check.
            If Me.SistemiImpiantistici_H.Count < Edificio.UnitàImmobiliari.Count Then
                Dim oErrore As New TERMOLOG.Strumenti.clErrore
                oErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.ERRORE
                oErrore.Descrizione = "L´impianto di Riscaldamento è indicato autonomo, ma hai inserito un solo sistema impiantistico e un solo sistema di generazione." &
                                        " Per calcolare correttamente un impianto autonomo devi introdurre tanti sistemi impiantistici e di generazione quante sono le unità immobiliari." &
                                        " Ti consigliamo di ricreare l´impianto con wizard."
                oErrore.Grave = True
                oErrore.ErroreDiCalcolo = True
                oErrore.Suggerimento = String.Empty

                gestioneProblematiche.Add(oErrore)
                oErrore = Nothing
            Else
                For Each oSistemaImpiantistico As TERMOLOG.Archivi.cl_SistemaImpiantistico In Me.SistemiImpiantistici_H
                    ' Reset for each system, so the unit comparison never carries over from the
                    ' previous system.
                    Dim sUI As String = String.Empty
                    For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                        ' Only zones that use this system in the current heating plant state take
                        ' part in the check.
                        If oZR.Get_Utilizza_Un_SI_H(oSistemaImpiantistico.GUID, Me.StatoIMPIANTO_H) = True Then
                            If String.IsNullOrEmpty(sUI) = True Then
                                sUI = oZR.GUID_UI
                            Else
                                If sUI <> oZR.GUID_UI Then
                                    Dim oErrore As New TERMOLOG.Strumenti.clErrore
                                    oErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.ERRORE
                                    oErrore.Descrizione = String.Format("L´impianto di Riscaldamento è indicato autonomo, ma il sistema impiantistico [{0}] è collegato a più unità immobiliari." &
                                                                        " Un impianto autonomo serve infatti un'unica unità immobiliare. Se l'impianto serve invece più unità modifica l'impostazione nel menu Relazione su 'Centralizzato'.", oSistemaImpiantistico.Nome)
                                    oErrore.Grave = True
                                    oErrore.ErroreDiCalcolo = True
                                    oErrore.Suggerimento = String.Empty

                                    gestioneProblematiche.Add(oErrore)
                                    oErrore = Nothing
                                    ' Leaves only the zone loop, so each system reports at most
                                    ' one error and the outer loop goes on to the next system.
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            End If
        End If
        ' The hot water check is skipped when the project has no hot water plant. The count is
        ' compared with UI_ACS, the units that have hot water, rather than with all units.
        If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False Then
            If Edificio.CENTRALIZZATO_ACS = False Then
                If Me.SistemiImpiantistici_W.Count < Edificio.UnitàImmobiliari.UI_ACS(Me.progettoCorrente).Count Then
                    Dim oErrore As New TERMOLOG.Strumenti.clErrore
                    oErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.ERRORE
                    oErrore.Descrizione = "L´impianto di ACS è indicato autonomo, ma hai inserito un solo sistema impiantistico e un solo sistema di generazione." &
                                                " Per calcolare correttamente un impianto autonomo devi introdurre tanti sistemi impiantistici e di generazione quante sono le unità immobiliari." &
                                                " Ti consigliamo di ricreare l´impianto con wizard."
                    oErrore.Grave = True
                    oErrore.ErroreDiCalcolo = True
                    oErrore.Suggerimento = String.Empty

                    gestioneProblematiche.Add(oErrore)
                    oErrore = Nothing
                Else
                    For Each oSistemaImpiantistico As TERMOLOG.Archivi.cl_SistemaImpiantistico In Me.SistemiImpiantistici_W
                        Dim sUI As String = String.Empty
                        ' Zones are taken from ZoneConACS here, not from the heated zones.
                        For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneConACS
                            If oZR.Get_Utilizza_Un_SI_W(oSistemaImpiantistico.GUID, Me.StatoIMPIANTO_W) = True Then
                                If String.IsNullOrEmpty(sUI) = True Then
                                    sUI = oZR.GUID_UI
                                Else
                                    If sUI <> oZR.GUID_UI Then
                                        Dim oErrore As New TERMOLOG.Strumenti.clErrore
                                        oErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.ERRORE
                                        oErrore.Descrizione = String.Format("L´impianto di ACS è indicato autonomo, ma il sistema impiantistico [{0}] è collegato a più unità immobiliari." &
                                                                            " Un impianto autonomo serve infatti un'unica unità immobiliare. Se l'impianto serve invece più unità modifica l'impostazione nel menu Relazione su 'Centralizzato'.", oSistemaImpiantistico.Nome)
                                        oErrore.Grave = True
                                        oErrore.ErroreDiCalcolo = True
                                        oErrore.Suggerimento = String.Empty

                                        gestioneProblematiche.Add(oErrore)
                                        oErrore = Nothing
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        End If
        ' Same scheme for cooling, using the units returned by UI_Raffrescate and the zones in
        ' ZoneRaffrescate.
        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            If Edificio.CENTRALIZZATO_Raffrescamento = False Then
                If Me.SistemiImpiantistici_C.Count < Edificio.UnitàImmobiliari.UI_Raffrescate(Me.progettoCorrente).Count Then
                    Dim oErrore As New TERMOLOG.Strumenti.clErrore
                    oErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.ERRORE
                    oErrore.Descrizione = "L´impianto di Raffrescamento è indicato autonomo, ma hai inserito un solo sistema impiantistico e un solo sistema di generazione." &
                                                " Per calcolare correttamente un impianto autonomo devi introdurre tanti sistemi impiantistici e di generazione quante sono le unità immobiliari." &
                                                " Ti consigliamo di ricreare l´impianto con wizard."
                    oErrore.Grave = True
                    oErrore.ErroreDiCalcolo = True
                    oErrore.Suggerimento = String.Empty

                    gestioneProblematiche.Add(oErrore)
                    oErrore = Nothing
                Else
                    For Each oSistemaImpiantistico As TERMOLOG.Archivi.cl_SistemaImpiantistico In Me.SistemiImpiantistici_C
                        Dim sUI As String = String.Empty
                        For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRaffrescate
                            If oZR.Get_Utilizza_Un_SI_C(oSistemaImpiantistico.GUID, Me.StatoIMPIANTO_C) = True Then
                                If String.IsNullOrEmpty(sUI) = True Then
                                    sUI = oZR.GUID_UI
                                Else
                                    If sUI <> oZR.GUID_UI Then
                                        Dim oErrore As New TERMOLOG.Strumenti.clErrore
                                        oErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.ERRORE
                                        oErrore.Descrizione = String.Format("L´impianto di Raffrescamento è indicato autonomo, ma il sistema impiantistico [{0}] è collegato a più unità immobiliari." &
                                                                            " Un impianto autonomo serve infatti un'unica unità immobiliare. Se l'impianto serve invece più unità modifica l'impostazione nel menu Relazione su 'Centralizzato'.", oSistemaImpiantistico.Nome)
                                        oErrore.Grave = True
                                        oErrore.ErroreDiCalcolo = True
                                        oErrore.Suggerimento = String.Empty

                                        gestioneProblematiche.Add(oErrore)
                                        oErrore = Nothing
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds a non-serious calculation warning when ventilation is declared for the project but
    ''' every heated zone has all-natural ventilation. The warning is also added when there are no
    ''' heated zones, because the flag then stays False.
    ''' </summary>
    Private Sub Epix13_Controllo_VentilazioneMeccanicaZR()
        On Error Resume Next
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = True Then Exit Sub

        Dim VentMeccImpostato = False
        For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
            ' One zone with non-natural ventilation is enough, so the search stops at the first
            ' one.
            If oZR.Ventilazione2013_TutteNaturali = False Then
                VentMeccImpostato = True
                Exit For
            End If
        Next
        If VentMeccImpostato = False Then
            Dim oErrore As New TERMOLOG.Strumenti.clErrore
            oErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.WARNING
            oErrore.Descrizione = "Hai indicato nel menu Relazione la presenza della ventilazione meccanica ma in nessuna unità immobiliare risulta attivo questo servizio. Controlla i dati"
            oErrore.Grave = False
            oErrore.ErroreDiCalcolo = True
            oErrore.Suggerimento = String.Empty
            gestioneProblematiche.Add(oErrore)
            oErrore = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Removes the systems and then the plant rooms of one service in the given plant state. Only
    ''' the H and W values act; any other service value removes nothing.
    ''' </summary>
    Private Sub Epix5_Cancella_CT_SI(ByVal STATO As String, ByVal Servizio As TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)
        On Error Resume Next
        Select Case Servizio
            Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Me.Edificio.Remove_SistemiImpiantistici_H(STATO)
                Me.Edificio.Remove_CentraliTermiche(STATO, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Me.Edificio.Remove_SistemiImpiantistici_W(STATO)
                Me.Edificio.Remove_CentraliTermiche(STATO, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
        End Select
    End Sub
    ''' <summary>
    ''' Clears the branches of the given state in every heated zone. Hot water branches are also
    ''' cleared from ZoneRiscaldate, the same list the creation routines add them to.
    ''' </summary>
    Private Sub Epix5_Cancella_Ramificazioni(ByVal STATO As String, ByVal Servizio As TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)
        On Error Resume Next
        Select Case Servizio
            Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                    oZR.Remove_Ramificazioni_H(STATO)
                Next
            Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                    oZR.Remove_Ramificazioni_W(STATO)
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Each flag is handled on its own, heating before hot water. Inside a service the order is:
    ''' delete systems, create systems, delete branches, create branches. With soloRamificazioni
    ''' True, the existing systems are kept and only the branches are rebuilt against the systems
    ''' already active.
    ''' </summary>
    Private Sub Epix5_CONFIGURA_Legge90_EdificioSenzaImpianto(ByVal senzaH As Boolean, ByVal senzaW As Boolean, ByVal soloRamificazioni As Boolean)
        On Error Resume Next
        If senzaH = True Then
            If soloRamificazioni = False Then
                Epix5_Cancella_CT_SI(Me.StatoIMPIANTO_H, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                Epix5_CONFIGURA_H_Legge90_EdificioSenzaImpianto_Creazione_CT_SI()
            End If
            Epix5_Cancella_Ramificazioni(Me.StatoIMPIANTO_H, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            Epix5_CONFIGURA_H_Legge90_EdificioSenzaImpianto_Creazione_Ramificazioni()
        End If

        If senzaW = True Then
            If soloRamificazioni = False Then
                Epix5_Cancella_CT_SI(Me.StatoIMPIANTO_W, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
                Epix5_CONFIGURA_W_Legge90_EdificioSenzaImpianto_Creazione_CT_SI()
            End If
            Epix5_Cancella_Ramificazioni(Me.StatoIMPIANTO_W, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
            Epix5_CONFIGURA_W_Legge90_EdificioSenzaImpianto_Creazione_Ramificazioni()
        End If

    End Sub
    ''' <summary>
    ''' When centralized, creates one hot water system with its plant room. Otherwise it makes one
    ''' identical call per unit, so N units give N systems. The loop variable is not used, and the
    ''' returned GUIDs are ignored.
    ''' </summary>
    Private Sub Epix5_CONFIGURA_W_Legge90_EdificioSenzaImpianto_Creazione_CT_SI()
        On Error Resume Next
        If Edificio.CENTRALIZZATO_ACS = True Then
            Epix5_CONFIGURA_W_Legge90_EdificioSenzaImpianto_CT_SI()
        Else
            'SISTEMI NON COSTRUZIONI (una x ogni UI)
            For Each oUI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Me.Edificio.UnitàImmobiliari
                Epix5_CONFIGURA_W_Legge90_EdificioSenzaImpianto_CT_SI()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Heating counterpart: one system when centralized, otherwise one per unit, created by
    ''' identical calls.
    ''' </summary>
    Private Sub Epix5_CONFIGURA_H_Legge90_EdificioSenzaImpianto_Creazione_CT_SI()
        On Error Resume Next
        If Edificio.CENTRALIZZATO_Riscaldamento = True Then
            Epix5_CONFIGURA_H_Legge90_EdificioSenzaImpianto_CT_SI()
        Else
            'SISTEMI NON COSTRUZIONI (una x ogni UI)
            For Each oUI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Me.Edificio.UnitàImmobiliari
                Epix5_CONFIGURA_H_Legge90_EdificioSenzaImpianto_CT_SI()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Links heated zones to hot water systems and marks each linked zone as having hot water.
    ''' Centralized: every zone is linked to the first active system. Autonomous: only zones whose
    ''' unit matches are linked.
    ''' </summary>
    Private Sub Epix5_CONFIGURA_W_Legge90_EdificioSenzaImpianto_Creazione_Ramificazioni()
        On Error Resume Next

        If Edificio.CENTRALIZZATO_ACS = True Then
            ' Needs at least one active hot water system in the current state; Creazione_CT_SI
            ' provides it when it runs first.
            Dim nomeID As String = Me.Edificio.Get_SistemiImpiantistici_W_Attivi(Me.StatoIMPIANTO_W).Item(0).GUID
            For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                oZR.boolACSassente = False
                Dim oRAM As New TERMOLOG.Archivi.cl_Ramificazione_W(nomeID)
                ' Receives the zone's branch count taken before the Add, which counts any branches
                ' that remain from other states.
                oRAM.Configura_EdificioSenzaImpianto(oZR.Ramificazioni_W.Count)
                oZR.Ramificazioni_W.Add(oRAM)
            Next

        Else
            Dim ColSI As TERMOLOG.Archivi.cl_Collezione_SistemaImpiantistico_W = Me.Edificio.Get_SistemiImpiantistici_W_Attivi(Me.StatoIMPIANTO_W)
            ' Pairs the i-th unit with the i-th active system by position. Example: units U0, U1
            ' with systems S0, S1 send U0's zones to S0 and U1's zones to S1. The active list
            ' needs at least as many entries as there are units.
            For i As Integer = 0 To Me.Edificio.UnitàImmobiliari.Count - 1
                Dim nomeID As String = ColSI.Item(i).GUID
                For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                    If oZR.GUID_UI = Me.Edificio.UnitàImmobiliari(i).GUID Then
                        oZR.boolACSassente = False
                        Dim oRAM As New TERMOLOG.Archivi.cl_Ramificazione_W(nomeID)
                        oRAM.Configura_EdificioSenzaImpianto(oZR.Ramificazioni_W.Count)
                        oZR.Ramificazioni_W.Add(oRAM)
                    End If
                Next
            Next

        End If
    End Sub
    ''' <summary>
    ''' Heating counterpart of the hot water branch builder. It first clears the priority flag in
    ''' all heated zones. Each branch is configured with the zone's net mean height, classification
    ''' and current branch count.
    ''' </summary>
    Private Sub Epix5_CONFIGURA_H_Legge90_EdificioSenzaImpianto_Creazione_Ramificazioni()
        On Error Resume Next


        For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
            oZR.boolSI_H_ConPriorita = False
        Next

        If Edificio.CENTRALIZZATO_Riscaldamento = True Then
            ' Centralized heating: all heated zones share the first active heating system.
            Dim nomeID As String = Me.Edificio.Get_SistemiImpiantistici_H_Attivi(Me.StatoIMPIANTO_H).Item(0).GUID
            For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                Dim oRAM As New TERMOLOG.Archivi.cl_Ramificazione_H(nomeID)
                oRAM.Configura_EdificioSenzaImpianto(oZR.HMediaNetta, oZR.Classificazione, oZR.Ramificazioni_H.Count)
                oZR.Ramificazioni_H.Add(oRAM)
            Next

        Else
            Dim ColSI As TERMOLOG.Archivi.cl_Collezione_SistemaImpiantistico_H = Me.Edificio.Get_SistemiImpiantistici_H_Attivi(Me.StatoIMPIANTO_H)
            ' Same positional pairing of unit and active system as for hot water.
            For i As Integer = 0 To Me.Edificio.UnitàImmobiliari.Count - 1
                Dim nomeID As String = ColSI.Item(i).GUID
                For Each oZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                    If oZR.GUID_UI = Me.Edificio.UnitàImmobiliari(i).GUID Then
                        Dim oRAM As New TERMOLOG.Archivi.cl_Ramificazione_H(nomeID)
                        oRAM.Configura_EdificioSenzaImpianto(oZR.HMediaNetta, oZR.Classificazione, oZR.Ramificazioni_H.Count)
                        oZR.Ramificazioni_H.Add(oRAM)
                    End If
                Next
            Next

        End If
    End Sub
    ''' <summary>
    ''' Creates a complete hot water chain for a building without a plant. The chain is a system, a
    ''' plant room bound to that system's GUID, a proportioning factor of 1 keyed by the plant
    ''' room's GUID, and a generator stored in folderTemp as a database record plus an XML file.
    ''' Returns the new system's GUID.
    ''' </summary>
    Private Function Epix5_CONFIGURA_W_Legge90_EdificioSenzaImpianto_CT_SI() As String
        On Error Resume Next
        Dim oSI As New TERMOLOG.Archivi.cl_SistemaImpiantistico_W
        oSI.Configura_EdificioSenzaImpianto(Edificio)
        ' The system is added to the building before the plant room is configured, and the plant
        ' room receives the system's GUID.
        Edificio.SistemiImpiantistici_W.Add(oSI)

        Dim oCT As New Archivi.cl_CentraleTermica
        oCT.Configura_EdificioSenzaImpianto(Edificio, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W, oSI.GUID)
        Edificio.CentraliTermiche.Add(oCT)

        ' Registers a factor of 1 for this plant room's GUID in FattoriDiProporzionamento.
        Me.FattoriDiProporzionamento.Add(oCT.GUID, 1)

        Dim oGEN As New TERMOLOG.Archivi.clGeneratore_Legge90_SenzaImpianto(folderTemp, oCT.GUID, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
        Dim clDB As New TERMOLOG.Archivi.clGeneratore_DB(folderTemp)
        clDB.Configura_EdificioSenzaImpianto(oCT.GUID, oGEN.NomeGeneratore)
        ' The record must be written first, because SalvaXML on the next line uses the GUID_XML of
        ' this database record.
        clDB.writeOnDB(Nothing)
        oGEN.SalvaXML(clDB.GUID_XML)
        clDB = Nothing
        Epix5_CONFIGURA_W_Legge90_EdificioSenzaImpianto_CT_SI = oSI.GUID
        oSI = Nothing
    End Function
    ''' <summary>
    ''' Heating counterpart: builds the system, plant room, proportioning factor and generator
    ''' record with XML in the same order, and returns the system GUID.
    ''' </summary>
    Private Function Epix5_CONFIGURA_H_Legge90_EdificioSenzaImpianto_CT_SI() As String
        On Error Resume Next
        Dim oSI As New TERMOLOG.Archivi.cl_SistemaImpiantistico_H
        oSI.Configura_EdificioSenzaImpianto(Edificio)
        Edificio.SistemiImpiantistici_H.Add(oSI)

        Dim oCT As New Archivi.cl_CentraleTermica
        oCT.Configura_EdificioSenzaImpianto(Edificio, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, oSI.GUID)
        Edificio.CentraliTermiche.Add(oCT)

        Me.FattoriDiProporzionamento.Add(oCT.GUID, 1)

        Dim oGEN As New TERMOLOG.Archivi.clGeneratore_Legge90_SenzaImpianto(folderTemp, oCT.GUID, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        Dim clDB As New TERMOLOG.Archivi.clGeneratore_DB(folderTemp)
        clDB.Configura_EdificioSenzaImpianto(oCT.GUID, oGEN.NomeGeneratore)
        clDB.writeOnDB(Nothing)
        oGEN.SalvaXML(clDB.GUID_XML)
        clDB = Nothing
        Epix5_CONFIGURA_H_Legge90_EdificioSenzaImpianto_CT_SI = oSI.GUID
        oSI = Nothing
    End Function
    ''' <summary>
    ''' Loads the electric energy fuel from the database by name. It is cached in iCombustibili only
    ''' when the record was found (Id above zero) and the key is not already there, so repeated
    ''' calls never add a duplicate key.
    ''' </summary>
    Private Sub Epix5_CaricaCombustibileEnergiaElettrica_Accessori()
        On Error Resume Next
        Dim Combustibile As New TERMOLOG.Archivi.clCombustibile
        Combustibile.readFromDB("Energia elettrica", Nothing)
        If Combustibile.Id > 0 Then
            If Not Me.iCombustibili.ContainsKey("Energia elettrica") Then
                Me.iCombustibili.Add("Energia elettrica", Combustibile)
            End If
        End If
        Combustibile = Nothing
    End Sub

End Class
