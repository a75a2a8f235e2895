' Turns the wizard's generator descriptions into building plant objects: a photovoltaic system, a
' hydronic heating system, a domestic hot water (W) system with its per-zone branches and pipes,
' and a W-only thermal plant with its generators. Results go into the shared ClGlobal.edificio
' collections and into the zones of ZoneRiscaldate, while listaZoneACS and avvisaACS carry state
' across successive CreaCircuitoW calls. CreaCentraleW links to the most recently added W system,
' so CreaCircuitoW must run first. calcolaRipartizione then reads the branches already created.
' Every method except getConnessione uses On Error Resume Next, so a failing statement is skipped
' and the build goes on.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi.ClGlobal

Partial Public Class frmWizardImpianti_WizardCircuiti
    Inherits RensaTra.LogicalForm

#Region "impianto fotovoltaico"

    ''' <summary>
    ''' Builds one photovoltaic system in the as-built state from a wizard generator, adds it to the
    ''' building and passes it to registraSuFileSolare. A prog above zero is appended to the name,
    ''' so "PV" with prog 2 becomes "PV 2".
    ''' </summary>
    Private Sub CreaUnImpiantoFotovoltaico(gen As clWizardImpianti_Generatore, Optional _guidUI As String = "", Optional prog As Integer = -1)
        On Error Resume Next
        Dim Impianto As New cl_SolareFotovoltaico
        Impianto.Stato = "STATODIFATTO"
        Impianto.Nome = gen.Nome
        If prog > 0 Then
            Impianto.Nome &= " " & prog.ToString
        End If
        Impianto.listGUID_UI = New List(Of String)

        ' With no explicit UI GUID, a first connection whose zone GUID is "-" means the system
        ' serves every unit. Any other zone, or an explicit UI GUID, restricts the system to a
        ' selection.
        If _guidUI = "" Then
            If gen.Connessioni(0).guidZona = "-" Then
                Impianto.SelezioneUI = cl_SolareFotovoltaico.E_SEL_UI.Tutte
            Else
                Impianto.SelezioneUI = cl_SolareFotovoltaico.E_SEL_UI.Selezione
            End If
        Else
            Impianto.SelezioneUI = cl_SolareFotovoltaico.E_SEL_UI.Selezione
        End If

        If Impianto.SelezioneUI = cl_SolareFotovoltaico.E_SEL_UI.Selezione Then
            ' Without an explicit UI, the unit list is built from the UI of each connected zone,
            ' so several zones in the same unit add that unit only once.
            If _guidUI = "" Then
                Dim _guidnuova As String
                For Each connessione As clWizardImpianti_Connessione In gen.Connessioni
                    _guidnuova = ClGlobal.prog.IstanzaProprieta.Zona(connessione.guidZona).GUIDUI_ZR
                    If Impianto.listGUID_UI.Contains(_guidnuova) Then
                        Continue For
                    Else
                        Impianto.listGUID_UI.Add(_guidnuova)
                    End If
                Next
            Else
                Impianto.listGUID_UI.Add(_guidUI)
            End If
        End If

        ClGlobal.edificio.SolariFotovoltaici.Add(Impianto)


        registraSuFileSolare(Impianto, gen)

    End Sub

    ''' <summary>
    ''' Scans the generator lists of Impianto in a fixed order (boilers, biomass, heat pumps,
    ''' district heating, primary air, cogenerators) and returns the connection value of the first
    ''' generator whose GUID matches. It returns 0 when nothing matches.
    ''' </summary>
    Private Function getConnessione(_guid As String) As Integer

        For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Caldaie
            If gen.GUID = _guid Then
                Return gen.connessione
            End If
        Next

        For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Biomassa
            If gen.GUID = _guid Then
                Return gen.connessione
            End If
        Next

        For Each gen As clWizardImpianti_Generatore In Impianto.generatori_PDC
            If gen.GUID = _guid Then
                Return gen.connessione
            End If
        Next

        For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Teleriscaldamenti
            If gen.GUID = _guid Then
                Return gen.connessione
            End If
        Next

        For Each gen As clWizardImpianti_Generatore In Impianto.generatori_AriaPrimaria
            If gen.GUID = _guid Then
                Return gen.connessione
            End If
        Next

        For Each gen As clWizardImpianti_Generatore In Impianto.generatori_Cogeneratori
            If gen.GUID = _guid Then
                Return gen.connessione
            End If
        Next

        Return 0

    End Function

