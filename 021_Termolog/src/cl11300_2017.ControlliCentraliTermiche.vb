' Checks how plant systems for heating (H), hot water (W) and cooling (C) are wired to thermal
' centrals, air-handling units and zones, and adds placeholder air ducts to cooling systems. Each
' check walks the inherited collections CentraliTermiche, SistemiImpiantistici_H, _W and _C and
' the zone lists, reading the active configuration through StatoIMPIANTO_H, _W and _C. Problems
' are not thrown: each is recorded as a clErrore marked ErroreDiCalcolo and appended to
' gestioneProblematiche. Every routine runs under On Error Resume Next, so a failing statement is
' skipped and the check carries on. Cooling checks are bypassed when
' progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 is set.
Imports Termolog.Strumenti
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio

Partial Public Class cl11300_2017
	Inherits cl11300

#Region "Controlli vari"


#Region "CENTRI RICEZIONE e DISTRIBUZIONE"


#Region "eps_5"


    ''' <summary>
    ''' 1 solo centro di ricezione e 1 centro di distribuzione.
    ''' Per ogni zona posso modellare 2 canali fittizi, 1 di mandata ed 1 di ripresa:
    ''' che sono messi in parallelo e che rappresentano quindi un canale reale.
    ''' </summary>
    Private Sub Epix5_Controllo_UTA_CentraliTermiche_per_Servizio_1_a_1_TuboSec(ByVal SI_C As cl_SistemaImpiantistico_C, ByVal immissione As Boolean, ByVal estrazione As Boolean)
        ' Any runtime error jumps to the next statement, so a failing property or lookup on one
        ' zone does not stop the remaining zones from being processed, and the error itself is not
        ' reported.
        On Error Resume Next
        ' True asks about supply placeholders and False about extraction ones, matching the
        ' argument passed to Get_Tubo_Primario_Principale below for each direction.
        Dim haFittiziImmissione As Boolean = SI_C.DistribuzioneAeraulica.Tubazioni.HaTubiSecondariFittizi(True)
        Dim haFittiziEstrazione As Boolean = SI_C.DistribuzioneAeraulica.Tubazioni.HaTubiSecondariFittizi(False)
        ' Walks every cooled zone and every cooling branch active in StatoIMPIANTO_C. Only
        ' branches whose GUID_SI equals this system produce ducts, so one duct per enabled
        ' direction is created for each matching branch.
        For Each ZNR In ZoneRaffrescate
            For Each Ramificazione_C In ZNR.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                If SI_C.GUID = Ramificazione_C.GUID_SI Then
                    ' The check uses the placeholders present before this run, so every served
                    ' zone gets its own duct.
                    If immissione And Not haFittiziImmissione Then
                        ' Supply placeholder: a non-main duct owned by this system, typed
                        ' PrimarioRamificato and laid in parallel, with a logical connection,
                        ' manual application, zero flow q, and very small length, section and
                        ' thickness. It stands for the zone link with token geometry.
                        Dim canaleFittizio As New clTubazione_Aria
                        canaleFittizio.bool_Canale_Di_SI_Principale = False
                        canaleFittizio.Appartenenza = clTubazione_Aria.E_APPARTENENZA.Di_SI
                        canaleFittizio.GUID_appartenenza = SI_C.GUID
                        canaleFittizio.Descrizione = My.Resources.Canale_fittizio_di_distribuzio
                        canaleFittizio.boolCondottaRettangolare = True
                        canaleFittizio.boolCondutturaIsolata = False
                        canaleFittizio.Tipologia = clTubazione_Aria.E_Tipologia.PrimarioRamificato
                        canaleFittizio.Disposizione = clTubazione_Aria.E_Disposizione.Parallelo
                        canaleFittizio.cmbColorazioneCanale = clTubazione_Aria.E_Colorazione_Canale.Default
                        canaleFittizio.Lunghezza = 0.001
                        canaleFittizio.DiametroInterno = 1
                        canaleFittizio.boolRicavaDiametroInterno = False
                        canaleFittizio.ConnessioneLogica = True
                        canaleFittizio.cmbApplicazioni = clTubazione_Aria.E_Applicazioni.Manuale
                        canaleFittizio.q = 0.0#
                        canaleFittizio.ID_ZNR_Serra = 0
                        canaleFittizio.v = 4
                        canaleFittizio.base = 0.001
                        canaleFittizio.altezza = 0.001
                        canaleFittizio.Spessore = 0.0001
                        canaleFittizio.LambdaD = 1
                        canaleFittizio.DiametroEsternoEquivalente = 0.001
                        canaleFittizio.U = 1

                        ' Each placeholder is tied to the one zone of the current iteration.
                        canaleFittizio.listaID_ZoneClimatizzate.Add(ZNR.Id)
                        ' The duct's GUID is registered in the supply main primary duct's list of
                        ' zone distribution ducts before the duct joins the system's collection,
                        ' so both the main duct and the collection refer to it.
                        SI_C.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(True).listaGUID_Canali_di_distribuzione_alla_zona.Add(canaleFittizio.GUID)
                        SI_C.DistribuzioneAeraulica.Tubazioni.Add(canaleFittizio)
                    End If

                    ' The extraction placeholder uses the same property values as the supply one,
                    ' with two differences: Tipologia is PrimarioAnulare, and it is registered on
                    ' the extraction main duct, which is found with False.
                    If estrazione And Not haFittiziEstrazione Then
                        Dim canaleFittizio As New clTubazione_Aria
                        canaleFittizio.bool_Canale_Di_SI_Principale = False
                        canaleFittizio.Appartenenza = clTubazione_Aria.E_APPARTENENZA.Di_SI
                        canaleFittizio.GUID_appartenenza = SI_C.GUID
                        canaleFittizio.Descrizione = My.Resources.Canale_fittizio_di_distribuzio
                        canaleFittizio.boolCondottaRettangolare = True
                        canaleFittizio.boolCondutturaIsolata = False
                        canaleFittizio.Tipologia = clTubazione_Aria.E_Tipologia.PrimarioAnulare
                        canaleFittizio.Disposizione = clTubazione_Aria.E_Disposizione.Parallelo
                        canaleFittizio.cmbColorazioneCanale = clTubazione_Aria.E_Colorazione_Canale.Default
                        canaleFittizio.Lunghezza = 0.001
                        canaleFittizio.DiametroInterno = 1
                        canaleFittizio.boolRicavaDiametroInterno = False
                        canaleFittizio.cmbApplicazioni = clTubazione_Aria.E_Applicazioni.Manuale
                        canaleFittizio.q = 0.0#
                        canaleFittizio.ID_ZNR_Serra = 0
                        canaleFittizio.ConnessioneLogica = True
                        canaleFittizio.v = 4
                        canaleFittizio.base = 0.001
                        canaleFittizio.altezza = 0.001
                        canaleFittizio.Spessore = 0.0001
                        canaleFittizio.LambdaD = 1
                        canaleFittizio.DiametroEsternoEquivalente = 0.001
                        canaleFittizio.U = 1

                        canaleFittizio.listaID_ZoneClimatizzate.Add(ZNR.Id)
                        ' Registering on the main duct returned for False keeps extraction
                        ' placeholders in a list separate from the supply ones.
                        SI_C.DistribuzioneAeraulica.Tubazioni.Get_Tubo_Primario_Principale(False).listaGUID_Canali_di_distribuzione_alla_zona.Add(canaleFittizio.GUID)
                        SI_C.DistribuzioneAeraulica.Tubazioni.Add(canaleFittizio)
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub Epix5_Controllo_SistemiImpiantistici_CentraliTermiche_1_a_1()
        On Error Resume Next

        ' contaCT is reset for each system. It counts the centrals that serve the matching service
        ' and also point back to that system through GUID_SI_H, _W or _C. For example, two
        ' centrals with Serve_H true and GUID_SI_H equal to si.GUID give 2 and raise a severe
        ' calculation error. A count of 0 or 1 passes.
        Dim contaCT As Integer
        For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            contaCT = 0
            For Each CT As cl_CentraleTermica In CentraliTermiche
                If CT.Serve_H And CT.GUID_SI_H = si.GUID Then
                    contaCT += 1
                End If
            Next
            If contaCT > 1 Then
                Dim errore As New clErrore
                errore.Categoria = clErrore.E_CATEGORIA.ERRORE
                errore.Descrizione = My.Resources.Il_sistema_impiantistico_per_R &
                                     si.Nome &
                                     My.Resources._risulta_connesso_a_più_di_un_1
                errore.Grave = True
                errore.ErroreDiCalcolo = True
                ' The suggestion attached is the FAQ entry for a unit connected to more than one
                ' plant. All three service loops share it.
                errore.Suggerimento = clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.UTA_connessa_a_piu_di_un_impianto)
                gestioneProblematiche.Add(errore)
                ' Setting errore to Nothing only drops the local reference; the object stays in
                ' gestioneProblematiche.
                errore = Nothing
            End If
        Next
        ' Hot-water systems get the same rule through Serve_W and GUID_SI_W, with their own
        ' resource texts.
        For Each si As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            contaCT = 0
            For Each CT As cl_CentraleTermica In CentraliTermiche
                If CT.Serve_W And CT.GUID_SI_W = si.GUID Then
                    contaCT += 1
                End If
            Next
            If contaCT > 1 Then
                Dim errore As New clErrore
                errore.Categoria = clErrore.E_CATEGORIA.ERRORE
                errore.Descrizione = My.Resources.Il_sistema_impiantistico_per_A &
                                     si.Nome &
                                     My.Resources._risulta_connesso_a_più_di_un_2
                errore.Grave = True
                errore.ErroreDiCalcolo = True
                errore.Suggerimento = clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.UTA_connessa_a_piu_di_un_impianto)
                gestioneProblematiche.Add(errore)
                errore = Nothing
            End If
        Next
        ' Cooling systems are counted only when the building is not flagged as lacking a cooling
        ' plant, the same guard the other routines use.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            For Each si As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
                contaCT = 0
                For Each CT As cl_CentraleTermica In CentraliTermiche
                    If CT.Serve_C And CT.GUID_SI_C = si.GUID Then
                        contaCT += 1
                    End If
                Next
                If contaCT > 1 Then
                    Dim errore As New clErrore
                    errore.Categoria = clErrore.E_CATEGORIA.ERRORE
                    errore.Descrizione = My.Resources.Il_sistema_impiantistico_per_R0 &
                                         si.Nome &
                                         My.Resources._risulta_connesso_a_più_di_un_3
                    errore.Grave = True
                    errore.ErroreDiCalcolo = True
                    errore.Suggerimento = clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.UTA_connessa_a_piu_di_un_impianto)
                    gestioneProblematiche.Add(errore)
                    errore = Nothing
                End If
            Next
        End If
    End Sub

    Private Sub Epix5_Controllo_SistemiImpiantistici_UtilizzatiDalleZR_SonoUtilizzati_DaCT_o_UTA()
        On Error Resume Next
        ' A heating system is checked only if at least one heated zone uses it in the current
        ' StatoIMPIANTO_H. Systems that no zone uses are never reported.
        For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            '----------------------------
            'GENERALE
            '----------------------------
            'ognuno dei SI usato dalla Zona deve essere utilizzato o da Qualche CT oppure da qualche UTA a priori

            'Verifico se almeno 1 zona utilizza il SI
            Dim utilizzato As Boolean = False
            ' The search stops at the first zone using the system, because one such zone is enough
            ' to require a connection.
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                If ZR.Get_Utilizza_Un_SI_H(si.GUID, StatoIMPIANTO_H) Then
                    utilizzato = True
                    Exit For
                End If
            Next
            If utilizzato Then
                ' A used heating system must be fed by some central or by some air-handling unit.
                ' The error fires only when both lookups return False. Both calls always run,
                ' because And does not short-circuit.
                If Not si.Utilizzato_Da_Qualche_CT(Edificio, "") And Not si.Utilizzato_Da_Qualche_UTA(Edificio, "") Then
                    Dim errore As New clErrore
                    errore.Categoria = clErrore.E_CATEGORIA.ERRORE
                    errore.Descrizione = My.Resources.Il_sistema_impiantistico_per_R &
                                         si.Nome &
                                         My.Resources._non_risulta_connesso_ad_alcun
                    errore.Grave = True
                    errore.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(errore)
                    errore = Nothing
                End If
            End If

        Next
        ' Hot-water systems are searched in ZoneConACS. Unlike heating and cooling, only a central
        ' satisfies the requirement; an air-handling unit is not accepted.
        For Each si As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            '----------------------------
            'GENERALE
            '----------------------------
            'ognuno dei SI usato dalla Zona deve essere utilizzato o da Qualche CT oppure da qualche UTA a priori

            'Verifico se almeno 1 zona utilizza il SI
            Dim utilizzato As Boolean = False
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneConACS
                If ZR.Get_Utilizza_Un_SI_W(si.GUID, StatoIMPIANTO_W) Then
                    utilizzato = True
                    Exit For
                End If
            Next
            If utilizzato Then
                If Not si.Utilizzato_Da_Qualche_CT(Edificio, "") Then
                    Dim errore As New clErrore
                    errore.Categoria = clErrore.E_CATEGORIA.ERRORE
                    errore.Descrizione = My.Resources.Il_sistema_impiantistico_per_A &
                                         si.Nome &
                                         My.Resources._non_risulta_connesso_ad_alcun0
                    errore.Grave = True
                    errore.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(errore)
                    errore = Nothing
                End If
            End If

        Next
        ' Cooling follows the heating rule (a central or an air-handling unit) over
        ' ZoneRaffrescate. The whole loop is skipped for buildings flagged without a cooling
        ' plant.
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            For Each si As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
                '----------------------------
                'GENERALE
                '----------------------------
                'ognuno dei SI usato dalla Zona deve essere utilizzato o da Qualche CT oppure da qualche UTA a priori

                'Verifico se almeno 1 zona utilizza il SI
                Dim utilizzato As Boolean = False
                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
                    If ZR.Get_Utilizza_Un_SI_C(si.GUID, StatoIMPIANTO_C) Then
                        utilizzato = True
                        Exit For
                    End If
                Next
                If utilizzato Then
                    If Not si.Utilizzato_Da_Qualche_CT(Edificio, "") And Not si.Utilizzato_Da_Qualche_UTA(Edificio, "") Then
                        Dim errore As New clErrore
                        errore.Categoria = clErrore.E_CATEGORIA.ERRORE
                        errore.Descrizione = My.Resources.Il_sistema_impiantistico_per_R0 &
                                             si.Nome &
                                             My.Resources._non_risulta_connesso_ad_alcun
                        errore.Grave = True
                        errore.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(errore)
                        errore = Nothing
                    End If
                End If

            Next
        End If
    End Sub

    Private Sub Epix5_Controllo_CentraliTermicheUtilizzateDaSI_HannoGeneratori()
        On Error Resume Next

        ' Maps each central's GUID to its position in CentraliTermiche so that hybrid pairs can be
        ' ordered. For a central at index 3 whose GuidIbrida partner is at index 1, the test 3 < 1
        ' fails, so the navigation target becomes the partner, the one listed first. A duplicate
        ' GUID makes Add raise; On Error Resume Next skips it and keeps the first index.
        Dim dctCT As New Dictionary(Of String, Integer)
        For k = 0 To CentraliTermiche.Count - 1
            dctCT.Add(CentraliTermiche.Item(k).GUID, k)
        Next

        For Each CT As cl_CentraleTermica In CentraliTermiche
            '----------------------------
            'GENERALE
            '----------------------------
            'Verifico se almeno 1 SI che la serve è usato da qualche zona
            Dim utilizzato As Boolean = False
            ' Only one service is tested: the first true flag in the order H, W, C. A central
            ' serving both H and W is therefore judged only on whether a zone uses its heating
            ' system. The zones scanned are always ZoneRiscaldate, for the W and C branches too.
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                If CT.Serve_H Then
                    If ZR.Get_Utilizza_Un_SI_H(CT.GUID_SI_H, StatoIMPIANTO_H) Then
                        utilizzato = True
                        Exit For
                    End If
                ElseIf CT.Serve_W Then
                    If ZR.Get_Utilizza_Un_SI_W(CT.GUID_SI_W, StatoIMPIANTO_W) Then
                        utilizzato = True
                        Exit For
                    End If
                ElseIf CT.Serve_C And Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    If ZR.Get_Utilizza_Un_SI_C(CT.GUID_SI_C, StatoIMPIANTO_C) Then
                        utilizzato = True
                        Exit For
                    End If
                End If
            Next
            ' A central not used by any zone through the chosen service gets no further checks.
            If utilizzato Then
                'la centrale può servire solo per raffrescare. Se non c'è impianto di raff è inutile segnalare dei problemi
                If CT.Serve_C AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then GoTo CicloSuivano

                '---------------------
                If CT.generatori_DB.Count = 0 Then
                    ' A central with an empty generatori_DB gets a single CENTRALE-category error
                    ' and skips all the per-service counts. The message names the service text and
                    ' the central.
                    Dim errore As New clErrore
                    errore.Categoria = clErrore.E_CATEGORIA.CENTRALE
                    errore.Descrizione = String.Format("Manca il generatore per il servizio di [{0}] nel [{1}]", CT.Servizio_StringaSemplice.ToLower, CT.Nome)
                    errore.Grave = True
                    ' GoToDove is built as "Centrale|" followed by one GUID written twice and
                    ' separated by "|". For a hybrid central, that GUID belongs to whichever
                    ' partner comes first in CentraliTermiche.
                    errore.GoToDove = "Centrale|"

                    If CT.Ibrida Then
                        If dctCT.Item(CT.GUID) < dctCT.Item(CT.GuidIbrida) Then
                            errore.GoToDove += CT.GUID & "|" & CT.GUID
                        Else
                            errore.GoToDove += CT.GuidIbrida & "|" & CT.GuidIbrida
                        End If
                    Else
                        errore.GoToDove += CT.GUID & "|" & CT.GUID
                    End If

                    errore.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(errore)
                    errore = Nothing
                Else
                    ' The counts come from generatori_XML, which is a different list from the
                    ' generatori_DB tested for emptiness above.
                    Dim contaH As Integer = 0
                    Dim contaW As Integer = 0
                    Dim contaC As Integer = 0
                    Dim contaHW As Integer = 0
                    ' A generator serving both H and W adds to contaHW, contaH and contaW at once,
                    ' so one combined generator satisfies the HW, H and W checks together.
                    For i = 0 To CT.generatori_XML.Count - 1
                        If CT.generatori_XML.Item(i).Serve_H AndAlso
                           CT.generatori_XML.Item(i).Serve_W Then contaHW += 1
                        If CT.generatori_XML.Item(i).Serve_H Then contaH += 1
                        If CT.generatori_XML.Item(i).Serve_W Then contaW += 1
                        If CT.generatori_XML.Item(i).Serve_C Then contaC += 1
                    Next
                    Dim str11 As String = "Centrale [{0}]: manca almeno un generatore sul servizio [{1}]"
                    Dim err As clErrore = Nothing
                    ' A central serving both heating and hot water needs at least one generator
                    ' that does both. Separate H-only and W-only generators still raise this
                    ' error.
                    If CT.Serve_H AndAlso CT.Serve_W AndAlso contaHW = 0 Then
                        err = New clErrore(clErrore.E_CATEGORIA.ERRORE, String.Format("Centrale [{0}]: manca almeno un generatore combinato HW", CT.Nome), "Centrali", True)
                        err.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(err)
                    End If
                    If CT.Serve_H AndAlso contaH = 0 Then
                        err = New clErrore(clErrore.E_CATEGORIA.ERRORE, String.Format(str11, CT.Nome, "H"), "Centrali", True)
                        err.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(err)
                    End If
                    If CT.Serve_W AndAlso contaW = 0 Then
                        err = New clErrore(clErrore.E_CATEGORIA.ERRORE, String.Format(str11, CT.Nome, "W"), "Centrali", True)
                        err.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(err)
                    End If
                    If CT.Serve_C AndAlso contaC = 0 Then
                        err = New clErrore(clErrore.E_CATEGORIA.ERRORE, String.Format(str11, CT.Nome, "C"), "Centrali", True)
                        err.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(err)
                    End If
                    ' err holds the last error created in the block above, so that one alone
                    ' receives the navigation target here.
                    If Not err Is Nothing Then
                        err.GoToDove = "Centrale|"
                        If CT.Ibrida Then
                            If dctCT.Item(CT.GUID) < dctCT.Item(CT.GuidIbrida) Then
                                err.GoToDove += CT.GUID & "|" & CT.GUID
                            Else
                                err.GoToDove += CT.GuidIbrida & "|" & CT.GuidIbrida
                            End If
                        Else
                            err.GoToDove += CT.GUID & "|" & CT.GUID
                        End If
                    End If

                    ' In the multi-generator message, {1} is filled with contaH or contaC, so
                    ' every {1} slot shows the generator count.
                    str11 = "La centrale [{0}] è collegata a un sistema ad aria ma al suo interno hai inserito più di un generatore di calore. " &
                            "Se si tratta di {1} generatori distinti con caratteristiche differenti puoi creare {1} diversi sistemi impiantistici e {1} centrali, " &
                            "ciascuna con un solo generatore. " &
                            "In alternativa puoi fare un solo sistema impiantistico e creare una sola centrale ed un solo " &
                            "generatore la cui potenza è la somma delle potenze dei generatori presenti." & vbCrLf &
                            "Guarda il video per maggiori dettagli: Come modellare uno o più split per il raffrescamento"
                    ' Resetting err makes the block after these checks act only on errors raised
                    ' for multiple generators.
                    err = Nothing
                    ' More than one heating generator is an error only when the heating system
                    ' found in SI_H_Dict through GUID_SI_H is of Aeraulico type. For example,
                    ' contaH = 2 on an air system yields the message with 2 in each {1} slot.
                    If CT.Serve_H AndAlso contaH > 1 Then
                        If CType(SI_H_Dict(CT.GUID_SI_H), cl_SistemaImpiantistico_H).Tipologia = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then
                            err = New clErrore(clErrore.E_CATEGORIA.ERRORE, String.Format(str11, CT.Nome, contaH), "Centrali", True)
                            err.ErroreDiCalcolo = True
                            gestioneProblematiche.Add(err)
                        End If
                    End If
                    ' The same rule applies to cooling through SI_C_Dict. Hot water has no limit
                    ' on generator count here.
                    If CT.Serve_C AndAlso contaC > 1 Then
                        If CType(SI_C_Dict(CT.GUID_SI_C), cl_SistemaImpiantistico_C).Tipologia = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then
                            err = New clErrore(clErrore.E_CATEGORIA.ERRORE, String.Format(str11, CT.Nome, contaC), "Centrali", True)
                            err.ErroreDiCalcolo = True
                            gestioneProblematiche.Add(err)
                        End If
                    End If
                    If Not err Is Nothing Then
                        ' The multi-split FAQ suggestion and the navigation target are attached
                        ' only to the last multi-generator error.
                        err.Suggerimento = clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.DIRETTO_MULTISPLIT)
                        err.GoToDove = "Centrale|"
                        If CT.Ibrida Then
                            If dctCT.Item(CT.GUID) < dctCT.Item(CT.GuidIbrida) Then
                                err.GoToDove += CT.GUID & "|" & CT.GUID
                            Else
                                err.GoToDove += CT.GuidIbrida & "|" & CT.GuidIbrida
                            End If
                        Else
                            err.GoToDove += CT.GUID & "|" & CT.GUID
                        End If
                    End If

                    ' In a central serving cooling, each generator must be of category
                    ' MacchineFrigorifere or RecuperoTermodinamico. The first generator of another
                    ' category raises one error and the loop exits, so several wrong generators
                    ' still give a single error. Navigation here uses the central's own GUID even
                    ' when the central is hybrid.
                    If CT.Serve_C Then
                        str11 = "Centrale [{0}]: una centrale frigorifera può contenere solo macchine frigorifere. Correggi."
                        For i = 0 To CT.generatori_XML.Count - 1
                            If Not CT.generatori_XML.Item(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.MacchineFrigorifere AndAlso
                               Not CT.generatori_XML.Item(i).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.RecuperoTermodinamico Then
                                err = New clErrore(clErrore.E_CATEGORIA.ERRORE, String.Format(str11, CT.Nome), "Centrali", True)
                                err.GoToDove = "Centrale|" & CT.GUID & "|" & CT.GUID
                                err.ErroreDiCalcolo = True
                                gestioneProblematiche.Add(err)
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
' Target of the GoTo taken for cooling centrals in buildings without a cooling plant; control
' jumps straight to the next central.
CicloSuivano:
        Next
    End Sub

#End Region

#End Region

#End Region

End Class
