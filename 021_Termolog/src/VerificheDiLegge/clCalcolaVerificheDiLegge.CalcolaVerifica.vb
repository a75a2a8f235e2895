Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.md_VerificheDiLegge

Namespace VerificheDiLegge

    ''' <summary>
    ''' The checks the sets share beyond the structures: condensation and mould, H'T and the summer
    ''' solar area, the generators (boilers, heat pumps) and the global efficiencies, the renewable
    ''' quotas (photovoltaic power), the Milano and Piemonte rules. Each turns the data of the
    ''' calculation (RisultatiCertificazione, the plants, the structures) into clElementoVerificato
    ''' items with their value, limit and verdict.
    ''' </summary>
    Partial Public MustInherit Class clCalcolaVerificheDiLegge

#Region " DATI "

        ''' <summary>
        ''' The opaque structures whose condensation is checked (set by the sets that prepare them).
        ''' </summary>
        Public Property Verifiche_CONDENSA As clCollezioneOpache

        ''' <summary>
        ''' True when hot water comes from district heating: the renewable quotas of hot water and of
        ''' the whole are then not checked.
        ''' </summary>
        Protected ReadOnly Property usoTeleriscaldamentoHW As Boolean
            Get
                On Error Resume Next
                For Each ct As cl_CentraleTermica In GetCentrali(guidCentrale)
                    For Each gen As clGeneratoreBase_XML In ct.generatori_XML
                        If gen.Serve_W AndAlso gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO Then Return True
                    Next
                Next
                Return False
            End Get
        End Property

        Private pPHVletti As Boolean
        Private pPHVpotenzaEffettiva As Double
        Private pPHVsLorda As Double

        ' The photovoltaic power and gross area of the new plants serving the certification, read once.
        Private Sub LeggiPHV()
            On Error Resume Next
            If pPHVletti Then Exit Sub
            pPHVletti = True
            Dim fabbisogno As Double
            Dim partiComuni As Boolean
            Edificio.SolariFotovoltaici.PHVpotenzaEffettiva_PHVsLorda_PHVfabbisognoAnnuo(pPHVpotenzaEffettiva, pPHVsLorda, fabbisogno, partiComuni, GUID_Certificazione, InteroEdificio, FolderTemp)
        End Sub

        Protected ReadOnly Property PHVpotenzaEffettiva As Double
            Get
                LeggiPHV()
                Return pPHVpotenzaEffettiva
            End Get
        End Property

        Protected ReadOnly Property PHVsLorda As Double
            Get
                LeggiPHV()
                Return pPHVsLorda
            End Get
        End Property

        ''' <summary>
        ''' The dispersions of the certification: of the whole building, or of the unit.
        ''' </summary>
        Protected Function GetDispersioni() As Archivi.Edificio.clCollezioneDispersioni_11300
            If ZR Is Nothing Then Return Nothing
            Return ZR.GetDispersioni(If(InteroEdificio, "", GUID_Certificazione))
        End Function

#End Region

#Region " CENTRALI "

        ''' <summary>
        ''' The plants checked: the active ones of the building, or those of the scenario (by GUID).
        ''' </summary>
        Protected Function GetCentrali(Optional GUIDSCENARIO As List(Of String) = Nothing) As cl_CollezioneCentraleTermica
            If GUIDSCENARIO Is Nothing Then Return Edificio.Get_CentraliTermiche_Attive(ProgettoCorrente)
            Dim myCentrali As New cl_CollezioneCentraleTermica()
            myCentrali.AddRange(Edificio.CentraliTermiche.Where(Function(x) GUIDSCENARIO.Contains(x.GUID)))
            Return myCentrali
        End Function

        ''' <summary>
        ''' The plants (as GetCentrali) that serve the unit.
        ''' </summary>
        Protected Function GetCentraliUI(GUIDUI As String, Optional GUIDSCENARIO As List(Of String) = Nothing) As cl_CollezioneCentraleTermica
            Dim myCentrali As New cl_CollezioneCentraleTermica
            myCentrali.AddRange(GetCentrali(GUIDSCENARIO).Where(Function(x) x.ServeUI(GUIDUI, ZR)))
            Return myCentrali
        End Function

        ' The generators of the plants, without those not object of the intervention when so asked.
        Private Shared Function Generatori(centrali As cl_CollezioneCentraleTermica, soloOggettoIntervento As Boolean) As List(Of clGeneratoreBase_XML)
            Dim l As New List(Of clGeneratoreBase_XML)
            If centrali Is Nothing Then Return l
            For Each ct As cl_CentraleTermica In centrali
                If ct.generatori_XML Is Nothing Then ct.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
                If ct.generatori_XML Is Nothing Then Continue For
                For Each gen As clGeneratoreBase_XML In ct.generatori_XML
                    If soloOggettoIntervento AndAlso Not gen.OggettoIntervento Then Continue For
                    l.Add(gen)
                Next
            Next
            Return l
        End Function

        ''' <summary>
        ''' The heating COP (GUE for absorption) of each heat pump at its nominal conditions, against
        ''' the minimum for its source and fluid.
        ''' </summary>
        Protected Function CalcolaVerifica_COP_GUE_PompeCaloreH(centrali As cl_CollezioneCentraleTermica, soloOggettoIntervento As Boolean, perDetrazioni As Boolean) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            For Each gen In Generatori(centrali, soloOggettoIntervento)
                Dim pompa = TryCast(gen, clPompaDiCalore)
                If pompa Is Nothing OrElse Not pompa.Serve_H Then Continue For
                Dim verifica As New clElementoVerificato
                verifica.Tag = pompa.GUID_XML
                verifica.Nome = pompa.Descrizione
                verifica.Descrizione = pompa.Descrizione & " (COP/GUE)"
                verifica.Valore = pompa.CopGueNominale
                verifica.Limite = If(perDetrazioni, LIMITE_Detrazioni_COP_PompeCaloreH(pompa, pompa.Pn(False, False)), LIMITE_Legge90_COP_PompeCaloreH(pompa, pompa.Pn(False, False)))
                verifica.Um = "-"
                verifica.Verificato = verifica.Valore >= verifica.Limite
                verifica.VerificaOK = verifica.NotNaN AndAlso verifica.Limite > 0
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        Protected Function CalcolaVerifica_COP_GUE_PompeCaloreH(guidCentrali As List(Of String), perDetrazioni As Boolean) As List(Of clElementoVerificato)
            Return CalcolaVerifica_COP_GUE_PompeCaloreH(GetCentrali(guidCentrali), SoloGeneratoriOggettoIntervento, perDetrazioni)
        End Function

        ''' <summary>
        ''' The cooling EER of each heat pump that cools, against its minimum.
        ''' </summary>
        Protected Function CalcolaVerifica_EER_PompeCaloreC(centrali As cl_CollezioneCentraleTermica, soloOggettoIntervento As Boolean) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            For Each gen In Generatori(centrali, soloOggettoIntervento)
                Dim pompa = TryCast(gen, clPompaDiCalore)
                If pompa Is Nothing OrElse Not pompa.Serve_C Then Continue For
                Dim verifica As New clElementoVerificato
                verifica.Tag = pompa.GUID_XML
                verifica.Nome = pompa.Descrizione
                verifica.Descrizione = pompa.Descrizione & " (EER)"
                verifica.Valore = pompa.RAFF_EER(0) ' the first rating point (the nominal one)
                verifica.Limite = LIMITE_Legge90_EER_PompeCaloreC(pompa)
                verifica.Um = "-"
                verifica.Verificato = verifica.Valore >= verifica.Limite
                verifica.VerificaOK = verifica.NotNaN AndAlso verifica.Limite > 0
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        Protected Function CalcolaVerifica_EER_PompeCaloreC(guidCentrali As List(Of String)) As List(Of clElementoVerificato)
            Return CalcolaVerifica_EER_PompeCaloreC(GetCentrali(guidCentrali), SoloGeneratoriOggettoIntervento)
        End Function

        ' The boilers (fossil fuel generators) among the generators.
        Private Shared Function Caldaie(centrali As cl_CollezioneCentraleTermica, soloOggettoIntervento As Boolean) As List(Of clGeneratore_Gas_CombustibileFossile)
            Return Generatori(centrali, soloOggettoIntervento).OfType(Of clGeneratore_Gas_CombustibileFossile).ToList
        End Function

        ''' <summary>
        ''' The full-load efficiency of each boiler against the minimum for its rated power.
        ''' </summary>
        Protected Function CalcolaVerifica_Caldaie_Eta100(centrali As cl_CollezioneCentraleTermica, soloOggettoIntervento As Boolean, perDetrazioni As Boolean) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            For Each c In Caldaie(centrali, soloOggettoIntervento)
                Dim verifica As New clElementoVerificato
                verifica.Tag = c.GUID_XML
                verifica.Nome = c.Descrizione
                verifica.Descrizione = c.Descrizione & " (η 100%)"
                verifica.Valore = c.Eta_gn_Pn * 100
                verifica.Limite = LIMITE_Legge90_Caldaie_Eta100(c.Pn(False, False), perDetrazioni) * 100
                verifica.Um = "%"
                verifica.Verificato = verifica.Valore >= verifica.Limite
                verifica.VerificaOK = verifica.NotNaN
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        Protected Function CalcolaVerifica_Caldaie_Eta100(guidCentrali As List(Of String), perDetrazioni As Boolean) As List(Of clElementoVerificato)
            Return CalcolaVerifica_Caldaie_Eta100(GetCentrali(guidCentrali), SoloGeneratoriOggettoIntervento, perDetrazioni)
        End Function

        ''' <summary>
        ''' For each hybrid plant (a condensing boiler with a heat pump, cl_CentraleTermica.SistemaIbrido), the rated
        ''' power of its heat pumps over that of its boilers, against the limit of 0.5 (the rule ctrAnalisiVerifiche_EfficienzaGen
        ''' explains). Tag holds the plant's GUID, which the analysis panel looks up.
        ''' </summary>
        Protected Function CalcolaVerifica_SistemiIbridi(guidCentrali As List(Of String)) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            For Each ct As cl_CentraleTermica In GetCentrali(guidCentrali)
                Dim centrale As New cl_CollezioneCentraleTermica
                centrale.Add(ct)
                Dim gens = Generatori(centrale, SoloGeneratoriOggettoIntervento)
                If Not ct.SistemaIbrido(SoloGeneratoriOggettoIntervento) Then Continue For
                Dim pnPdc As Double = gens.Where(Function(g) g.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse
                                                              g.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO).Sum(Function(g) CDbl(g.Pn(False, False)))
                Dim pnCaldaie As Double = gens.OfType(Of clGeneratore_Gas_CombustibileFossile).Sum(Function(g) CDbl(g.Pn(False, False)))
                Dim verifica As New clElementoVerificato
                verifica.Tag = ct.GUID
                verifica.Nome = ct.Nome
                verifica.Descrizione = ct.Nome & " (Pn pompa di calore / Pn caldaia)"
                verifica.Valore = If(pnCaldaie > 0, pnPdc / pnCaldaie, Double.NaN)
                verifica.Limite = 0.5
                verifica.Um = "-"
                verifica.Verificato = verifica.Valore <= verifica.Limite
                verifica.VerificaOK = verifica.NotNaN
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        ''' <summary>
        ''' The part-load (30%) efficiency of each boiler, where that check is required.
        ''' </summary>
        Protected Function CalcolaVerifica_Caldaie_Eta30(centrali As cl_CollezioneCentraleTermica, soloOggettoIntervento As Boolean) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If Not RICHIEDE_VERIFICA_Legge90_Caldaie_Eta30 Then Return toReturn
            For Each c In Caldaie(centrali, soloOggettoIntervento)
                Dim verifica As New clElementoVerificato
                verifica.Tag = c.GUID_XML
                verifica.Nome = c.Descrizione
                verifica.Descrizione = c.Descrizione & " (η 30%)"
                verifica.Valore = c.Eta_gn_Pint * 100
                verifica.Limite = LIMITE_Legge90_Caldaie_Eta30(c.Pn(False, False)) * 100
                verifica.Um = "%"
                verifica.Verificato = verifica.Valore >= verifica.Limite
                verifica.VerificaOK = verifica.NotNaN
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        Protected Function CalcolaVerifica_Caldaie_Eta30(guidCentrali As List(Of String)) As List(Of clElementoVerificato)
            Return CalcolaVerifica_Caldaie_Eta30(GetCentrali(guidCentrali), SoloGeneratoriOggettoIntervento)
        End Function

#End Region

#Region " RISULTATI DEL CALCOLO "

        ''' <summary>
        ''' The global non-renewable efficiency of one service (heating, hot water, cooling) against
        ''' its limit from the reference building; the results of the certification when none are given.
        ''' </summary>
        Protected Function CalcolaVerifica_Eta(servizio As ClGlobal.E_SERVIZIO, Optional risultati As clCertificazione_OUTPUT = Nothing) As clElementoVerificato
            On Error Resume Next
            If risultati Is Nothing Then risultati = RisultatiCertificazione
            Dim verifica As New clElementoVerificato
            verifica.Tag = CStr(CInt(servizio))
            verifica.Um = "%"
            Select Case servizio
                Case ClGlobal.E_SERVIZIO.H
                    verifica.Nome = "ηg,H"
                    verifica.Valore = risultati.Eta_g_H_nren
                    verifica.Limite = risultati.Eta_g_H_limite_nren_PRO
                Case ClGlobal.E_SERVIZIO.W
                    verifica.Nome = "ηg,W"
                    verifica.Valore = risultati.Eta_g_W_nren
                    verifica.Limite = risultati.Eta_g_W_limite_nren_PRO
                Case ClGlobal.E_SERVIZIO.C
                    verifica.Nome = "ηg,C"
                    verifica.Valore = risultati.Eta_g_C_nren
                    verifica.Limite = risultati.Eta_g_C_Limite_nren_PRO
            End Select
            verifica.Descrizione = verifica.Nome
            verifica.Verificato = verifica.Valore >= verifica.Limite
            verifica.VerificaOK = verifica.NotNaN
            Return verifica
        End Function

        ''' <summary>
        ''' H'T, the mean global heat transfer coefficient per unit of dispersing area, against the
        ''' limit of the reference building.
        ''' </summary>
        Protected Function CalcolaVerifica_HprimoT(edificioEnergiaQuasiZero As Boolean) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If RisultatiCertificazione Is Nothing Then Return toReturn
            Dim verifica As New clElementoVerificato
            verifica.Tag = GUID_Certificazione
            verifica.Nome = "H'T"
            verifica.Descrizione = "H'T"
            verifica.Valore = RisultatiCertificazione.HprimoT_PRO
            verifica.Limite = RisultatiCertificazione.HprimoT_limite_PRO
            verifica.Um = "W/m²K"
            verifica.Verificato = verifica.Valore <= verifica.Limite
            verifica.VerificaOK = verifica.NotNaN
            toReturn.Add(verifica)
            Return toReturn
        End Function

        ''' <summary>
        ''' The summer equivalent solar area per unit of useful floor area against its limit.
        ''' </summary>
        Protected Function CalcolaVerifica_ASolEst_ASupUtile(cened2 As Boolean) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If RisultatiCertificazione Is Nothing Then Return toReturn
            Dim verifica As New clElementoVerificato
            verifica.Tag = GUID_Certificazione
            verifica.Nome = "Asol,est/Asup,utile"
            verifica.Descrizione = verifica.Nome
            verifica.Valore = RisultatiCertificazione.ASolEst_ASupUtile
            verifica.Limite = RisultatiCertificazione.ASolEst_ASupUtile_limite_PRO
            verifica.Um = "-"
            verifica.Verificato = verifica.Valore <= verifica.Limite
            verifica.VerificaOK = verifica.NotNaN
            toReturn.Add(verifica)
            Return toReturn
        End Function

        ''' <summary>
        ''' The installed photovoltaic power against the minimum for the gross area (Dlgs 28/2011).
        ''' </summary>
        Protected Function CalcolaVerifica_Dlgs_28_potenzaPhv() As clElementoVerificato
            On Error Resume Next
            Dim verifica As New clElementoVerificato
            verifica.Nome = "Potenza elettrica impianti FER"
            verifica.Descrizione = verifica.Nome
            verifica.Valore = PHVpotenzaEffettiva
            verifica.Limite = LIMITE_Legge90_PotenzaMinima_PHV(PHVsLorda, GUID_Certificazione)
            verifica.Um = "kW"
            verifica.Verificato = verifica.Valore >= verifica.Limite
            verifica.VerificaOK = verifica.NotNaN
            Return verifica
        End Function

        ''' <summary>
        ''' The same for Dlgs 199/2021.
        ''' </summary>
        Protected Function CalcolaVerifica_Dlgs_199_potenzaPhv() As clElementoVerificato
            On Error Resume Next
            Dim verifica As New clElementoVerificato
            verifica.Nome = "Potenza elettrica impianti FER"
            verifica.Descrizione = verifica.Nome
            verifica.Valore = PHVpotenzaEffettiva
            verifica.Limite = LIMITE_DLgs199_PotenzaMinima_PHV(PHVsLorda, GUID_Certificazione)
            verifica.Um = "kW"
            verifica.Verificato = verifica.Valore >= verifica.Limite
            verifica.VerificaOK = verifica.NotNaN
            Return verifica
        End Function

#End Region

#Region " EMILIA ROMAGNA "

        ' One item per service the plants serve (heating, hot water): the project's efficiency
        ' against the reference building's. With intervento_TrasfImpNonGPL only the generators object
        ' of the intervention count.
        Private Function CalcolaVerifica_EtaRiferimento(centrali As cl_CollezioneCentraleTermica, intervento_TrasfImpNonGPL As Boolean, ris As clCertificazione_OUTPUT, risRIF As clCertificazione_OUTPUT, nome As String, valoreH As Func(Of clCertificazione_OUTPUT, Double), valoreW As Func(Of clCertificazione_OUTPUT, Double)) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If ris Is Nothing OrElse risRIF Is Nothing Then Return toReturn
            Dim gens = Generatori(centrali, intervento_TrasfImpNonGPL)
            For Each servizio In {ClGlobal.E_SERVIZIO.H, ClGlobal.E_SERVIZIO.W}
                Dim serve As Boolean = If(servizio = ClGlobal.E_SERVIZIO.H, gens.Any(Function(g) g.Serve_H), gens.Any(Function(g) g.Serve_W))
                If Not serve Then Continue For
                Dim valore = If(servizio = ClGlobal.E_SERVIZIO.H, valoreH, valoreW)
                Dim verifica As New clElementoVerificato
                verifica.Tag = CStr(CInt(servizio))
                verifica.Nome = nome & If(servizio = ClGlobal.E_SERVIZIO.H, ",H", ",W")
                verifica.Descrizione = verifica.Nome
                verifica.Valore = valore(ris) * 100
                verifica.Limite = valore(risRIF) * 100
                verifica.Um = "%"
                verifica.Verificato = verifica.Valore >= verifica.Limite
                verifica.VerificaOK = verifica.NotNaN
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        ''' <summary>
        ''' The utilisation efficiency (emission, control, distribution) against the reference building's.
        ''' </summary>
        Protected Function CalcolaVerifica_EtaU(centrali As cl_CollezioneCentraleTermica, intervento_TrasfImpNonGPL As Boolean, ris As clCertificazione_OUTPUT, risRIF As clCertificazione_OUTPUT) As List(Of clElementoVerificato)
            Return CalcolaVerifica_EtaRiferimento(centrali, intervento_TrasfImpNonGPL, ris, risRIF, "ηu", Function(r) r.Eta_g_d_H, Function(r) r.Eta_g_d_W)
        End Function

        ''' <summary>
        ''' The generation efficiency against the reference building's.
        ''' </summary>
        Protected Function CalcolaVerifica_EtaGn(centrali As cl_CollezioneCentraleTermica, intervento_TrasfImpNonGPL As Boolean, ris As clCertificazione_OUTPUT, risRIF As clCertificazione_OUTPUT) As List(Of clElementoVerificato)
            Return CalcolaVerifica_EtaRiferimento(centrali, intervento_TrasfImpNonGPL, ris, risRIF, "ηgn", Function(r) r.Eta_g_gn_H, Function(r) r.Eta_g_gn_W)
        End Function

#End Region

#Region " CONDENSA E MUFFA "

        ' One item per opaque structure: failing when the condensation flag of the structure is set.
        Private Function CalcolaVerifica_Condensa(superficiale As Boolean) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If Verifiche_CONDENSA Is Nothing Then Return toReturn
            For Each o As Opaca In Verifiche_CONDENSA
                Dim verifica As New clElementoVerificato
                verifica.Tag = CStr(o.Id)
                verifica.Nome = o.Nome
                verifica.Descrizione = o.Nome
                verifica.Verificato = Not If(superficiale, o.AllegatoA_CondensaSup, o.AllegatoA_Condensa)
                verifica.VerificaOK = True
                verifica.Um = String.Empty
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        Protected Function CalcolaVerifica_CondensaSuperficiale(connection As SqlServerCe.SqlCeConnection) As List(Of clElementoVerificato)
            Return CalcolaVerifica_Condensa(True)
        End Function

        Protected Function CalcolaVerifica_CondensaInterstiziale(connection As SqlServerCe.SqlCeConnection) As List(Of clElementoVerificato)
            Return CalcolaVerifica_Condensa(False)
        End Function

        ''' <summary>
        ''' Mould on the thermal bridges used by the certification: fRsi against fRsi,max, for the
        ''' bridges with a mould check (FEM or given by the user); a bridge without one fails. The tag
        ''' holds "id|FEM", which the analysis panel reads.
        ''' </summary>
        Protected Function CalcolaVerifica_Muffa() As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            Dim nomeDB As String = ClGlobal.File_DB
            Dim ponti As Dictionary(Of Integer, PonteTermico) = clCollezionePontiTermici.ElencoElementi(nomeDB, Nothing, False)
            If ponti Is Nothing Then Return toReturn
            Dim certificazione = If(InteroEdificio, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI)
            Dim guid As String = If(InteroEdificio, Edificio.GUID, GUID_Certificazione)
            For Each id In ponti.Keys
                If Not clCollezionePontiTermici.PonteUtilizzato(id, certificazione, guid, True, nomeDB) Then Continue For
                Dim p = ponti(id)
                Dim verifica As New clElementoVerificato
                verifica.Tag = id & "|" & p.FEM
                verifica.Nome = p.Nome
                verifica.Descrizione = p.Nome
                verifica.Um = "-"
                If p.FEM OrElse p.VerificaMuffaUtente Then
                    verifica.Valore = p.frsi
                    verifica.Limite = p.frsiMax
                    verifica.Verificato = verifica.Valore > verifica.Limite
                Else
                    verifica.Verificato = False
                End If
                verifica.VerificaOK = True
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

#End Region

#Region " MILANO E PIEMONTE "

        ''' <summary>
        ''' The transmittance of each structure under the Milano building rules.
        ''' </summary>
        Protected Function CalcolaVerifica_TrasmittanzaMilano() As List(Of clElementoVerificatoValorePrima)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificatoValorePrima)
            If Verifiche_MILANO Is Nothing Then Return toReturn
            For Each lista In {Verifiche_MILANO.VerificaU_Strutture_Verticali_Opache, Verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Pavimento, Verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Copertura, Verifiche_MILANO.VerificaU_Serramenti}
                If lista Is Nothing Then Continue For
                For Each s In lista
                    Dim u = ElementoU(s)
                    Dim verifica As New clElementoVerificatoValorePrima
                    verifica.Tag = u.Tag
                    verifica.Nome = u.Nome
                    verifica.Descrizione = u.Descrizione
                    verifica.ValorePrima = s.UAnteOperam
                    verifica.Valore = u.Valore
                    verifica.Limite = u.Limite
                    verifica.Um = u.Um
                    verifica.Verificato = u.Verificato
                    verifica.VerificaOK = u.VerificaOK
                    toReturn.Add(verifica)
                Next
            Next
            Return toReturn
        End Function

        Private Shared Function ElementoU(s As clElementoVerifica_U) As clElementoVerificato
            Dim verifica As New clElementoVerificato
            verifica.Tag = s.Tag
            verifica.Nome = s.Descrizione
            verifica.Descrizione = s.Descrizione
            verifica.Valore = s.Ucorretta_dbl
            verifica.Limite = s.Ulimite_dbl
            verifica.Um = "W/m²K"
            verifica.Verificato = s.Verifica = clElementoVerifica_U.VERIFICA_OK
            verifica.VerificaOK = s.Verifica = clElementoVerifica_U.VERIFICA_OK OrElse s.Verifica = clElementoVerifica_U.VERIFICA_NO
            Return verifica
        End Function

        ' The Milano rules ask a phase shift of at least 10 h and a decrement factor of at most 0.15.
        Private Const MILANO_SFASAMENTO_MINIMO As Double = 10
        Private Const MILANO_ATTENUAZIONE_MASSIMA As Double = 0.15

        Protected Function CalcolaVerifica_SfasamentoMilano() As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If Verifiche_MILANO Is Nothing OrElse Verifiche_MILANO.VerificaSfasamento_Milano_Opache Is Nothing Then Return toReturn
            For Each s In Verifiche_MILANO.VerificaSfasamento_Milano_Opache
                Dim verifica As New clElementoVerificato
                verifica.Tag = s.Tag
                verifica.Nome = s.Descrizione
                verifica.Descrizione = s.Descrizione
                verifica.Valore = s.Sfasamento_dbl
                verifica.Limite = MILANO_SFASAMENTO_MINIMO
                verifica.Um = "h"
                verifica.Verificato = verifica.Valore >= verifica.Limite
                verifica.VerificaOK = verifica.NotNaN
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        Protected Function CalcolaVerifica_AttenuazioneMilano() As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If Verifiche_MILANO Is Nothing OrElse Verifiche_MILANO.VerificaSfasamento_Milano_Opache Is Nothing Then Return toReturn
            For Each s In Verifiche_MILANO.VerificaSfasamento_Milano_Opache
                Dim verifica As New clElementoVerificato
                verifica.Tag = s.Tag
                verifica.Nome = s.Descrizione
                verifica.Descrizione = s.Descrizione
                verifica.Valore = s.Attenuazione_dbl
                verifica.Limite = MILANO_ATTENUAZIONE_MASSIMA
                verifica.Um = "-"
                verifica.Verificato = verifica.Valore <= verifica.Limite
                verifica.VerificaOK = verifica.NotNaN
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        ''' <summary>
        ''' Piemonte: the transmittance of each structure against the regional limits (first level
        ''' for new buildings and major renovations, else the maintenance ones).
        ''' </summary>
        Protected Function CalcolaVerifica_TrasmittanzaMediaPiemonte(v As ElencoStrutturePerVerifica) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If v Is Nothing Then Return toReturn
            Dim primoLivello As Boolean = ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione OrElse ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
            Dim manutenzione As Boolean = Not primoLivello
            Dim gruppi As New List(Of Tuple(Of List(Of clElementoVerifica_U), Double)) From {
                Tuple.Create(v.VerificaU_Strutture_Verticali_Opache, LIMITE_Legge90_Piemonte_U_Opache(primoLivello, manutenzione)),
                Tuple.Create(v.VerificaU_Strutture_Orizzontali_Opache_Pavimento, LIMITE_Legge90_Piemonte_U_Pavimento(primoLivello, manutenzione)),
                Tuple.Create(v.VerificaU_Strutture_Orizzontali_Opache_Copertura, LIMITE_Legge90_Piemonte_U_Copertura(primoLivello, manutenzione)),
                Tuple.Create(v.VerificaU_Serramenti, LIMITE_Legge90_Piemonte_U_Serramenti(primoLivello, manutenzione))}
            For Each g In gruppi
                If g.Item1 Is Nothing Then Continue For
                For Each s In g.Item1
                    Dim verifica = ElementoU(s)
                    verifica.Limite = g.Item2
                    verifica.Verificato = verifica.Valore <= verifica.Limite
                    verifica.VerificaOK = verifica.NotNaN
                    toReturn.Add(verifica)
                Next
            Next
            Return toReturn
        End Function

        ''' <summary>
        ''' Piemonte: the roofs towards unheated spaces, against the roof limit.
        ''' </summary>
        Protected Function CalcolaVerifica_CoperturaPiemonte(v As ElencoStrutturePerVerifica) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If v Is Nothing OrElse v.VerificaU_Copertura_ZNR Is Nothing Then Return toReturn
            Dim primoLivello As Boolean = ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione OrElse ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
            For Each s In v.VerificaU_Copertura_ZNR
                Dim verifica = ElementoU(s)
                verifica.Limite = LIMITE_Legge90_Piemonte_U_Copertura(primoLivello, Not primoLivello)
                verifica.Verificato = verifica.Valore <= verifica.Limite
                verifica.VerificaOK = verifica.NotNaN
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

#End Region

    End Class

End Namespace