#End Region

    ''' <summary>
    ''' Creates a hydronic heating system for a generator and gives every heated zone a new heating
    ''' branch pointing to it. Only zones with a terminal for this generator, and belonging to ui
    ''' when ui is given, are marked active. tipoDistribuzione 0 selects the tabular method and 2
    ''' the tabular-plus-detailed one. The result is always True.
    ''' </summary>
    Private Function CreaCircuitoIdronicoH_HW(gen As clWizardImpianti_Generatore, tipoDistribuzione As Integer, ui As UnitàImmobiliare) As Boolean

        On Error Resume Next

        Dim GUIDS As String

        Dim SistemaImp As New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        SistemaImp.Codice = cl_SistemaImpiantistico_H.CreaCodice_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H)
        SistemaImp.Nome = cl_SistemaImpiantistico_H.CreaNome_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.H, SistemaImp.Tipologia)
        SistemaImp.RipartizioneAutomaticaCENED = gen.ripartito
        SistemaImp.DistribuzioneIdronica.boolTabellareIdronico = (tipoDistribuzione = 0)
        SistemaImp.DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = (tipoDistribuzione = 2)

        ' Both branches of the centralised test set the same defaults. Pipe insulation choice 0
        ' applies to buildings built after 1993 and 1 to older ones.
        If SistemaImp.DistribuzioneIdronica.boolTabellareIdronico Then
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                SistemaImp.DistribuzioneIdronica.cmbImpianto = 0
                SistemaImp.DistribuzioneIdronica.cmbTipoDistribuzione_H = 0
                SistemaImp.DistribuzioneIdronica.cmbIsolamentoDistribuzione = IIf(prog.AnnoCostruzione > 1993, 0, 1)
            Else
                SistemaImp.DistribuzioneIdronica.cmbImpianto = 0
                SistemaImp.DistribuzioneIdronica.cmbTipoDistribuzione_H = 0
                SistemaImp.DistribuzioneIdronica.cmbIsolamentoDistribuzione = IIf(prog.AnnoCostruzione > 1993, 0, 1)
            End If

            SistemaImp.DistribuzioneIdronica.cmbTipoVelocita = 0
            SistemaImp.DistribuzioneIdronica.boolSistemaGenerazioneTemperaturaFissa_2013 = True

            SistemaImp.DistribuzioneIdronica.PA_SistemaDistribuzione = gen.wpompe

            ' Any pump power from the wizard switches the speed choice from 0 to 1.
            If SistemaImp.DistribuzioneIdronica.PA_SistemaDistribuzione > 0 Then
                SistemaImp.DistribuzioneIdronica.cmbTipoVelocita = 1
            End If

        End If

        ' The GUID is kept before the local reference is cleared because every zone branch created
        ' below is linked to the system by this GUID.
        GUIDS = SistemaImp.GUID
        ClGlobal.edificio.SistemiImpiantistici_H.Add(SistemaImp)
        SistemaImp = Nothing


        Dim boolAttiva As Boolean
        Dim terminale As clWizardImpianti_TerminaleDiGeneratore = Nothing
        Dim tf As Single, tr As Single

        For Each zr As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

            boolAttiva = gen.Terminali.TryGetTerminale(zr.GUID, terminale)

            If Not ui Is Nothing Then
                If zr.GUID_UI <> ui.GUID Then boolAttiva = False
            End If

            ' A branch is added even for inactive zones, so each zone keeps one heating branch per
            ' system created.
            zr.Ramificazioni_H.Add(New cl_Ramificazione_H(GUIDS))

            If Not terminale Is Nothing Then

                gen.Terminali.getTfTr(tf, tr, terminale.T1)

                ' Heat pumps feeding radiators are forced to 55/50 supply/return temperatures
                ' instead of the table values. The second terminal type below gets no such
                ' override.
                If gen.Tipo = clWizardImpianti_Generatori.E_GENERATORI.PDC Then
                    If terminale.T1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore Then
                        tf = 55
                        tr = 50
                    End If
                End If

                ' The branch just added is the last element of the list, which is why it is
                ' addressed by Count - 1.
                CreaRamIdronicaH(zr, gen.termostatiche, gen.numTerminali, tf, tr, zr.Ramificazioni_H(zr.Ramificazioni_H.Count - 1), boolAttiva, terminale.T1)

                ' A second terminal type gets its own extra branch on the same system, with its
                ' own temperatures.
                If terminale.T2 <> clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente Then

                    zr.Ramificazioni_H.Add(New cl_Ramificazione_H(GUIDS))

                    gen.Terminali.getTfTr(tf, tr, terminale.T2)

                    CreaRamIdronicaH(zr, gen.termostatiche, gen.numTerminali, tf, tr, zr.Ramificazioni_H(zr.Ramificazioni_H.Count - 1), boolAttiva, terminale.T2)

                End If

            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' Creates a domestic hot water system and one new W branch per heated zone. A zone is active
    ''' only if it has hot water, is connected to this generator and, when ui is given, belongs to
    ''' that unit. The result is always True.
    ''' </summary>
    Private Function CreaCircuitoW(gen As clWizardImpianti_Generatore, distribuzione As Integer, ui As UnitàImmobiliare) As Boolean

        On Error Resume Next

        Dim ZR As clZonaRiscaldata_11300, connessione As clWizardImpianti_Connessione, boolAttiva As Boolean
        Dim GUIDS As String = ""

        Dim SistemaImp As New cl_SistemaImpiantistico_W


        SistemaImp.Codice = cl_SistemaImpiantistico.CreaCodice_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.W)
        SistemaImp.Nome = cl_SistemaImpiantistico_W.CreaNome_Default(ClGlobal.edificio, clDati.E_SINGOLO_SERVIZIO.W, SistemaImp.Tipologia)
        SistemaImp.RipartizioneAutomaticaCENED = gen.ripartito

        ' The tabular method is used only for distribution choice 0 without recirculation.
        ' Recirculation always selects the detailed method, which creates the per-zone pipes
        ' further down.
        SistemaImp.Distribuzione.boolTabellareIdronico = ((distribuzione = 0) And Not gen.ricircolo)

        ' Buildings built after 1976 get system type 2, older ones type 0.
        SistemaImp.Distribuzione.cmbTipologiaSistema = IIf(prog.AnnoCostruzione > 1976, 2, 0)

        SistemaImp.boolConRicircolo = gen.ricircolo

        Dim t As clTubazione

        ' With recirculation, one default pipe is added to the system: 1 m long, 15 in outer
        ' diameter, insulated, in air inside non-conditioned rooms. Its U value is computed
        ' automatically and copied into the user value.
        If SistemaImp.boolConRicircolo Then

            SistemaImp.Waux_d_Ricircolo = gen.wricircolo

            t = New clTubazione
            t.Lunghezza = 1
            t.Diametro_est = 15
            t.Servizio_2013 = ClGlobal.E_SERVIZIO.W
            t.Tipo = clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio
            t.Disposizione_2013 = clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati
            t.calcoloUAutomatico = True
            t.Uutente = t.CalcolaU
            SistemaImp.Distribuzione.Tubazioni.Add(t)

        End If

        GUIDS = SistemaImp.GUID
        ClGlobal.edificio.SistemiImpiantistici_W.Add(SistemaImp)

        For Each ZR In ZoneRiscaldate

            If Not ZR.boolACSassente Then boolAttiva = gen.Connessioni.TryGetConnessione(ZR.GUID, connessione) Else boolAttiva = False

            If Not ui Is Nothing Then
                If ZR.GUID_UI <> ui.GUID Then boolAttiva = False
            End If

            ' When this system serves the zone, every W branch the zone already has is
            ' deactivated, so the new branch is the only active one.
            If boolAttiva Then
                SistemaImp.listaID_ZoneClimatizzate_Recuperano.Add(ZR.Id)
                For j As Integer = 0 To ZR.Ramificazioni_W.Count - 1
                    ZR.Ramificazioni_W(j).boolAttiva_2013 = False
                Next
            End If

            ZR.Ramificazioni_W.Add(New cl_Ramificazione_W(GUIDS))
            With ZR.Ramificazioni_W(ZR.Ramificazioni_W.Count - 1)
                .Nome = cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_W.Count, clDati.E_SINGOLO_SERVIZIO.W)
                .boolAttiva_2013 = boolAttiva
                If boolAttiva Then
                    .boolRegolazioneClimatica = gen.ricircolo
                End If

                If boolAttiva Then

                    ' listaZoneACS holds zones already served by an earlier W system. A second
                    ' active system in such a zone triggers the warning, and avvisaACS limits it
                    ' to one message across all calls.
                    If listaZoneACS.Contains(ZR.Id) Then
                        If Not avvisaACS Then
                            Using MsgBox As New LogicalMsgBox(String.Format("Attenzione, hai attivato più di un sistema di produzione dell'ACS nella zona [{0}]. Correggi l'impianto", ZR.Descrizione), 0)
                                MsgBox.SoloOk()
                                MsgBox.ShowDialog(Me)
                            End Using
                            avvisaACS = True
                        End If
                    End If

                End If

            End With

            If boolAttiva Then
                If Not listaZoneACS.Contains(ZR.Id) Then listaZoneACS.Add(ZR.Id)
            End If

            ' In detailed mode each zone, active or not, gets a 1 m user-side pipe tied to the
            ' zone Id and to the GUID of the branch just created.
            If Not SistemaImp.Distribuzione.boolTabellareIdronico Then

                Dim t1 = New clTubazione
                t1.Lunghezza = 1
                t1.Diametro_est = 15
                t1.IDZR = ZR.Id
                t1.GUID_appartenenza = ZR.Id
                t1.GUID_Ramificazione_2013 = ZR.Ramificazioni_W(ZR.Ramificazioni_W.Count - 1).GUID
                t1.Servizio_2013 = ClGlobal.E_SERVIZIO.W
                t1.Tipo = clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio
                t1.Disposizione_2013 = clTubazione.E_Disposizione_2013.Corrente_altri_ambienti_non_climatizzati
                t1.calcoloUAutomatico = True
                t1.Uutente = t1.CalcolaU
                ClGlobal.edificio.Tubazioni_ACQUA_Utenza_Secondario_W.Add(t1)

            End If


        Next

        SistemaImp = Nothing

        Return True

    End Function


    ''' <summary>
    ''' Scales the auxiliary powers of the plant's systems by the share of the generator's served
    ''' volume that the plant actually reaches. For example, 300 m³ of matched zones against a
    ''' volServito of 600 m³ halves an 80 W pump power to 40 W.
    ''' </summary>
    Private Sub calcolaRipartizione(gen As clWizardImpianti_Generatore, ct As cl_CentraleTermica)
        On Error Resume Next

        ' A zero or negative served volume returns early, which avoids dividing by it below.
        If gen.volServito <= 0 Then Exit Sub

        Dim volZoneServite As Double
        Dim listaZoneSoddisfatte As New List(Of String)

        ' A zone counts when one of its active branches belongs to the plant's H system, otherwise
        ' its W system, otherwise its C system. The H and C scans stop at the first match, and a
        ' zone matched by H is not checked again for W or C.
        For i As Integer = 0 To ZoneRiscaldate.Count - 1
            For j As Integer = 0 To ZoneRiscaldate(i).Ramificazioni_H.Count - 1

                With ZoneRiscaldate(i).Ramificazioni_H(j)
                    If .boolAttiva_2013 Then
                        If .GUID_SI = ct.GUID_SI_H Then
                            volZoneServite += ZoneRiscaldate(i).VolumeLordo
                            listaZoneSoddisfatte.Add(ZoneRiscaldate(i).GUID)
                            Exit For
                        End If
                    End If
                End With
            Next
            If listaZoneSoddisfatte.Contains(ZoneRiscaldate(i).GUID) Then Continue For


            For j As Integer = 0 To ZoneRiscaldate(i).Ramificazioni_W.Count - 1

                With ZoneRiscaldate(i).Ramificazioni_W(j)
                    If .boolAttiva_2013 Then
                        If .GUID_SI = ct.GUID_SI_W Then
                            listaZoneSoddisfatte.Add(ZoneRiscaldate(i).GUID)
                            volZoneServite += ZoneRiscaldate(i).VolumeLordo
                            Continue For
                        End If
                    End If

                End With
            Next

            If listaZoneSoddisfatte.Contains(ZoneRiscaldate(i).GUID) Then Continue For


            For j As Integer = 0 To ZoneRiscaldate(i).Ramificazioni_C.Count - 1

                With ZoneRiscaldate(i).Ramificazioni_C(j)
                    If .boolAttiva_2013 Then
                        If .GUID_SI = ct.GUID_SI_C Then
                            listaZoneSoddisfatte.Add(ZoneRiscaldate(i).GUID)
                            volZoneServite += ZoneRiscaldate(i).VolumeLordo
                            Exit For
                        End If
                    End If
                End With
            Next
        Next

        ' Each enabled service scales its own system's value, which is looked up by the GUID
        ' stored on the plant.
        If ct.Serve_H Then

            ClGlobal.edificio.SistemiImpiantistici_H.Find(ct.GUID_SI_H).DistribuzioneIdronica.PA_SistemaDistribuzione *= volZoneServite / gen.volServito

        End If

        If ct.Serve_W Then

            ClGlobal.edificio.SistemiImpiantistici_W.Find(ct.GUID_SI_W).Waux_d_Ricircolo *= volZoneServite / gen.volServito

        End If

        If ct.Serve_C Then

            ClGlobal.edificio.SistemiImpiantistici_C.Find(ct.GUID_SI_C).DistribuzioneIdronica.PA_SistemaDistribuzione *= volZoneServite / gen.volServito

        End If

    End Sub

    ''' <summary>
    ''' Creates a W-only thermal plant for a generator that does not serve heating, then adds
    ''' gen.numero generators, plus a backup after each one when idBackup is set. nGeneratore is
    ''' passed back updated to the caller.
    ''' </summary>
    Private Sub CreaCentraleW(gen As clWizardImpianti_Generatore, ByRef nGeneratore As Integer, ui As UnitàImmobiliare)

        On Error Resume Next

        If gen.ServeH Then Exit Sub


        Dim GUIDCT As String = ""
        Dim C As New cl_CentraleTermica


        ' The plant GUID combines the generator GUID, the unit GUID when given and, with several
        ' terminals, the running generator number. For example, "G", unit "U" and nGeneratore 3
        ' give "G_U_3".
        C.GUID = gen.GUID
        If Not ui Is Nothing Then
            C.GUID &= "_" & ui.GUID
        Else
        End If
        If gen.numTerminali > 1 Then C.GUID &= "_" & nGeneratore.ToString


        SettaRipartizione(C, gen.ripartito, gen.volServito)

        C.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

        C.Nome = ClGlobal.edificio.CentraliTermiche.getNomeNuovo(gen.Nome, "STATODIFATTO")
        ' Takes the last W system in the building, so CreaCircuitoW for this generator must have
        ' been called just before.
        C.GUID_SI_W = ClGlobal.edificio.SistemiImpiantistici_W(ClGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID
        ' Centralised hot water clears bool31. A generator with an archive id clears it in every
        ' case.
        If ClGlobal.edificio.CENTRALIZZATO_ACS Then C.bool31 = False Else C.bool31 = True
        ' Generation without priority is set only for more than one generator running in parallel.
        C.MultiGenerazione_SenzaPrioritaGeneratori = gen.numero > 1 AndAlso gen.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.PARALLELO

        If gen.idArchivio > 0 Then C.bool31 = False

        GUIDCT = C.GUID

        Dim Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = C.Servizio

        ClGlobal.edificio.CentraliTermiche.Add(C)
        ' Runs after the plant is added and its W system GUID is set, because the served volume is
        ' matched against that GUID.
        calcolaRipartizione(gen, C)


        '----aggiunta del generatore
        Dim i As Integer = 1
        ' Each pass adds generator number i. Both add calls return the updated generator counter,
        ' so numbering stays consecutive across main and backup generators.
        For j As Integer = 1 To gen.numero

            nGeneratore = CentraleW_AggiungiGeneratore(gen, i, nGeneratore, GUIDCT, Servizio, ui, dizioTemp, dizioAccumuli, dizioXMLGen)

            'inserimento del generatore di back-up
            '-------------------------------------

            If gen.idBackup > 0 Then

                nGeneratore = CentraleH_HW_AggiungiGeneratoreBackup(gen, nGeneratore, i, GUIDCT, DizionarioGUIDRevIdro, dizioTemp)

            End If

            i = i + 1

        Next

        C = Nothing


    End Sub


End Class
