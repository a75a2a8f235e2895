Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.mdHTML
''' <summary>
''' An instance serves one scenario: the constructor stores the project, scenario and temp folder
''' and derives the two public-building flags, then Verifiche_Incentivi is called to produce both
''' files. The Shared members ULimite_ContoTermico and VerificaPOMPA work without an instance.
''' </summary>
Public Class clVerificheIncentivi

    ''' <summary>
    ''' Path template for the verification report; Verifiche_Incentivi fills {0} with the scenario
    ''' GUID, so GUID "abc" gives Verifiche_abc.htm. Being a Shared field, it is built once from
    ''' ClGlobal.folderTemp, not from the folderTemp passed to the constructor.
    ''' </summary>
    Public Shared fileHTMLVERIFICHE As String = Path.Combine(ClGlobal.folderTemp, "Verifiche_{0}.htm")
    ''' <summary>
    ''' Same scheme as the verification path, giving Incentivi_&lt;GUID&gt;.htm for the incentive
    ''' report.
    ''' </summary>
    Public Shared fileHTMLINCENTIVI As String = Path.Combine(ClGlobal.folderTemp, "Incentivi_{0}.htm")


    ''' <summary>
    ''' Writer for the verification report; it is handed to HTML_ScriviIntestazione at the start of
    ''' Verifiche_Incentivi, and every table, row and note of that report goes through it until
    ''' HTML_ScriviChiusura.
    ''' </summary>
    Private fileWriterVERIFICHE As StreamWriter
    ''' <summary>
    ''' Writer for the incentive report, used the same way; boiler and structure incentive tables
    ''' reach it only when scriviINCENTIVO_cheRichedeEdificioPubblico is True.
    ''' </summary>
    Private fileWriterINCENTIVI As StreamWriter
    ''' <summary>
    ''' Scenario under evaluation; its Sostituzioni list drives every section, and
    ''' calcolaIncentivoCaldaia and CalcolaPercentualeIncentivo scan it again to pick their rates.
    ''' </summary>
    Private Scenario As Certificazione.Scenario
    ''' <summary>
    ''' Folder handed to the heating-generator loader in Sostituzioni_Generatori; the report paths
    ''' come from the Shared templates instead.
    ''' </summary>
    Private folderTemp As String = ""
    ''' <summary>
    ''' Project that supplies the climatic zone index, the structure archive used to resolve each
    ''' substitution, the classification that picks the EP units, and the flags read by the
    ''' constructor.
    ''' </summary>
    Private progettoCorrente As clProgetto

    Private GUID_EI As String = ""
    ''' <summary>
    ''' Database generator info passed to the heating-generator loader together with
    ''' generatoriRISC_XML; set to Nothing after the three category passes.
    ''' </summary>
    Private InfoListaGeneratori_DB_RISC As Archivi.clCollezioneGeneratore_DB
    ''' <summary>
    ''' Heating generators loaded for the substitution's state. Besides being passed as an argument,
    ''' Sostituzioni_Generatori_PerCategoria reads this field directly to count generators, so it
    ''' must be filled before those calls and cleared only after them.
    ''' </summary>
    Private generatoriRISC_XML As Archivi.clCollezioneGeneratoreBase_XML
    ''' <summary>
    ''' Hot-water counterparts of the heating collections; in this class they are only reset to
    ''' Nothing at the end of Sostituzioni_Generatori.
    ''' </summary>
    Private InfoListaGeneratori_DB_ACS As Archivi.clCollezioneGeneratore_DB
    Private generatoriACS_XML As Archivi.clCollezioneGeneratoreBase_XML


    ''' <summary>
    ''' When True, the incentive tables for condensing boilers and for structures are written; the
    ''' constructor sets it.
    ''' </summary>
    Private scriviINCENTIVO_cheRichedeEdificioPubblico As Boolean = False
    ''' <summary>
    ''' When True, the boiler and structure sections write a short note asking to mark the building
    ''' as public; outside certification-only projects exactly one of the two flags is True.
    ''' </summary>
    Private scriviCOMMENTO_SuEdificioPubblico As Boolean = False


    Private coloreRigaVERIFICHE As String = "whitesmoke"
    Private coloreRigaINCENTIVI As String = "whitesmoke"

    ''' <summary>
    ''' Returns the transmittance limit for a structure type in a climatic zone given as a letter,
    ''' matched case-insensitively through ToUpper. Each group of types has its own ladder from A to
    ''' E, and any other letter falls to Case Else; for example E_FINESTRA with "e" gives 1.3 and
    ''' E_PARETE with "F" gives 0.22. E_PONTE and unlisted types leave the result at its starting 0,
    ''' and Sostituzioni_Strutture writes no row for thermal bridges.
    ''' </summary>
    Public Shared Function ULimite_ContoTermico(ByVal TipoStruttura As Certificazione.Sostituzione.E_TIPO_STRUTTURAS, ByVal ZonaClimatica_LETTERA As String) As Double
        On Error Resume Next

        Dim ULimite As Double = 0
        Select Case TipoStruttura
            ' Roofs and ceilings share one ladder; A, B and C all give 0.27.
            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                Select Case ZonaClimatica_LETTERA.ToUpper
                    Case "A" : ULimite = 0.27
                    Case "B" : ULimite = 0.27
                    Case "C" : ULimite = 0.27
                    Case "D" : ULimite = 0.22
                    Case "E" : ULimite = 0.2
                    Case Else : ULimite = 0.19
                End Select
            ' Windows, doors and shutter boxes share the glazing ladder, e.g. zone C gives 1.75.
            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                Select Case ZonaClimatica_LETTERA.ToUpper
                    Case "A" : ULimite = 2.6
                    Case "B" : ULimite = 2.6
                    Case "C" : ULimite = 1.75
                    Case "D" : ULimite = 1.67
                    Case "E" : ULimite = 1.3
                    Case Else : ULimite = 1
                End Select
            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                Select Case ZonaClimatica_LETTERA.ToUpper
                    Case "A" : ULimite = 0.38
                    Case "B" : ULimite = 0.38
                    Case "C" : ULimite = 0.3
                    Case "D" : ULimite = 0.26
                    Case "E" : ULimite = 0.23
                    Case Else : ULimite = 0.22
                End Select
            ' Ground-facing structures and floors are the only group where A and B differ (0.43
            ' against 0.40).
            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO

                Select Case ZonaClimatica_LETTERA.ToUpper
                    Case "A" : ULimite = 0.43
                    Case "B" : ULimite = 0.4
                    Case "C" : ULimite = 0.3
                    Case "D" : ULimite = 0.28
                    Case "E" : ULimite = 0.25
                    Case Else : ULimite = 0.23
                End Select
            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                'vuoto
        End Select

        ULimite_ContoTermico = ULimite
    End Function

    ''' <summary>
    ''' Produces both reports for the scenario. ui is put in front of the scenario description in
    ''' each title, e.g. ui "Scenario 2" and description "X" give "Scenario 2: X". Each section runs
    ''' only when its scenario flag is set and reports back whether it produced output; when none
    ''' did, both files get the not-incentivizable line before closing.
    ''' </summary>
    Public Sub Verifiche_Incentivi(ByVal ui As String)
        On Error Resume Next
        ' These three results decide whether the empty-result message is written at the end.
        Dim SostituzioneStrutture As Boolean = False
        Dim SostituzioneGeneratori As Boolean = False
        Dim InstallatoSolareTermico As Boolean = False


        'scrivo le intestazioni e apro i body
        Call HTML_ScriviIntestazione(fileWriterVERIFICHE, String.Format(fileHTMLVERIFICHE, Me.Scenario.GUID), "REQUISITI AMMISSIBILI PER LA RICHIESTA DEGLI INCENTIVI SECONDO IL CONTO ENERGIA TERMICO", "Documento senza titolo", "", "")
        ' Both headers must be written before any section, because every later helper writes to
        ' the two writer fields; each file name is its Shared template formatted with the scenario
        ' GUID.
        Call HTML_ScriviIntestazione(fileWriterINCENTIVI, String.Format(fileHTMLINCENTIVI, Me.Scenario.GUID), "COSTI INCENTIVABILI PER GLI INTERVENTI DI RIQUALIFICAZIONE ENERGETICA SECONDO IL CONTO ENERGIA TERMICO", "Documento senza titolo", "", "")


        'scrivo il titolo dello scenario evidenziato
        Call HTML_Titolo(fileWriterVERIFICHE, ui + ": " + Scenario.Descrizione, Scenario.Note, "930px")
        Call HTML_Titolo(fileWriterINCENTIVI, ui + ": " + Scenario.Descrizione, Scenario.Note, "930px")


        'verifiche e incentivi strutture
        If Scenario.HoSostituitoSTRU Then
            ' True as soon as one structure substitution with a replacement structure was
            ' tabulated, whether it passed its limit or not.
            SostituzioneStrutture = Sostituzioni_Strutture(Scenario)
        End If

        'verifiche e incentivi generatore
        If Scenario.HoSostituitoGEN Then
            ' Only the first substitution of generator type is evaluated; its StatoGeneratori
            ' chooses which generators are loaded, and Exit For ends the search after it.
            For Each SostituzioneGenerico As Archivi.Certificazione.Sostituzione In Me.Scenario.Sostituzioni
                If SostituzioneGenerico.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                    ' The result is True when any of the three generator categories was present
                    ' among the loaded generators, even if all of them failed.
                    SostituzioneGeneratori = Sostituzioni_Generatori(SostituzioneGenerico, Scenario)
                    Exit For
                End If
            Next

        End If


        'verifiche e incentivi solare termico
        If Scenario.HoAggiuntoSOLARETERMICO_FOTO Then
            ' The solar-thermal section is written at most once: the first solar substitution is
            ' taken, and it counts only if a system in edificio.SolariTermici has a Stato equal to
            ' that substitution's StatoImpianto.
            For i = 0 To Me.Scenario.Sostituzioni.Count - 1
                If Me.Scenario.Sostituzioni(i).Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
                    For k = 0 To edificio.SolariTermici.Count - 1
                        If edificio.SolariTermici(k).Stato = Me.Scenario.Sostituzioni(i).StatoImpianto Then
                            Call Installazione_SolareTermico(Scenario)
                            InstallatoSolareTermico = True
                            Exit For
                        End If
                    Next
                    ' Leaves after the first solar substitution, whether or not a matching system
                    ' was found.
                    Exit For
                End If
            Next
        End If


        'nel caso non siano state fatte valutazioni
        If SostituzioneStrutture = False And SostituzioneGeneratori = False And InstallatoSolareTermico = False Then
            ' Reached when no section produced output, so each file still gets a body line before
            ' its closing.
            Call HTML_ScriviVuoto(fileWriterVERIFICHE)
            Call HTML_ScriviVuoto(fileWriterINCENTIVI)
        End If

        ' Closing comes last for both files, after every section has written its tables and notes.
        Call HTML_ScriviChiusura(fileWriterVERIFICHE)
        Call HTML_ScriviChiusura(fileWriterINCENTIVI)
    End Sub

#Region "INSTALLAZIONE SOLARE TERMICO"

    ''' <summary>
    ''' Writes fixed text only: the eligibility requirements for solar thermal panels into the
    ''' verification report and a short description into the incentive report; no amount is computed
    ''' here. The extra box about heat metering and thermostatic valves is added only when the
    ''' scenario has no valve measure (HoAggiuntoVALVOLE False).
    ''' </summary>
    Private Sub Installazione_SolareTermico(ByVal Scenario As Certificazione.Scenario)
        On Error Resume Next
        Call HTML_RigaDiTestoGrassetto(fileWriterVERIFICHE, "Pannelli solari termici")
        Call HTML_RigaDiTesto(fileWriterVERIFICHE, "Decreto interministeriale 16 febbraio 2016, intervento 2.C - art. 4, comma 2, lettera c)")
        Call HTML_HighlightsBox(fileWriterVERIFICHE, "<u>Soggetti che possono richiedere l'incentivo</u>:<br>
                                                 Amministrazioni Pubbliche, soggetti privati o ESCo.<br><br>
                                                 <u>Requisiti per l’accesso all’incentivo</u>:<br>
                                                 L'accesso agli incentivi è consentito se <br>
                                                 i. i collettori solari sono in possesso della certificazione Solar Keymark;<br>
                                                 ii. i collettori solari hanno valori di producibilità specifica, espressa in termini di energia solare annua prodotta per unità di superficie lorda per una temperatura media di funzionamento di 50°C, superiori ai seguenti valori minimi:<br>
                                                 •	nel caso di collettori piani: maggiore di 300 kWht/m² anno, con riferimento alla località Würzburg;<br>
                                                 •	nel caso di collettori sottovuoto e collettori a tubi evacuati: maggiore di 400 kWht/m² anno, con riferimento alla località Würzburg;<br>
                                                 •	nel caso di collettori a concentrazione: maggiore di 550 kWht/m²anno, con riferimento alla località Atene;<br>
                                                 iv. per gli impianti solari termici prefabbricati del tipo factory made per i quali è applicabile solamente la UNI EN 12976, la producibilità specifica deve essere maggiore di 400 kWht/m² anno, con riferimento alla località Würzburg;<br>
                                                 v. per i collettori solari a concentrazione per i quali non è possibile l’ottenimento della certificazione Solar Keymark, questa è sostituita da un’approvazione tecnica rilasciata dall’ENEA.<br><br>
                                                 <u>Documentazione specifica obbligatoria</u>:<br>
                                                 Se l’intervento è realizzato su un intero edificio dotato di un impianto di riscaldamento di potenza nominale totale maggiore o uguale a 200 kWt è obbligatoria la redazione della diagnosi energetica ante-operam e l’Attestato di Prestazione Energetica (APE) post- operam. La diagnosi e l’APE dell’edificio non sono richieste per installazioni di collettori solari termici abbinati a sistemi per la produzione di calore di processo e a impianti asserviti a reti di teleriscaldamento o teleraffrescamento.
                                                 ")
        If Scenario.HoAggiuntoVALVOLE = False Then
            Call HTML_HighlightsBox(fileWriterVERIFICHE, "Per usufruire dell'incentivo previsto per l'installazione dei pannelli solari termici, nel caso di campo solare superiore a 100 m2 è obbligatoria l’installazione di sistemi di contabilizzazione del calore. Nel caso in cui i pannelli solari termici siano destinati anche a parziale copertura del servizio di climatizzazione invernale, è necessaria l’installazione di elementi di regolazione della portata su tutti i corpi scaldanti, tipo valvole termostatiche a bassa inerzia termica, oppure che la temperatura media del fluido termovettore sia inferiore a 45 °C. Non risultano interventi migliorativi di questo tipo, verificare che le precedenti condizioni siano già soddisfatte.")
        End If

        ' The incentive report gets a bold heading and a single box; there is no table, so no
        ' footer call is needed.
        Call HTML_RigaDiTestoGrassetto(fileWriterINCENTIVI, "Pannelli solari termici")
        Call HTML_HighlightsBox(fileWriterINCENTIVI, "L'incentivo riguarda installazione di collettori solari termici, anche abbinati a sistemi di solar cooling. Per maggiori dettagli si consiglia di consultare il testo del Decreto.<br><br>
                                                 Decreto interministeriale 16 febbraio 2016, - art. 4, comma 2, lettera c)")

    End Sub

#End Region


#Region "VERIFICHE E INCENTIVI POMPE"
    ''' <summary>
    ''' Chooses, from the pump kind (electric or not), its energy source and its fluid, the test
    ''' temperatures TFredda/TCalda and the minimum COP or GUE, returning all of them through the
    ''' ByRef parameters. It returns True only when the pump's rated data hold exactly that
    ''' temperature pair, and then COPGUE_Pompa holds the value read at that point. Pumps not
    ''' serving heating get 2.6 as minimum; heating pumps get a per-case value, cut by 5% when not
    ''' On/Off. Example: electric water-source heating pump, not On/Off: 4.3 * 95 / 100 = 4.085.
    ''' </summary>
    Public Shared Function VerificaPOMPA(ByVal genPOMPA As Archivi.clPompaDiCalore, ByRef TFredda As Integer, ByRef TCalda As Integer, ByRef COPGUE_Pompa As Double, ByRef COPGUE_LimiteMinimo As Double) As Boolean

        On Error Resume Next

        ' Serve_H is read once and decides both which minimum applies and whether the 5% cut is
        ' made.
        Dim servizioRiscaldamento As Boolean = genPOMPA.Serve_H

        ' Useful power at the test point, read only in the electric air-to-air branch to choose
        ' between two minimums.
        Dim PTU As Double

        ' Electric pumps set the non-heating minimum first; every heating minimum below is guarded
        ' by servizioRiscaldamento, so a non-heating pump keeps 2.6 whatever its source.
        If genPOMPA.PompaElettrica Then 'pompa elettrica
            If Not servizioRiscaldamento Then
                COPGUE_LimiteMinimo = 2.6
            End If

            Select Case genPOMPA.FonteEnergia
                Case Archivi.clPompaDiCalore.E_FonteEnergia.Aria, Archivi.clPompaDiCalore.E_FonteEnergia.AriaEsterna, Archivi.clPompaDiCalore.E_FonteEnergia.AriaEsterna
                    Select Case genPOMPA.FluidoPompa
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua
                            ' Air source with water fluid: test point 7/20 and heating minimum
                            ' 3.9.
                            TFredda = 7
                            TCalda = 20
                            If servizioRiscaldamento Then
                                COPGUE_LimiteMinimo = 3.9
                            End If

                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_aria
                            TFredda = 7
                            TCalda = 35
                            ' For air-to-air the table is read early to get the useful power PTU
                            ' at 7/35: up to 35 gives minimum 4.1, above gives 3.8. When the pair
                            ' is missing no heating minimum is set here, and the final lookup with
                            ' the same pair returns False.
                            If ValoriPresenti_Pompa(genPOMPA, TFredda, TCalda, COPGUE_Pompa, PTU) Then
                                If PTU <= 35 Then
                                    If servizioRiscaldamento Then
                                        COPGUE_LimiteMinimo = 4.1
                                    End If
                                Else
                                    If servizioRiscaldamento Then
                                        COPGUE_LimiteMinimo = 3.8
                                    End If
                                End If
                            Else

                            End If
                    End Select


                ' Water sources use 0 on the cold side for both fluids, with 20 or 35 on the hot
                ' side by fluid, and one heating minimum of 4.3 for both.
                Case Archivi.clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago, Archivi.clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago
                    Select Case genPOMPA.FluidoPompa
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua
                            TFredda = 0
                            TCalda = 20
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_aria
                            TFredda = 0
                            TCalda = 35
                    End Select
                    If servizioRiscaldamento Then
                        COPGUE_LimiteMinimo = 4.3
                    End If

                ' For TerrenoNonPerturbato sources the test point is 12/20 with water fluid
                ' (minimum 4.7) and 10/35 with air fluid (minimum 5.1).
                Case Archivi.clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago, Archivi.clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato, Archivi.clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato
                    Select Case genPOMPA.FluidoPompa
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua
                            TFredda = 12
                            TCalda = 20
                            If servizioRiscaldamento Then
                                COPGUE_LimiteMinimo = 4.7
                            End If
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_aria
                            TFredda = 10
                            TCalda = 35
                            If servizioRiscaldamento Then
                                COPGUE_LimiteMinimo = 5.1
                            End If
                    End Select
            End Select


        Else 'pompa termica
            ' Non-electric pumps follow the same layout with lower minimums and 30 on the hot side
            ' for air fluid; the minimums are compared with the same CopGue table value as for
            ' electric pumps.
            If Not servizioRiscaldamento Then
                COPGUE_LimiteMinimo = 2.6
            End If

            Select Case genPOMPA.FonteEnergia
                ' Air source: 7/20 with minimum 1.46 for water fluid, 7/30 with 1.38 for air
                ' fluid.
                Case Archivi.clPompaDiCalore.E_FonteEnergia.Aria, Archivi.clPompaDiCalore.E_FonteEnergia.AriaEsterna, Archivi.clPompaDiCalore.E_FonteEnergia.AriaEsterna
                    Select Case genPOMPA.FluidoPompa
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua
                            TFredda = 7
                            TCalda = 20
                            If servizioRiscaldamento Then
                                COPGUE_LimiteMinimo = 1.46
                            End If
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_aria
                            TFredda = 7
                            TCalda = 30
                            If servizioRiscaldamento Then
                                COPGUE_LimiteMinimo = 1.38
                            End If
                    End Select
                Case Archivi.clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago, Archivi.clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago
                    Select Case genPOMPA.FluidoPompa
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua
                            TFredda = 0
                            TCalda = 20
                            If servizioRiscaldamento Then
                                COPGUE_LimiteMinimo = 1.59
                            End If
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_aria
                            TFredda = 0
                            TCalda = 30
                            If servizioRiscaldamento Then
                                COPGUE_LimiteMinimo = 1.47
                            End If
                    End Select
                ' For TerrenoNonPerturbato sources both fluids use 10 on the cold side, with
                ' minimums 1.6 and 1.56.
                Case Archivi.clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago, Archivi.clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato, Archivi.clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato
                    Select Case genPOMPA.FluidoPompa
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua
                            TFredda = 10
                            TCalda = 20
                            If servizioRiscaldamento Then
                                COPGUE_LimiteMinimo = 1.6
                            End If
                        Case Archivi.clPompaDiCalore.E_FluidoPompa.x_aria
                            TFredda = 10
                            TCalda = 30
                            If servizioRiscaldamento Then
                                COPGUE_LimiteMinimo = 1.56
                            End If
                    End Select
            End Select
        End If

        ' The 5% cut applies only to heating pumps whose TipoFunzionamento is anything other than
        ' OnOff, e.g. 4.1 becomes 3.895 and 1.46 becomes 1.387.
        If servizioRiscaldamento Then
            If genPOMPA.TipoFunzionamento <> clPompaDiCalore.E_TipoFunzionamento.OnOff Then
                COPGUE_LimiteMinimo = COPGUE_LimiteMinimo * 95 / 100
            End If
        End If


        'verifico che la pompa abbia indicate le temperature di esercizio richieste
        VerificaPOMPA = ValoriPresenti_Pompa(genPOMPA, TFredda, TCalda, COPGUE_Pompa)
    End Function

    ''' <summary>
    ''' Looks up a temperature pair in the pump's rated data: it takes the first index whose TFredda
    ''' equals the requested cold temperature and the first whose TCalda equals the hot one, and if
    ''' both exist reads CopGue and PUtile at [cold, hot]. Matching is exact equality, so 7 does not
    ''' match 7.5. Example: TFredda {-7, 2, 7} and TCalda {35, 45} with request 7/35 give indices 2
    ''' and 0. On a miss it returns False and leaves COPGUE_Pompa and PTU as they were.
    ''' </summary>
    Private Shared Function ValoriPresenti_Pompa(ByVal genPOMPA As Archivi.clPompaDiCalore, ByVal TFreddaRichiesta As Double, ByVal TCaldaRichiesta As Double, ByRef COPGUE_Pompa As Double, Optional ByRef PTU As Double = 0) As Boolean
        On Error Resume Next

        ' -1 means not found; both indices must change for the lookup to succeed.
        Dim indice_FriddaRichiesta As Integer = -1
        Dim indice_TCaldaRichiesta As Integer = -1

        For i = 0 To genPOMPA.TFredda.Count - 1
            If genPOMPA.TFredda(i) = TFreddaRichiesta Then
                indice_FriddaRichiesta = i
                Exit For
            End If
        Next

        For i = 0 To genPOMPA.TCalda.Count - 1
            If genPOMPA.TCalda(i) = TCaldaRichiesta Then
                indice_TCaldaRichiesta = i
                Exit For
            End If
        Next


        If indice_TCaldaRichiesta <> -1 And indice_FriddaRichiesta <> -1 Then
            COPGUE_Pompa = genPOMPA.CopGue(indice_FriddaRichiesta, indice_TCaldaRichiesta)
            PTU = genPOMPA.PUtile(indice_FriddaRichiesta, indice_TCaldaRichiesta)
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "VERIFICHE GENERATORI PER CATEGORIA"
    ''' <summary>
    ''' Runs one category (condensing boilers, heat pumps or biomass) over the loaded generators in
    ''' two passes. The first pass only detects whether a generator of that category exists, so
    ''' tables are opened only when there is something to list; the second checks each generator,
    ''' writes its rows and adds the incentive of every passing one to the category total. Totals,
    ''' regulation footers and notes follow. Returns whether the category was present, not whether
    ''' any generator passed.
    ''' </summary>
    Private Function Sostituzioni_Generatori_PerCategoria(ByVal Sostituzione As Certificazione.Sostituzione, ByVal generatori_XML As Archivi.clCollezioneGeneratoreBase_XML, ByVal qualiGeneratori As e_QUALIGENERATORI) As Boolean
        On Error Resume Next
        ' Marks that at least one generator of the requested category exists, for all three
        ' categories; it gates headers, footers and the return value.
        Dim CaldaiaCondensazione_OK As Boolean = False
        ' True once a generator of the category passes its check; only then is the valve reminder
        ' considered.
        Dim generatoreCalcolato As Boolean = False
        ' Set when a heat pump passes but does not serve heating, which adds the note that no
        ' incentive is computed for hot-water-only pumps.
        Dim servizioECaldoSanitario As Boolean = False

        ' Test temperatures filled by VerificaPOMPA for each pump and reused in the advice text
        ' when the pump's data lack them.
        Dim TFredda As Double
        Dim TCalda As Double

        Dim COPGUE_Pompa As Double
        Dim COPGUE_LimiteMinimo As Double

        ' Advice texts for pumps whose rated data lack the test temperatures; created in the first
        ' pass when this run meets a pump, and printed after the pump footer.
        Dim listaServizi_presenti As List(Of String) = Nothing

        'verifica se il generatore specifico è unico oppure se sto nella somma dei generatori no a condeneszione
        Dim generatoreUnico As Boolean
        ' Reads the field rather than the parameter. With more than one heating generator, the
        ' per-boiler incentive cells show '-' and a note about summing powers is added, while the
        ' total still sums every passing boiler.
        generatoreUnico = (generatoriRISC_XML.Count = 1)

        Dim Incentivo_Generatori_PerCategoria As Double = 0 'accumula gli incentivi dei generatori verificati
        'verifico se esiste almeno un generatore della categoria richiesta prima di scrivere l'intestazione delle tabelle
        For Each generatoreRISC As Archivi.clGeneratoreBase_XML In generatori_XML
            ' First pass: nothing is written, only whether the category is present.
            Select Case generatoreRISC.categoria
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    If qualiGeneratori = e_QUALIGENERATORI.CaldaieCondensazione Then
                        ' Gas or fossil generators count for the boiler run only when they are
                        ' condensing.
                        If CType(generatoreRISC, Archivi.clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then
                            CaldaiaCondensazione_OK = True
                        End If
                    End If
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    If qualiGeneratori = e_QUALIGENERATORI.Pompe Then
                        listaServizi_presenti = New List(Of String)
                        CaldaiaCondensazione_OK = True
                    End If
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    If qualiGeneratori = e_QUALIGENERATORI.Biomasse Then
                        CaldaiaCondensazione_OK = True
                    End If
            End Select
        Next


        ' Headers come before any row. The boiler incentive table is opened only under the
        ' public-building flag, and its rows, total and footer below are guarded by the same flag
        ' so they always land in an opened table.
        If CaldaiaCondensazione_OK Then
            Select Case qualiGeneratori
                Case e_QUALIGENERATORI.CaldaieCondensazione
                    Call HTML_IntestazioneTabella_Verifiche_4Colonne_3Valori("Caldaie a condensazione", "&#951; 100 caldaia", "&#951; 100 richiesto")

                    If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                        Call HTML_IntestazioneTabella_Incentivi_Caldaie()
                    End If
                Case e_QUALIGENERATORI.Pompe
                    Call HTML_IntestazioneTabella_Verifiche_4Colonne_3Valori("Pompe di calore", "COP pompa", "COP richiesto")
                    Call HTML_IntestazioneTabella_Incentivi_Pompe()
                Case e_QUALIGENERATORI.Biomasse
                    Call HTML_IntestazioneTabella_Verifiche_4Colonne_3Valori("Generatore a biomassa", "&#951; 100 generatore", "&#951; 100 richiesto")
                    Call HTML_IntestazioneTabella_Incentivi_Biomasse()
            End Select
        End If

        ' Second pass: per-generator check, rows and incentive.
        For Each generatoreRISC As Archivi.clGeneratoreBase_XML In generatori_XML
            Select Case generatoreRISC.categoria
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE 'nella categoria gas rientrano anche le caldaie a condensazione
                    If qualiGeneratori = e_QUALIGENERATORI.CaldaieCondensazione Then
                        If CType(generatoreRISC, Archivi.clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then
                            'verifica caldaia a condensazione
                            Dim NomeGeneratore As String = generatoreRISC.NomeGeneratore
                            ' Pn(False, False) is capped at 400 before it is used, so a 500 kW
                            ' boiler counts as 400 kW in both the efficiency limit and the
                            ' incentive.
                            Dim PnGeneratore As Double = generatoreRISC.Pn(False, False)
                            If PnGeneratore > 400 Then
                                PnGeneratore = 400
                            End If
                            Dim EtaGeneratore As Double = generatoreRISC.Eta100
                            ' The minimum efficiency grows with the log of the power: 24 kW gives
                            ' (93 + 2 * 1.380) / 100 = 0.9576 and 400 kW gives (93 + 2 * 2.602) /
                            ' 100 = 0.9820; Eta100 is compared with this fraction.
                            Dim EtaLimite As Double = (93 + 2 * Math.Log10(PnGeneratore)) / 100
                            Dim Verifica As String = ""
                            Dim CostoSpecifico As Double
                            Dim IncentivoGeneratore As Double

                            'controllo caldaia a condensazione
                            If EtaGeneratore >= EtaLimite Then
                                generatoreCalcolato = True
                                Verifica = "OK"

                                ' Cost per kW from the substitution's unit cost, e.g. 3000 over 24
                                ' kW gives 125.
                                CostoSpecifico = Sostituzione.CostoIntervento.CostoUnitario / PnGeneratore

                                Dim MaxCostoSpecificoGeneratore As Double
                                Dim MaxCostoIncentivo As Double

                                'calcolo incentivo caldaia
                                If PnGeneratore <= 35 Then
                                    ' Up to 35 kW the cost per kW is capped at 160 and the
                                    ' incentive at 3000; above 35 kW, at 130 and 40000.
                                    MaxCostoSpecificoGeneratore = 160
                                    MaxCostoIncentivo = 3000
                                Else
                                    MaxCostoSpecificoGeneratore = 130
                                    MaxCostoIncentivo = 40000
                                End If
                                If CostoSpecifico > MaxCostoSpecificoGeneratore Then
                                    CostoSpecifico = MaxCostoSpecificoGeneratore
                                End If


                                ' Incentive = rate * capped cost per kW * power; with rate 0.4,
                                ' 125 per kW and 24 kW that is 1200, under the 3000 cap. The rate
                                ' is 0.55 when the scenario also replaces an envelope structure.
                                IncentivoGeneratore = calcolaIncentivoCaldaia(PnGeneratore) * CostoSpecifico * PnGeneratore

                                If IncentivoGeneratore > MaxCostoIncentivo Then
                                    IncentivoGeneratore = MaxCostoIncentivo
                                End If

                                ' Only passing boilers add to the total; failing ones still get a
                                ' NO row.
                                Incentivo_Generatori_PerCategoria += IncentivoGeneratore

                            Else
                                Verifica = "NO"
                            End If
                            ' Every condensing boiler gets a verification row; its incentive row
                            ' is written only under the public-building flag.
                            Call HTML_ScriviRigaTabella_Verifiche_4Colonne_3Valori(NomeGeneratore, EtaGeneratore, EtaLimite, Verifica, False)
                            If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                                Call HTML_ScriviRigaTabella_Incentivi_Caldaie(generatoreUnico, NomeGeneratore, Verifica, PnGeneratore, CostoSpecifico, IncentivoGeneratore, False)
                            End If


                        End If
                    End If
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    If qualiGeneratori = e_QUALIGENERATORI.Pompe Then
                        Dim NomeGeneratore As String = generatoreRISC.NomeGeneratore
                        Dim Verifica As String = ""

                        ' Power used in the pump incentive formula; unlike boilers it is not
                        ' capped.
                        Dim PnGeneratore As Double = generatoreRISC.Pn(False, False)
                        Dim IncentivoPompa As Double

                        ' A False result means the pump's data lack the test pair; then the value
                        ' cell shows '-' and an advice text is queued instead of an incentive row.
                        If VerificaPOMPA(generatoreRISC, TFredda, TCalda, COPGUE_Pompa, COPGUE_LimiteMinimo) Then

                            'controllo pompa
                            If COPGUE_Pompa >= COPGUE_LimiteMinimo Then
                                generatoreCalcolato = True
                                Verifica = "OK"
                                ' Only heating pumps get an incentive; a passing pump that does
                                ' not serve heating only sets servizioECaldoSanitario and shows
                                ' '-' in its incentive cells.
                                If generatoreRISC.Serve_H Then
                                    Dim PnUtile As Double ' euroWh per KwH
                                    ' The zone index is turned into a letter and mapped to a value
                                    ' per kW; letters after E fall into Case Else (1800).
                                    Select Case TERMOLOG.Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper
                                        Case "A" : PnUtile = 600
                                        Case "B" : PnUtile = 850
                                        Case "C" : PnUtile = 1100
                                        Case "D" : PnUtile = 1400
                                        Case "E" : PnUtile = 1700
                                        Case Else : PnUtile = 1800
                                    End Select

                                    ' Example: zone E (1700) with 10 kW gives 17000.
                                    Dim costo As Double = PnUtile * PnGeneratore

                                    Dim CalcolaIncentivo As Double
                                    Dim PercentualeIncentivo As Double
                                    If CType(generatoreRISC, clPompaDiCalore).PompaElettrica Then
                                        ' Electric pumps: costo * (1 - 1/COP); with COP 4 that is
                                        ' 17000 * 0.75 = 12750.
                                        CalcolaIncentivo = costo * (1 - (1 / COPGUE_Pompa))
                                    Else
                                        ' Non-electric pumps divide the GUE by 0.46 first: GUE 1.5
                                        ' gives 3.261, so 17000 * (1 - 0.3067) is about 11787.
                                        CalcolaIncentivo = costo * (1 - (1 / (COPGUE_Pompa / 0.46)))
                                    End If
                                    PercentualeIncentivo = 0.06
                                    ' 6% of that value is the pump's incentive: 12750 gives 765
                                    ' and 11787 about 707, added to the category total.
                                    IncentivoPompa = CalcolaIncentivo * PercentualeIncentivo
                                    Incentivo_Generatori_PerCategoria += IncentivoPompa
                                Else
                                    servizioECaldoSanitario = True
                                End If
                            Else
                                Verifica = "NO"
                            End If
                            ' When the data exist both rows are written; the incentive row shows
                            ' '-' for a NO result or a non-heating pump.
                            Call HTML_ScriviRigaTabella_Verifiche_4Colonne_3Valori(NomeGeneratore, COPGUE_Pompa, COPGUE_LimiteMinimo, Verifica, False)
                            Call HTML_ScriviRigaTabella_Incentivi_Pompe(generatoreRISC.Serve_H, NomeGeneratore, Verifica, COPGUE_Pompa, PnGeneratore, IncentivoPompa, False)

                        Else
                            ' A zero value with the dash flag makes the value cell show '-' while
                            ' the required minimum is still printed.
                            COPGUE_Pompa = 0
                            Verifica = "NO"
                            Call HTML_ScriviRigaTabella_Verifiche_4Colonne_3Valori(NomeGeneratore, COPGUE_Pompa, COPGUE_LimiteMinimo, Verifica, True)

                            ' The advice names the exact temperatures to add, e.g. 7 °C and 35 °C
                            ' for an electric air-to-air pump.
                            Dim testoAdeguato As String = "Per la pompa di calore [" & NomeGeneratore & "] non è attuabile il criterio di ammissibilità previsto dall'Allegato 2 comma 1.1 del D.M. 28/12/2012 poichè non sono state indicate tra i dati le temperature di funzionamento richieste. " _
                                & "Si consiglia di inserire le temperature " & TFredda & " °C sulla sorgente fredda e " & TCalda & " °C sul pozzo caldo tra le condizioni al contorno della pompa."
                            ' The list exists here because the first pass created it as soon as
                            ' this run met a pump.
                            listaServizi_presenti.Add(testoAdeguato)
                        End If
                    End If
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    If qualiGeneratori = e_QUALIGENERATORI.Biomasse Then
                        ' Kept False here, so the limit and incentive below follow the
                        ' non-condensing branches.
                        Dim GeneratoreCombustioneCondensazione As Boolean = False
                        Dim NomeGeneratore As String = generatoreRISC.NomeGeneratore
                        Dim EtaGeneratore As Double = generatoreRISC.Eta100
                        Dim EtaLimite As Double
                        Dim PnGeneratore As Double = generatoreRISC.Pn(False, False)
                        Dim Verifica As String = ""

                        Dim Ci As Integer
                        Dim hr As Double
                        Dim Incentivo As Double = 0

                        If GeneratoreCombustioneCondensazione Then
                            'APPLICO SOLO LA VERIFICA ASSOLUTA DEL 0,85
                            EtaLimite = 0.85
                        Else
                            'APPLICO LA NORMALE VERIFICA DEI GENERATORI OLTRE IL TEST SPECIFICO DELLE BIOMASSE
                            If EtaGeneratore < 500 Then
                                ' With the flag False the limit is (87 + log10(Pn)) / 100 when
                                ' Eta100 is below 500, otherwise 0.89; for Pn = 100 kW that is (87
                                ' + 2) / 100 = 0.89.
                                EtaLimite = (87 + Math.Log10(PnGeneratore)) / 100
                            Else
                                EtaLimite = 0.89
                            End If
                        End If

                        If EtaGeneratore >= EtaLimite Then
                            generatoreCalcolato = True
                            Verifica = "OK"

                            ' Same zone-letter ladder as for pumps, held as a whole number in Ci.
                            Dim Application_coeffPremiante As String = TERMOLOG.Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper
                            Select Case Application_coeffPremiante
                                Case "A" : Ci = 600
                                Case "B" : Ci = 850
                                Case "C" : Ci = 1100
                                Case "D" : Ci = 1400
                                Case "E" : Ci = 1700
                                Case Else : Ci = 1800
                            End Select



                            If GeneratoreCombustioneCondensazione Then
                                'Caso a) : generatori per riscaldamento a combustione, potenza nominale del focolare maggiore o uguale a 35 kW e minore o uguale a 500 kW:
                                hr = 0.04
                                ' Math.Log is the natural logarithm.
                                Incentivo = (3.35) * hr * Ci * Math.Log(PnGeneratore)
                            Else
                                'Caso b) :  generatori per la produzione di solo acqua calda o per solo riscaldamento: 
                                If PnGeneratore <= 35 Then
                                    ' hr by power band: up to 35 kW 0.045, above 35 up to 500 kW
                                    ' 0.02, above 500 kW 0.018.
                                    hr = 0.045
                                ElseIf PnGeneratore > 35 And PnGeneratore <= 500 Then
                                    hr = 0.02
                                Else
                                    hr = 0.018
                                End If


                                ' Incentive = hr * Ci * Pn; zone D (1400) with 30 kW gives 0.045 *
                                ' 1400 * 30 = 1890, with 100 kW 0.02 * 1400 * 100 = 2800.
                                Incentivo = hr * Ci * PnGeneratore
                            End If

                            Incentivo_Generatori_PerCategoria += Incentivo
                        Else
                            Verifica = "NO"
                        End If

                        ' Biomass rows go to both reports whether the check passed or not; a NO
                        ' row shows '-' in every incentive cell.
                        Call HTML_ScriviRigaTabella_Verifiche_4Colonne_3Valori(NomeGeneratore, EtaGeneratore, EtaLimite, Verifica, False)
                        Call HTML_ScriviRigaTabella_Incentivi_Biomasse(NomeGeneratore, Verifica, PnGeneratore, hr, Ci, Incentivo, False)

                    End If
            End Select

        Next


        ' Closing part for the category, run only when a generator of that category was seen, so a
        ' footer never closes a table that was not opened.
        If CaldaiaCondensazione_OK Then
            Select Case qualiGeneratori
                Case e_QUALIGENERATORI.CaldaieCondensazione

                    ' The verification table is closed first; the requirement box and, when
                    ' needed, the valve reminder follow it.
                    Call HTML_FineTabellaELegenda(fileWriterVERIFICHE, "Decreto interministeriale 16 febbraio 2016, intervento 1.C - art. 4, comma 1, lettera c).")
                    Call HTML_HighlightsBox(fileWriterVERIFICHE, "<b>Soggetti che possono richiedere l'incentivo</b>:<br> 
                                                             Amministrazioni Pubbliche o ESCo, su edifici di proprietà della PA.<br><br>
                                                             <b>Requisiti per l'accesso all’incentivo</b>:<br>
                                                             Installazione di sistemi di termoregolazione e installazione di efficaci sistemi di contabilizzazione individuale dell'energia termica utilizzata per la conseguente ripartizione delle spese, nel caso l’intervento riguardi un impianto centralizzato a servizio di molteplici unità immobiliari.<br>
                                                             Nel caso di impianti termici con potenza nominale del focolare maggiore o uguale a 100 kWt deve essere adottato un bruciatore di tipo modulante; la regolazione climatica deve agire direttamente sul bruciatore e nel sistema di distribuzione deve essere installata una pompa elettronica a giri variabili.<br><br>
                                                             <b>Documentazione specifica obbligatoria</b>:<br> 
                                                             Per Impianti con potenza nominale totale maggiore o uguale a 200 kWt è obbligatoria la redazione della diagnosi energetica ante-operam e l'Attestato di Prestazione Energetica (APE) post- operam.<br>
                                                             Per gli interventi che prevedono l'installazione di generatori di potenza termica nominale ≤ 35 kW non ricompresi nel Catalogo, l’asseverazione di un tecnico abilitato non è obbligatoria; in questo caso è sufficiente una certificazione del produttore degli elementi impiegati che attesti il rispetto dei requisiti minimi di cui al Decreto e alle relative Regole Applicative.<br>
                                                             Per gli interventi che prevedono l'installazione di generatori di potenza termica nominale > 35 kW, l’asseverazione di un tecnico abilitato secondo quanto indicato nel paragrafo 6.2 più una certificazione del produttore degli elementi impiegati che attesti il rispetto dei requisiti minimi di cui al Decreto e alle relative Regole Applicative.<br>
                                                             Nel caso di installazione di caldaie a condensazione aventi potenza termica nominale al focolare maggiore o uguale a 100 kWt , RELAZIONE tecnica di progetto, timbrata e firmata dal progettista, corredata degli schemi funzionali d'impianto.<br>
                                                             ")

                    ' The reminder appears only when at least one boiler passed and the scenario
                    ' has no valve measure.
                    If generatoreCalcolato And Not Scenario.HoAggiuntoVALVOLE Then
                        Call HTML_HighlightsBox(fileWriterVERIFICHE, "Per usufruire dell'incentivo previsto per la sostituzione del generatore con caldaia a condensazione occorre che siano installati sistemi di termoregolazione, valvole termostatiche oppure che la temperatura media del fluido termovettore sia inferiore a 45 °C. Non risultano interventi migliorativi di questo tipo, verificare che le precedenti condizioni siano già soddisfatte.")
                    End If

                    If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                        ' TOTALE row with the sum of passing boilers, then the footer; both stay
                        ' under the flag that opened the incentive table.
                        Call HTML_ScriviRigaTabella_Incentivi_Caldaie(generatoreUnico, "TOTALE", "", 0, 0, Incentivo_Generatori_PerCategoria, True)
                        Call HTML_FineTabellaELegenda(fileWriterINCENTIVI, "Decreto interministeriale 16 febbraio 2016, intervento 1.C - art. 4, comma 1, lettera c).")
                        ' With more than one heating generator, a note explains that the cost cap
                        ' refers to the summed power.
                        If Not generatoreUnico Then
                            Call HTML_HighlightsBox(fileWriterINCENTIVI, "N.B. Nel caso di impianto esistente di potenza nominale maggiore di 35 kWt , qualora l’impianto sia dotato di più generatori di calore, l’individuazione del valore massimo di costo (Cmax) ammissibile va eseguita sulla base della somma delle potenze termiche del focolare dei nuovi generatori di calore installati (Pn int).")
                        End If
                    End If

                    ' Private building outside certification-only mode: a note stands in for the
                    ' boiler incentive table.
                    If scriviCOMMENTO_SuEdificioPubblico Then
                        Call HTML_RigaDiTestoGrassetto(fileWriterINCENTIVI, "Caldaie a condensazione")
                        Call HTML_HighlightsBox(fileWriterINCENTIVI, "L’incentivo è ammesso esclusivamente per interventi su edifici di proprietà della pubblica amministrazione. Se questo edificio è pubblico seleziona l’apposita voce nel menù Relazione. Per maggiori informazioni consulta il tasto del decreto.")
                    End If
                Case e_QUALIGENERATORI.Pompe



                    Call HTML_FineTabellaELegenda(fileWriterVERIFICHE, "Decreto interministeriale 16 febbraio 2016, intervento 2.A - art. 4, comma 2, lettera a)")
                    Call HTML_HighlightsBox(fileWriterVERIFICHE, "<b>Soggetti che possono richiedere l’incentivo</b>:<br>
                                                             Amministrazioni Pubbliche, soggetti privati o ESCo.<br><br>
                                                             <b>Requisiti per l’accesso all’incentivo</b>:<br> 
                                                             Installazione di sistemi di termoregolazione e per interventi con potenza superiore a 200 kWt installazione di efficaci sistemi di contabilizzazione individuale dell’energia termica utilizzata per la conseguente ripartizione delle spese, nel caso l’intervento riguardi un impianto centralizzato a servizio di molteplici unità immobiliari.<br>
                                                             Nel caso di impianti termici con potenza nominale del focolare maggiore o uguale a 100 kWt deve essere adottato un bruciatore di tipo modulante; la regolazione climatica deve agire direttamente sul bruciatore e nel sistema di distribuzione deve essere installata una pompa elettronica a giri variabili.<br><br>
                                                             <b>Documentazione specifica obbligatoria</b>:<br>
                                                             Per impianti con potenza nominale totale maggiore o uguale a 200 kWt è obbligatoria la redazione della diagnosi energetica ante-operam e l’Attestato di Prestazione Energetica (APE) post- operam.<br>
                                                             Per interventi che prevedono l’installazione di generatori di potenza termica nominale > 35 kW (o < 35 kW non ricompresi nel catalogo, l’asseverazione di un tecnico abilitato secondo quanto indicato nel paragrafo 6.2 più una certificazione del produttore degli elementi impiegati che attesti il rispetto dei requisiti minimi previsti dal Decreto e dalle relative Regole Applicative;<br>
                                                             Nel caso di installazione di un generatore di calore avente potenza termica nominale maggiore o uguale a 100 kWt , relazione tecnica di progetto, timbrata e firmata dal progettista, corredata degli schemi funzionali d’impianto (per impianti geotermici anche lo schema di posizionamento delle sonde)<br>
                                                             ")

                    If generatoreCalcolato And Not Scenario.HoAggiuntoVALVOLE Then
                        Call HTML_HighlightsBox(fileWriterVERIFICHE, "Per usufruire dell'incentivo previsto per la sostituzione del generatore con pompa di calore occorre che siano installati sistemi di termoregolazione, valvole termostatiche oppure che la temperatura media del fluido termovettore sia inferiore a 45 °C. Non risultano interventi migliorativi di questo tipo, verificare che le precedenti condizioni siano già soddisfatte.")
                    End If

                    ' The pump and biomass incentive tables are opened whenever their category is
                    ' present, so their totals and footers need no public-building check.
                    Call HTML_ScriviRigaTabella_Incentivi_Pompe(True, "TOTALE", "", 0, 0, Incentivo_Generatori_PerCategoria, True)
                    Call HTML_FineTabellaELegenda(fileWriterINCENTIVI, "Decreto interministeriale 16 febbraio 2016, intervento 2.A - art. 4, comma 2, lettera a)")
                    ' Written when at least one passing pump does not serve heating.
                    If servizioECaldoSanitario Then
                        Call HTML_HighlightsBox(fileWriterINCENTIVI, "N.B. Incentivo non calcolabile per pompe di calore per la produzione di sola acqua calda sanitaria.")
                    End If


                Case e_QUALIGENERATORI.Biomasse

                    Call HTML_FineTabellaELegenda(fileWriterVERIFICHE, "Decreto interministeriale 16 febbraio 2016, intervento 2.B - art. 4, comma 2, lettera b).")
                    Call HTML_HighlightsBox(fileWriterVERIFICHE, "L'incentivo è previsto solo per sostituzioni di impianti di climatizzazione invernale di serre o fabbricati rurali esistenti.<br>
                                                             <u>Soggetti che possono richiedere l'incentivo</u>:<br>
                                                             Amministrazioni Pubbliche, soggetti privati o ESCo.<br><br>
                                                             <u>Requisiti per l'accesso all’incentivo</u>:<br>
                                                             Installazione di sistemi di termoregolazione e l'installazione di efficaci sistemi di contabilizzazione individuale dell’energia termica utilizzata per la conseguente ripartizione delle spese, nel caso di impianti centralizzati a servizio di molteplici unità. Per interventi con potenza superiore a 200 kWt installazione di efficaci sistemi di contabilizzazione individuale dell’energia termica utilizzata per la conseguente ripartizione delle spese, nel caso l’intervento riguardi un impianto centralizzato a servizio di molteplici unità immobiliari.<br>
                                                             Per i requisiti specifici di ogni singolo dispositivo si faccia riferimento al testo del Decreto.<br><br>
                                                             <u>Documentazione specifica obbligatoria</u>:<br>
                                                             Per gli interventi che prevedono l'installazione di generatori di potenza termica nominale ≤ 35 kW non ricompresi nel Catalogo, l’asseverazione di un tecnico abilitato non è obbligatoria; in questo caso è sufficiente una certificazione del produttore degli elementi impiegati che attesti il rispetto dei requisiti minimi di cui al Decreto e alle relative Regole Applicative, in cui sia indicato, tra l’altro, il rispetto dei livelli emissivi in atmosfera, ai fini dell’applicazione del coefficiente premiante (distinto per tipologia installativa, ove previsto);<br>
                                                             Per gli interventi che prevedono l'installazione di generatori di potenza termica nominale > 35 kW, l’asseverazione di un tecnico abilitato secondo quanto indicato nel paragrafo 6.2 più una certificazione del produttore degli elementi impiegati che attesti il rispetto dei requisiti minimi previsti dal Decreto e dalle relative Regole Applicative, in cui sia indicato, tra l’altro, il rispetto dei livelli emissivi in atmosfera, ai fini dell’applicazione del coefficiente premiante (distinto per tipologia installativa, ove previsto);<br>
                                                             Nel caso di installazione di generatori di calore a biomassa aventi potenza termica nominale maggiore o uguale a 100 kWt , RELAZIONE tecnica di progetto, timbrata e firmata dal progettista, corredata degli schemi funzionali d'impianto.<br>
                                                             ")

                    If generatoreCalcolato And Not Scenario.HoAggiuntoVALVOLE Then
                        Call HTML_HighlightsBox(fileWriterVERIFICHE, "Per usufruire dell'incentivo previsto per la sostituzione del generatore con generatore a biomassa occorre che siano installati sistemi di termoregolazione, valvole termostatiche oppure che la temperatura media del fluido termovettore sia inferiore a 45 °C. Non risultano interventi migliorativi di questo tipo, verificare che le precedenti condizioni siano già soddisfatte.")
                    End If


                    ' Total row for biomass; the note below describes 20% and 50% emission-based
                    ' increases that the computed total does not include.
                    Call HTML_ScriviRigaTabella_Incentivi_Biomasse("TOTALE", "", 0, 0, 0, Incentivo_Generatori_PerCategoria, True)
                    Call HTML_FineTabellaELegenda(fileWriterINCENTIVI, "Decreto interministeriale 16 febbraio 2016, intervento 2.B - art. 4, comma 2, lettera b).")


                    Call HTML_HighlightsBox(fileWriterINCENTIVI, "L'incentivo è previsto solo per sostituzioni di impianti di climatizzazione invernale di serre o fabbricati rurali esistenti.<br>
                                                             L 'incentivo erogabile può essere aumentato del 20% se le emissioni sono comprese tra 15 e 20 mg/Nm³ e del 50% se le emissioni sono inferiori a 15 mg/Nm³.")

            End Select

            'scrivo i commenti sugli impianti ritenuto al di fuori del contesto
            If qualiGeneratori = e_QUALIGENERATORI.Pompe Then
                ' Printed only for the pump run, after the pump footer and notes.
                For Each commento As String In listaServizi_presenti
                    Call HTML_HighlightsBox(fileWriterVERIFICHE, commento)
                Next
            End If
        End If


        'azzera le variabili locali 
        listaServizi_presenti = Nothing
        ' True means the category was present, even if every generator failed.
        Return CaldaiaCondensazione_OK
    End Function
#End Region

#Region "VERIFICHE E INCENTIVI GENERATORI"
    ''' <summary>
    ''' Returns the share of eligible cost paid for a condensing boiler: 0.55 when any substitution
    ''' in the scenario has a wall, roof, floor, ceiling, door, shutter box or ground-facing
    ''' structure type, otherwise 0.4 for any Pn. Windows and thermal bridges do not raise it.
    ''' </summary>
    Private Function calcolaIncentivoCaldaia(ByVal Pn As Double) As Double
        'se qualche sostituzione di struttura è per isolamento a cappotto oin bolla il coefficiente passa a 0,55 di sconto
        For Each Sostituzione As Certificazione.Sostituzione In Me.Scenario.Sostituzioni
            If Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE _
                Or Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA _
                Or Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO _
                Or Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO _
                Or Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA _
                Or Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO _
                Or Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO Then
                Return 0.55
            End If
        Next

        If Pn <= 35 Then
            Return 0.4
        Else
            Return 0.4
        End If
    End Function

    ''' <summary>
    ''' Selects the category processed by Sostituzioni_Generatori_PerCategoria;
    ''' Sostituzioni_Generatori runs boilers, biomass and pumps in that order, which is the order of
    ''' their tables in both reports.
    ''' </summary>
    Private Enum e_QUALIGENERATORI
        CaldaieCondensazione = 0
        Pompe = 1
        Biomasse = 2
    End Enum

    ''' <summary>
    ''' Cost-cap class given to a structure by CostoMassimoAmmissibile_Strutture: a, b and c are
    ''' opaque classes with their own caps, d is used for glazing. Since a is 0, a structure that
    ''' matches no case keeps the default and is treated as class a.
    ''' </summary>
    Private Enum e_TIPOLOGIAINTERVENTO_INCENTIVO
        a = 0
        b = 1
        c = 2
        d = 3
    End Enum

    ''' <summary>
    ''' Loads the heating generators for the substitution's state and runs the three category passes
    ''' on them. listaStati gathers the uppercased StatoGeneratori of every substitution so the
    ''' loader can tell kept generators from replaced ones. The generator fields are emptied
    ''' afterwards, so each call starts from a new collection. Returns True when any category had at
    ''' least one generator.
    ''' </summary>
    Private Function Sostituzioni_Generatori(ByVal Sostituzione As Certificazione.Sostituzione, ByVal scenario As Certificazione.Scenario) As Boolean
        On Error Resume Next
        ' A new collection on each call; the loader fills it and the per-category routine reads it
        ' through this field.
        generatoriRISC_XML = New Archivi.clCollezioneGeneratoreBase_XML

        Dim CaldaieCondensazione_OK As Boolean
        Dim Biomassa_OK As Boolean
        Dim listaStati As List(Of String) = New List(Of String) 'questa variabile accumula la lista degli stati di progetto dello scenario di certificazione	
        Dim PompaCalore_OK As Boolean
        ' One entry per substitution of any type, so the same state can appear more than once.
        For Each sostituzionePlutimetrica As Certificazione.Sostituzione In scenario.Sostituzioni
            listaStati.Add(sostituzionePlutimetrica.StatoGeneratori.ToUpper)
        Next

        'determina quali generatori riportati nell'ultimo stato rimangono inalterati e quali vanno sostituiti
        Call cl11300_2017.CaricaGeneratori_RISCALDAMENTO_2017(Me.progettoCorrente, Me.folderTemp, listaStati, Me.InfoListaGeneratori_DB_RISC, generatoriRISC_XML, Sostituzione.StatoGeneratori)

        'verifica caldaie a condensazione
        CaldaieCondensazione_OK = Sostituzioni_Generatori_PerCategoria(Sostituzione, generatoriRISC_XML, e_QUALIGENERATORI.CaldaieCondensazione)
        'verifica sostituzione di caldaie con generatori a biomassa
        Biomassa_OK = Sostituzioni_Generatori_PerCategoria(Sostituzione, generatoriRISC_XML, e_QUALIGENERATORI.Biomasse)
        'verifica sostituzione di caldaie con pompe di calore
        PompaCalore_OK = Sostituzioni_Generatori_PerCategoria(Sostituzione, generatoriRISC_XML, e_QUALIGENERATORI.Pompe)

        'dispose delle variabili
        generatoriRISC_XML = Nothing
        ' Cleared only after all three passes, because each pass reads generatoriRISC_XML through
        ' the field to count generators.
        InfoListaGeneratori_DB_RISC = Nothing
        generatoriACS_XML = Nothing
        InfoListaGeneratori_DB_ACS = Nothing


        ' Boilers or biomass alone make the result True; otherwise the pump result decides.
        If Biomassa_OK Or CaldaieCondensazione_OK Then
            Return True
        End If


        Return PompaCalore_OK

    End Function

#End Region

#Region "VERIFICHE E INCENTIVI STRUTTURE"
    ''' <summary>
    ''' Returns the maximum cost per square metre accepted for a structure. Its kind and opaque or
    ''' precalculated sub-type map it to class a to d, and its facing decides whether the
    ''' Insufflaggio = 1 cap can apply. Classes a, b and c give 100, 100 and 80, or 200, 120 and 100
    ''' with the flag set and Insufflaggio 1; class d gives 350 for zone index below 3 and 450
    ''' otherwise. A Nothing structure gives 0, which caps the incentive at 0.
    ''' </summary>
    Private Function CostoMassimoAmmissibile_Strutture(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE) As Double
        On Error Resume Next
        If struttura Is Nothing Then
            Return 0
        End If

        Dim UVAL As Double
        Dim TipoIntervento_Incentivo As e_TIPOLOGIAINTERVENTO_INCENTIVO

        Select Case struttura.Tipo
            ' Glazing is class d and ground-facing structures class b; a thermal bridge keeps the
            ' default class a.
            Case clProprietaProgetto.E_TIPO_STRUTTURA.vetro : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.d
            Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                'vuoto
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.b
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                ' Opaque structures by sub-type: roofs a, floors and ceilings b, doors, walls and
                ' shutter boxes c.
                Select Case struttura.TipoOpaca
                    Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.a
                    Case clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE 'ERRORE
                        'vuoto
                    Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.c
                    Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.b
                    Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.b
                    Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO, clProprietaProgetto.E_TIPO_OPACA.E_PARETE : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.c
                End Select
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.c
            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                ' Precalculated structures map differently: walls a, roofs c, floors and ceilings
                ' b, shutter boxes and doors c.
                Select Case struttura.TipoPrecalcolata
                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.a
                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.c
                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.b
                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.b
                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE : TipoIntervento_Incentivo = e_TIPOLOGIAINTERVENTO_INCENTIVO.c
                End Select
        End Select


        ' Starts True; external facing and unheated zone or sunspace turn it off, while a heated
        ' neighbouring building, an internal room and the ground keep it on. Facings not listed
        ' keep True.
        Dim flagAbbattimento_20_percento As Boolean = True
        Select Case TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAEnum(struttura.verso)
            Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO : flagAbbattimento_20_percento = True
            Case ClGlobal.E_VERSO.ESTERNO : flagAbbattimento_20_percento = False
            Case ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA : flagAbbattimento_20_percento = True
            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE : flagAbbattimento_20_percento = False
            Case ClGlobal.E_VERSO.TERRENO : flagAbbattimento_20_percento = True
            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA : flagAbbattimento_20_percento = False
        End Select

        Select Case TipoIntervento_Incentivo
            Case e_TIPOLOGIAINTERVENTO_INCENTIVO.a
                If flagAbbattimento_20_percento Then
                    ' Insufflaggio = 1 returns the higher cap at once; any other value falls
                    ' through to the standard cap.
                    If struttura.Insufflaggio = 1 Then
                        Return 200
                    End If
                End If
                UVAL = 100

            Case e_TIPOLOGIAINTERVENTO_INCENTIVO.b
                If flagAbbattimento_20_percento Then
                    If struttura.Insufflaggio = 1 Then
                        Return 120
                    End If
                End If
                UVAL = 100
            Case e_TIPOLOGIAINTERVENTO_INCENTIVO.c
                If flagAbbattimento_20_percento Then
                    If struttura.Insufflaggio = 1 Then
                        Return 100
                    End If
                End If
                UVAL = 80
            Case e_TIPOLOGIAINTERVENTO_INCENTIVO.d
                ' The glazing cap depends only on the zone index, not on facing or Insufflaggio.
                If Me.progettoCorrente.istanzaComune.ZonaClimatica_INDICE < 3 Then 'cioè A o B
                    UVAL = 350
                Else
                    UVAL = 450
                End If

        End Select

        Return UVAL
    End Function

    ''' <summary>
    ''' Walks every structure substitution that names a replacement (IdDopo not 0), resolves that
    ''' structure from the project archive, compares its U value with the zone limit and, when it
    ''' passes, computes the incentive as capped cost per m² times rate times area. Opaque and
    ''' window incentives are summed apart and capped at 400000 and at 75000 or 100000 by zone.
    ''' After the loop it closes the tables, writes totals, legend and notes and, when a structure
    ''' failed, the energy-performance table. Returns True when at least one row was written.
    ''' </summary>
    Private Function Sostituzioni_Strutture(ByVal Scenario As Certificazione.Scenario) As Boolean
        On Error Resume Next

        Dim Sostituzioni_Strutture_OK As Boolean = False
        ' Unit label used in both column headers of the verification table.
        Dim udm As String = "W/(m²K)"


        ' Becomes True when a structure fails its U limit, and triggers the energy-performance
        ' table at the end.
        Dim SostituzioniPONTI As Boolean = False
        ' Records that windows were replaced, for the valve reminder after the tables.
        Dim SostituzioniTRAN As Boolean = False
        Dim SostituzioniTAO As Boolean = False
        ' True until the first structure row, so both table headers are written once, right before
        ' that row.
        Dim verificaLimiti As Boolean = True

        ' Cap for the summed opaque incentive; the window cap below depends on the zone index.
        Dim limiteGeneraleOpache As Double = 400000
        Dim limiteGeneraleFinestre As Double = 0
        If Me.progettoCorrente.istanzaComune.ZonaClimatica_INDICE < 3 Then 'cioè A o B
            limiteGeneraleFinestre = 75000
        Else
            limiteGeneraleFinestre = 100000
        End If

        'le strutture opache possono essere sia disperdenti che ponti termici
        Dim incentivoTotale_STR As Double = 0
        ' Windows are summed apart from opaque structures because they have their own cap.
        Dim incentivoTotale_FINE As Double = 0

        ' Set by RecuperaStruttura; when the lookup reports not found, name, type, facing and U
        ' keep their empty or zero defaults.
        Dim trovata As Boolean

        For i = 0 To Scenario.Sostituzioni.Count - 1
            Dim Sostituzione As Certificazione.Sostituzione = Scenario.Sostituzioni(i)

            If Sostituzione.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                ' IdDopo 0 means no replacement structure, so the substitution is skipped;
                ' positive and negative ids address different archives below.
                If Sostituzione.IdDopo <> 0 Then

                    Dim nome As String = ""
                    Dim EpLimite As Double = 0
                    Dim UlimiteContoTermico As Double = 0
                    Dim verifica As String = ""
                    Dim tipo As String = ""
                    Dim verso As String = ""

                    Dim UMassimoAmmissibile As Double = 0
                    Dim costoSpecifico As Double = 0
                    Dim Sz As Double = 0
                    Dim Incentivo As Double = 0
                    ' Limit for the substitution's type in the project's zone, e.g. a wall in zone
                    ' D gives 0.26.
                    UlimiteContoTermico = ULimite_ContoTermico(Scenario.Sostituzioni(i).TipoStruttura, TERMOLOG.Archivi.Elementi.Comune.DaIndexAZona(Me.progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)


                    Select Case Scenario.Sostituzioni(i).TipoStruttura
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                            SostituzioniTAO = True
                            Dim verso_STR As clProprietaProgetto.STRUTTURA_STRUTTURE

                            ' A positive IdDopo is an opaque structure, a negative one the
                            ' precalculated structure with the same absolute id, e.g. -3 reads
                            ' precalculated structure 3.
                            If Sostituzione.IdDopo > 0 Then
                                verso_STR = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Sostituzione.IdDopo, trovata)
                            Else
                                verso_STR = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Math.Abs(Sostituzione.IdDopo), trovata)
                            End If
                            If trovata Then
                                EpLimite = verso_STR.U
                                nome = verso_STR.Nome
                                tipo = clProprietaProgetto.Stringa_TipologiaStruttura(verso_STR)
                                verso = ClGlobal.VERSO_DaStringaAStringaAbbreviata(verso_STR.verso)
                            End If

                            'verifico l'incentivo sulla struttura
                            Sostituzioni_Strutture_OK = True
                            If verificaLimiti Then
                                Call HTML_IntestazioneTabella_Verifiche_4Colonne_3Valori("Sostituzione strutture disperdenti", "U struttura [" & udm & "]", "U richiesto [" & udm & "]")
                                If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                                    Call HTML_IntestazioneTabella_Incentivi_Strutture()
                                End If
                                verificaLimiti = False
                            End If

                            ' U is rounded to 4 decimals before comparing, so 0.26004 counts as
                            ' 0.26 and passes a 0.26 limit.
                            If Math.Round(EpLimite, 4) <= UlimiteContoTermico Then
                                verifica = "OK"

                                If Sostituzione.Area > 0 Then
                                    ' Specific cost = output cost / area, e.g. 6000 over 50 m²
                                    ' gives 120; a zero area gives 0 and so no incentive.
                                    costoSpecifico = Sostituzione.CostoOutput / Sostituzione.Area
                                Else
                                    costoSpecifico = 0
                                End If
                                ' The structure's cap; with class a and the standard cap of 100, a
                                ' specific cost of 120 is cut to 100.
                                UMassimoAmmissibile = CostoMassimoAmmissibile_Strutture(verso_STR)

                                If costoSpecifico > UMassimoAmmissibile Then
                                    costoSpecifico = UMassimoAmmissibile
                                End If

                                Sz = Sostituzione.Area
                                ' Incentive = capped cost * rate * area: 100 * 0.4 * 50 m² = 2000;
                                ' the rate becomes 0.5 for zone index 4 or 5.
                                Incentivo = costoSpecifico * CalcolaPercentualeIncentivo(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) * Sz
                                incentivoTotale_STR += Incentivo
                            Else
                                ' A failing structure only flags the energy-performance check; it
                                ' adds nothing to the totals.
                                SostituzioniPONTI = True
                                verifica = "NO"
                            End If
                            ' The verification row is written for passing and failing structures;
                            ' the incentive row only under the public-building flag.
                            Call HTML_ScriviRigaTabella_Verifiche_4Colonne_3Valori(nome, EpLimite, UlimiteContoTermico, verifica, False)
                            If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                                Call HTML_ScriviRigaTabella_Incentivi_Strutture(nome, tipo, verso, verifica, costoSpecifico, Sz, Incentivo, False)
                            End If


                            verso_STR = Nothing


                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                            SostituzioniTRAN = True
                            Dim verso_STR As clProprietaProgetto.STRUTTURA_STRUTTURE

                            ' Windows are always read from the glazing archive with IdDopo as it
                            ' is.
                            verso_STR = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.vetro, Sostituzione.IdDopo, trovata)
                            If trovata Then
                                EpLimite = verso_STR.U
                                nome = verso_STR.Nome
                                tipo = clProprietaProgetto.Stringa_TipologiaStruttura(verso_STR)
                                verso = ClGlobal.VERSO_DaStringaAStringaAbbreviata(verso_STR.verso)
                            End If

                            'verifico l'incentivo sulla struttura
                            Sostituzioni_Strutture_OK = True
                            If verificaLimiti Then
                                Call HTML_IntestazioneTabella_Verifiche_4Colonne_3Valori("Sostituzione strutture disperdenti", "U struttura [" & udm & "]", "U richiesto [" & udm & "]")
                                If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                                    Call HTML_IntestazioneTabella_Incentivi_Strutture()
                                End If
                                verificaLimiti = False
                            End If

                            If Math.Round(EpLimite, 4) <= UlimiteContoTermico Then
                                verifica = "OK"

                                If Sostituzione.Area > 0 Then
                                    costoSpecifico = Sostituzione.CostoOutput / Sostituzione.Area
                                Else
                                    costoSpecifico = 0
                                End If
                                UMassimoAmmissibile = CostoMassimoAmmissibile_Strutture(verso_STR)

                                If costoSpecifico > UMassimoAmmissibile Then
                                    costoSpecifico = UMassimoAmmissibile
                                End If

                                Sz = Sostituzione.Area
                                ' Windows get 0.55 when the scenario also replaces an envelope
                                ' structure, else 0.4, and add to the window total.
                                Incentivo = costoSpecifico * CalcolaPercentualeIncentivo(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA) * Sz
                                incentivoTotale_FINE += Incentivo
                            Else
                                SostituzioniPONTI = True
                                verifica = "NO"
                            End If
                            Call HTML_ScriviRigaTabella_Verifiche_4Colonne_3Valori(nome, EpLimite, UlimiteContoTermico, verifica, False)
                            If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                                Call HTML_ScriviRigaTabella_Incentivi_Strutture(nome, tipo, verso, verifica, costoSpecifico, Sz, Incentivo, False)
                            End If


                            verso_STR = Nothing


                        ' Walls, doors and shutter boxes follow the same flow as roofs and add to
                        ' the opaque total.
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                            SostituzioniTAO = True
                            Dim verso_STR As clProprietaProgetto.STRUTTURA_STRUTTURE
                            If Sostituzione.IdDopo > 0 Then
                                verso_STR = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Sostituzione.IdDopo, trovata)
                            Else
                                verso_STR = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Math.Abs(Sostituzione.IdDopo), trovata)
                            End If

                            If trovata Then
                                EpLimite = verso_STR.U
                                nome = verso_STR.Nome
                                tipo = clProprietaProgetto.Stringa_TipologiaStruttura(verso_STR)
                                verso = ClGlobal.VERSO_DaStringaAStringaAbbreviata(verso_STR.verso)
                            End If

                            'verifico l'incentivo sulla struttura
                            Sostituzioni_Strutture_OK = True
                            If verificaLimiti Then
                                Call HTML_IntestazioneTabella_Verifiche_4Colonne_3Valori("Sostituzione strutture disperdenti", "U struttura [" & udm & "]", "U richiesto [" & udm & "]")
                                If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                                    Call HTML_IntestazioneTabella_Incentivi_Strutture()
                                End If
                                verificaLimiti = False
                            End If

                            If Math.Round(EpLimite, 4) <= UlimiteContoTermico Then
                                verifica = "OK"

                                If Sostituzione.Area > 0 Then
                                    costoSpecifico = Sostituzione.CostoOutput / Sostituzione.Area
                                Else
                                    costoSpecifico = 0
                                End If
                                UMassimoAmmissibile = CostoMassimoAmmissibile_Strutture(verso_STR)

                                If costoSpecifico > UMassimoAmmissibile Then
                                    costoSpecifico = UMassimoAmmissibile
                                End If

                                Sz = Sostituzione.Area
                                Incentivo = costoSpecifico * CalcolaPercentualeIncentivo(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE) * Sz
                                incentivoTotale_STR += Incentivo
                            Else
                                SostituzioniPONTI = True
                                verifica = "NO"
                            End If
                            Call HTML_ScriviRigaTabella_Verifiche_4Colonne_3Valori(nome, EpLimite, UlimiteContoTermico, verifica, False)
                            If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                                Call HTML_ScriviRigaTabella_Incentivi_Strutture(nome, tipo, verso, verifica, costoSpecifico, Sz, Incentivo, False)
                            End If


                            verso_STR = Nothing

                        ' Thermal bridges produce no row and leave the OK flag unchanged.
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                            SostituzioniTAO = True
                            Dim verso_STR As clProprietaProgetto.STRUTTURA_STRUTTURE

                            ' Ground-facing structures come from their own archive by absolute id;
                            ' floors and ceilings follow the sign rule.
                            If Sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO Then
                                verso_STR = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, Math.Abs(Sostituzione.IdDopo), trovata)
                            ElseIf Sostituzione.IdDopo > 0 Then
                                verso_STR = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Sostituzione.IdDopo, trovata)
                            Else
                                verso_STR = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Math.Abs(Sostituzione.IdDopo), trovata)
                            End If
                            If trovata Then
                                EpLimite = verso_STR.U
                                nome = verso_STR.Nome
                                tipo = clProprietaProgetto.Stringa_TipologiaStruttura(verso_STR)
                                verso = ClGlobal.VERSO_DaStringaAStringaAbbreviata(verso_STR.verso)
                            End If

                            'verifico l'incentivo sulla struttura
                            Sostituzioni_Strutture_OK = True
                            If verificaLimiti Then
                                Call HTML_IntestazioneTabella_Verifiche_4Colonne_3Valori("Sostituzione strutture disperdenti", "U struttura [" & udm & "]", "U richiesto [" & udm & "]")
                                If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                                    Call HTML_IntestazioneTabella_Incentivi_Strutture()
                                End If
                                verificaLimiti = False
                            End If

                            If Math.Round(EpLimite, 4) <= UlimiteContoTermico Then
                                verifica = "OK"

                                If Sostituzione.Area > 0 Then
                                    costoSpecifico = Sostituzione.CostoOutput / Sostituzione.Area
                                Else
                                    costoSpecifico = 0
                                End If
                                UMassimoAmmissibile = CostoMassimoAmmissibile_Strutture(verso_STR)

                                If costoSpecifico > UMassimoAmmissibile Then
                                    costoSpecifico = UMassimoAmmissibile
                                End If

                                Sz = Sostituzione.Area

                                ' Every opaque type shares one rate branch, so passing
                                ' E_STRU_VERSO_TERRENO gives the same rate as the actual floor or
                                ' ceiling type.
                                Incentivo = costoSpecifico * CalcolaPercentualeIncentivo(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO) * Sz
                                incentivoTotale_STR += Incentivo
                            Else
                                SostituzioniPONTI = True
                                verifica = "NO"
                            End If


                            Call HTML_ScriviRigaTabella_Verifiche_4Colonne_3Valori(nome, EpLimite, UlimiteContoTermico, verifica, False)
                            If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                                Call HTML_ScriviRigaTabella_Incentivi_Strutture(nome, tipo, verso, verifica, costoSpecifico, Sz, Incentivo, False)
                            End If


                            verso_STR = Nothing
                    End Select

                End If
            End If

            Sostituzione = Nothing
        Next

        ' Footers only when a table was opened; the regulation reference depends on
        ' TipoDiIntervento: REN1, REN2 or any other value.
        If Sostituzioni_Strutture_OK Then
            Select Case Scenario.TipoDiIntervento
                Case Certificazione.Scenario.E_TIPO_REN.REN1
                    Call HTML_FineTabella(fileWriterVERIFICHE)
                    Call HTML_RigaDiTesto(fileWriterVERIFICHE, "Decreto interministeriale 16 febbraio 2016, intervento 1.A - art. 4, comma 1, lettera a")
                    Call HTML_HighlightsBox(fileWriterVERIFICHE, "<b>Soggetti che possono richiedere l’incentivo</b>:<br>
                                                             Amministrazioni Pubbliche o ESCo, su edifici di proprietà della PA.<br><br>
                                                             <b>Documentazione obbligatoria</b>:<br>
                                                             Ai fini della richiesta di incentivo è obbligatoria la redazione della diagnosi energetica precedente l’intervento e dell’attestato di prestazione energetica (APE) successiva")
                Case Certificazione.Scenario.E_TIPO_REN.REN2
                    Call HTML_FineTabella(fileWriterVERIFICHE)
                    Call HTML_RigaDiTesto(fileWriterVERIFICHE, "Decreto interministeriale 16 febbraio 2016,  intervento 1.B - art. 4, comma 1, lettera b")
                    Call HTML_HighlightsBox(fileWriterVERIFICHE, "<b>Soggetti che possono richiedere l’incentivo</b>:<br>
                                                             Amministrazioni Pubbliche o ESCo, su edifici di proprietà della PA.<br><br>
                                                             <b>Documentazione obbligatoria</b>:<br>
                                                             Ai fini della richiesta di incentivo è obbligatoria la redazione della diagnosi energetica precedente l’intervento e dell’attestato di prestazione energetica (APE) successiva*<br>
                                                             <font size=""0.8em"">*Per gli interventi realizzati in interi edifici con impianto di riscaldamento di potenza nominale totale del focolare maggiore o uguali a 200 kW</font>")


                Case Else
                    Call HTML_FineTabella(fileWriterVERIFICHE)
                    Call HTML_RigaDiTesto(fileWriterVERIFICHE, "Decreto interministeriale 16 febbraio 2016, Allegato 1 Comma 1.")
            End Select

            If scriviINCENTIVO_cheRichedeEdificioPubblico Then
                ' The caps apply to the totals, not to single rows, so the rows can add up to more
                ' than the printed total.
                If incentivoTotale_STR > limiteGeneraleOpache Then
                    incentivoTotale_STR = limiteGeneraleOpache
                End If

                If incentivoTotale_FINE > limiteGeneraleFinestre Then
                    incentivoTotale_FINE = limiteGeneraleFinestre
                End If


                ' The opaque total is printed when non-zero, the window total when positive, and
                ' the combined line only when both are non-zero.
                If Not incentivoTotale_STR = 0 Then

                    Call HTML_ScriviRigaTabella_Incentivi_Strutture("TOTALE OPACHE", "", "", "", 0, 0, incentivoTotale_STR, True)
                End If

                If incentivoTotale_FINE > 0 Then
                    Call HTML_ScriviRigaTabella_Incentivi_Strutture("TOTALE FINESTRE", "", "", "", 0, 0, incentivoTotale_FINE, True)
                End If
                If Not incentivoTotale_STR = 0 And Not incentivoTotale_FINE = 0 Then
                    Call HTML_ScriviRigaTabella_Incentivi_Strutture("TOTALE COMPLESSIVO", "", "", "", 0, 0, incentivoTotale_STR + incentivoTotale_FINE, True)
                End If

                ' The incentive table is closed and followed by the facing legend, whose
                ' abbreviations match the Verso column.
                Call HTML_FineTabellaELegenda(fileWriterINCENTIVI, "Decreto interministeriale 16 febbraio 2016, Allegato 1 Comma 2.1.")
                Call HTML_ScriviTabella_LegendaVERSO()
            End If

            ' Private building outside certification-only mode: a note stands in for the structure
            ' incentive table.
            If scriviCOMMENTO_SuEdificioPubblico Then
                Call HTML_RigaDiTestoGrassetto(fileWriterINCENTIVI, "Sostituzione strutture disperdenti")
                Call HTML_HighlightsBox(fileWriterINCENTIVI, "L’incentivo è ammesso esclusivamente per interventi su edifici di proprietà della pubblica amministrazione. Se questo edificio è pubblico seleziona l’apposita voce nel menù Relazione. Per maggiori informazioni consulta il tasto del decreto.")
            End If


            ' The window reminder goes to both reports when windows were replaced and the scenario
            ' has no valve measure.
            If SostituzioniTRAN Then

                If Not Scenario.HoAggiuntoVALVOLE Then
                    Call HTML_HighlightsBox(fileWriterVERIFICHE, "Per usufruire dell'incentivo previsto per la sostituzione di chiusure trasparenti occorre che siano installati sistemi di termoregolazione o valvole termostatiche. Non risultano interventi migliorativi di questo tipo, verificare che questi sistemi siano già presenti nell'edificio.")
                    Call HTML_HighlightsBox(fileWriterINCENTIVI, "Per usufruire dell'incentivo previsto per la sostituzione di chiusure trasparenti occorre che siano installati sistemi di termoregolazione o valvole termostatiche. Non risultano interventi migliorativi di questo tipo, verificare che questi sistemi siano già presenti nell'edificio.")

                End If
            End If

            'se qualche struttura non rispetta il limite si aggiunge un'indicazione sul risultato dell'indice di prestazione energetica generale
            If SostituzioniPONTI Then
                ' Written after all structure notes, as a separate table in the verification
                ' report.
                Call TabellaVerifiche_IndicePrestazioneEnergetica()
            End If
        End If

        Return Sostituzioni_Strutture_OK

    End Function


    ''' <summary>
    ''' Returns the share of eligible cost used for structure incentives. Windows get 0.55 when the
    ''' scenario has any wall, roof, floor, ceiling, door, shutter box or ground-facing
    ''' substitution, else 0.4; those opaque types get 0.5 for zone index 4 or 5 and 0.4 elsewhere;
    ''' any other type returns 0.
    ''' </summary>
    Private Function CalcolaPercentualeIncentivo(ByVal tipoStruttura As TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS) As Double
        Dim zona As Integer = Me.progettoCorrente.istanzaComune.ZonaClimatica_INDICE

        Select Case tipoStruttura
            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                For Each sostituzione As Certificazione.Sostituzione In Me.Scenario.Sostituzioni
                    If sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE _
                        Or sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA _
                        Or sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO _
                        Or sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO _
                        Or sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA _
                        Or sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO _
                        Or sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO Then
                        Return 0.55
                    End If
                Next
                Return 0.4
            Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                Select Case zona
                    Case 4, 5
                        Return 0.5
                    Case Else
                        Return 0.4
                End Select
        End Select

        Return 0
    End Function

#End Region

#Region "TABELLA DI RIEPILOGO DELLE VERIFICHE"
    ''' <summary>
    ''' Writes a one-row table comparing the building's energy performance before (EpTot1) and with
    ''' the scenario (EpTot2) against 30% of the before value, then closes it and adds the
    ''' regulation note. Example: EpTot1 200 gives a limit of 60, so EpTot2 55 is OK and 65 is NO.
    ''' </summary>
    Private Sub TabellaVerifiche_IndicePrestazioneEnergetica()

        Dim udm As String = ""
        ' Units are per m² for classifications E_1_1 to E_1_3 and per m³ for every other one.
        Select Case Me.progettoCorrente.Classificazione
            Case Is = clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2, clProgetto.E_CLASSIFICAZIONE.E_1_3 : udm = "kWh/m²"
            Case Else : udm = "kWh/m³"
        End Select

        ' Left False, so the headers use the EPgl labels.
        Dim flagPrimoDPCM_INCENTIVO As Boolean = False

        Dim veriID As String = ""
        Dim EpTotEdificio As Double
        Dim EpTotEdificio_prec As Double
        Dim EpTotEdificio_prec_riduzione_60 As Double


        EpTotEdificio = Me.Scenario.EpTot2
        EpTotEdificio_prec = Me.Scenario.EpTot1
        EpTotEdificio_prec_riduzione_60 = Me.Scenario.EpTot1 * 0.3   'riduzione del 70% imposta per caso pompa di calore 


        'intestazione 
        If flagPrimoDPCM_INCENTIVO Then


            Call HTML_IntestazioneTabella_Verifiche_PrestazioneEnergetica("Verifica della prestazione energetica", "Epi [" & udm & "]<br />Stato di fatto", "EPi [" & udm & "]<br />Scenario", "EPi richiesto [" & udm & "]")
        Else
            Call HTML_IntestazioneTabella_Verifiche_PrestazioneEnergetica("Verifica della prestazione energetica", "EPgl [" & udm & "]<br />Stato di fatto", "EPgl [" & udm & "]<br />Scenario", "EPgl richiesto [" & udm & "]")

        End If


        ' Equal values pass, as for every other check in this class.
        If EpTotEdificio <= EpTotEdificio_prec_riduzione_60 Then
            veriID = "OK"
        Else
            veriID = "NO"
        End If


        Call HTML_ScriviRigaTabella_Verifiche_PrestazioneEnergetica(EpTotEdificio_prec, EpTotEdificio, EpTotEdificio_prec_riduzione_60, veriID)


        Call HTML_FineTabella(fileWriterVERIFICHE)

        Call HTML_RigaDiTesto(fileWriterVERIFICHE, "Decreto interministeriale 16 febbraio 2016, Allegato 1 Comma 1. L'incentivo è applicabile solo ad edifici per cui sia stata dichiarata la fine dei lavori prima del 29 ottobre 1993.")

    End Sub

#End Region

    ''' <summary>
    ''' Writes the not-incentivizable line into the given writer; Verifiche_Incentivi calls it for
    ''' both reports when no section produced output.
    ''' </summary>
    Private Sub HTML_ScriviVuoto(ByRef fileWriter As StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("<b>L'intervento eseguito non rientra tra gli interventi incentivabili inclusi nel conto energia termico.</b><br /><br />")
    End Sub

    ''' <summary>
    ''' Opens the energy-performance table in the verification report with four equal columns:
    ''' before, scenario, limit and result. The table is left open for
    ''' HTML_ScriviRigaTabella_Verifiche_PrestazioneEnergetica and closed by HTML_FineTabella.
    ''' </summary>
    Private Sub HTML_IntestazioneTabella_Verifiche_PrestazioneEnergetica(ByVal titoloTabella As String, ByVal intestazione1Valore As String, ByVal intestazione2Valore As String, ByVal intestazioneLimite As String)
        On Error Resume Next
        fileWriterVERIFICHE.WriteLine("<br /><b>" & titoloTabella & "</b><br />")

        fileWriterVERIFICHE.WriteLine("<table width='930px' border='0' cellspacing='0' cellpadding='2' class='CONTENUTILITE'> ")
        fileWriterVERIFICHE.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaContornoSCURA & " width='25%' align='center'><b>" & intestazione1Valore & "</b></td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & " width='25%' align='center'><b>" & intestazione2Valore & "</b></td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='25%' align='center'><b>" & intestazioneLimite & "</b></td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='25%' align='center'><b>VERIFICA</b></td> ")
        fileWriterVERIFICHE.WriteLine("</tr> ")
    End Sub

#Region "HTML INCENTIVI"
    ''' <summary>
    ''' Opens the boiler incentive table with five columns (name, check, Pn, specific cost,
    ''' incentive) and leaves it open; HTML_ScriviRigaTabella_Incentivi_Caldaie fills the rows and
    ''' the boiler footer closes it.
    ''' </summary>
    Private Sub HTML_IntestazioneTabella_Incentivi_Caldaie()
        On Error Resume Next
        fileWriterINCENTIVI.WriteLine("<br /><b>Caldaie a condensazione</b><br />")

        fileWriterINCENTIVI.WriteLine("<table width='100%' border='0' cellspacing='0' cellpadding='2' class='CONTENUTILITE'> ")
        fileWriterINCENTIVI.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaContornoSCURA & " width='50%' align='center'><b>&nbsp&nbsp&nbsp</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='10%' align='center'><b>Verifica</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='10%' align='center'><b>Pn [kW]</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='20%' align='center'><b>Costo specifico [€/m²]</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='10%' align='center'><b>Incentivo [€]</b></td> ")
        fileWriterINCENTIVI.WriteLine("</tr> ")
    End Sub
    ''' <summary>
    ''' Pump incentive table: name, check, COP/GUE, Pn and incentive, in the cell order of
    ''' HTML_ScriviRigaTabella_Incentivi_Pompe.
    ''' </summary>
    Private Sub HTML_IntestazioneTabella_Incentivi_Pompe()
        On Error Resume Next
        fileWriterINCENTIVI.WriteLine("<br /><b>Pompe di calore</b><br />")

        fileWriterINCENTIVI.WriteLine("<table width='100%' border='0' cellspacing='0' cellpadding='2' class='CONTENUTILITE'> ")
        fileWriterINCENTIVI.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA_rigaDestra & " width='60%' align='center'><b>&nbsp&nbsp&nbsp</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA_rigaDestra & "width='10%' align='center'><b>Verifica</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA_rigaDestra & "width='10%' align='center'><b>COP/GUE</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA_rigaDestra & "width='10%' align='center'><b>Pn [kW]</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA & "width='10%' align='center'><b>Incentivo [€]</b></td> ")
        fileWriterINCENTIVI.WriteLine("</tr> ")
    End Sub
    ''' <summary>
    ''' Biomass incentive table with six columns; HTML_ScriviRigaTabella_Incentivi_Biomasse writes
    ''' its cells in the same order.
    ''' </summary>
    Private Sub HTML_IntestazioneTabella_Incentivi_Biomasse()
        On Error Resume Next
        fileWriterINCENTIVI.WriteLine("<br /><b>Generatore a biomassa</b><br />")

        fileWriterINCENTIVI.WriteLine("<table width='100%' border='0' cellspacing='0' cellpadding='2' class='CONTENUTILITE'> ")
        fileWriterINCENTIVI.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA_rigaDestra & " width='50%' align='center'><b>&nbsp&nbsp&nbsp</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA_rigaDestra & "width='10%' align='center'><b>Verifica</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA_rigaDestra & "width='10%' align='center'><b>Pn [kW]</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA_rigaDestra & "width='10%' align='center'><b>Ci [€/k Wht]</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA_rigaDestra & "width='10%' align='center'><b>hr</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSCURA & "width='10%' align='center'><b>Incentivo [€]</b></td> ")
        fileWriterINCENTIVI.WriteLine("</tr> ")
    End Sub
    ''' <summary>
    ''' Structure incentive table with seven columns whose widths add up to 100%; the row writer
    ''' uses the same widths.
    ''' </summary>
    Private Sub HTML_IntestazioneTabella_Incentivi_Strutture()
        On Error Resume Next
        fileWriterINCENTIVI.WriteLine("<br /><b>Sostituzione strutture disperdenti</b><br /><br />")

        fileWriterINCENTIVI.WriteLine("<table width='100%' border='0' cellspacing='0' cellpadding='2' class='CONTENUTILITE'> ")
        fileWriterINCENTIVI.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaContornoSCURA & " width='38%' align='center'><b>&nbsp&nbsp&nbsp</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & " width='8%' align='center'><b>Tipo</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='8%' align='center'><b>Verso</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='6%' align='center'><b>Verifica</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='20%' align='center'><b>Costo specifico [€/m²]</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='10%' align='center'><b>Sup [m²]</b></td> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='10%' align='center'><b>Incentivo [€]</b></td> ")
        fileWriterINCENTIVI.WriteLine("</tr> ")
    End Sub

    ''' <summary>
    ''' Opens the verification table (name, value, limit, result) shared by boilers, pumps, biomass
    ''' and structures; the caller supplies the header texts and closes the table with its own
    ''' footer.
    ''' </summary>
    Private Sub HTML_IntestazioneTabella_Verifiche_4Colonne_3Valori(ByVal titoloTabella As String, ByVal intestazioneValore As String, ByVal intestazioneLimite As String)
        On Error Resume Next
        fileWriterVERIFICHE.WriteLine("<br /><b>" & titoloTabella & "</b><br /><br />")

        fileWriterVERIFICHE.WriteLine("<table width='930px' border='0' cellspacing='0' cellpadding='2' class='CONTENUTILITE'> ")
        fileWriterVERIFICHE.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaContornoSCURA & " width='40%' align='center'><b>&nbsp&nbsp&nbsp</b></td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & " width='20%' align='center'><b>" & intestazioneValore & "</b></td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='20%' align='center'><b>" & intestazioneLimite & "</b></td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSopraSCURA & "width='20%' align='center'><b>VERIFICA</b></td> ")
        fileWriterVERIFICHE.WriteLine("</tr> ")
    End Sub

    ''' <summary>
    ''' One row of the energy-performance table; values use three decimals with the current
    ''' culture's separators.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabella_Verifiche_PrestazioneEnergetica(ByVal valore1 As Double, ByVal valore2 As Double, ByVal limite As Double, ByVal verifica As String)
        On Error Resume Next
        'apro la riga
        fileWriterVERIFICHE.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoSinistraDestraSCURA & " width='25%' align='right'>" & Format(valore1, "#,##0.000") & "</td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='25%' align='right'>" & Format(valore2, "#,##0.000") & "</td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='25%' align='right'>" & Format(limite, "#,##0.000") & "</td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='25%' align='center'>" & verifica & "</td> ")
        'chiudo la riga 
        fileWriterVERIFICHE.WriteLine("</tr> ")
    End Sub

    ''' <summary>
    ''' Writes the legend for the facing abbreviations of the structure incentive table: one row per
    ''' E_VERSO value except LOCALE_INTERNO_ALLA_ZONA, with " o serra solare" added to the
    ''' unheated-zone label.
    ''' </summary>
    Private Sub HTML_ScriviTabella_LegendaVERSO()
        On Error Resume Next

        fileWriterINCENTIVI.WriteLine("<table width='100%' border='0' cellspacing='0' cellpadding='2' style='font-family: Verdana, Arial, Helvetica, sans - serif; Font-Size:  9px; color: #333333;'> ")
        ' intestazione
        fileWriterINCENTIVI.WriteLine("<tr bgcolor='white'> ")
        fileWriterINCENTIVI.WriteLine("<td width='10%' align='left'><u>Legenda</u></td> ")
        fileWriterINCENTIVI.WriteLine("<td width='80%' align='center'>&nbsp&nbsp&nbsp</td> ")
        fileWriterINCENTIVI.WriteLine("</tr> ")

        ' Enum values are iterated as integers and turned back into text with
        ' VERSO_DaEnumAStringa; the abbreviation is derived from that text.
        For Each VERSO_i As Integer In [Enum].GetValues(GetType(ClGlobal.E_VERSO))
            If VERSO_i = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then Continue For

            Dim stringa As String = ""
            If VERSO_i = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then stringa = " o serra solare"

            fileWriterINCENTIVI.WriteLine("<tr bgcolor='white'> ")
            fileWriterINCENTIVI.WriteLine("<td width='10%' align='left'><i>" & ClGlobal.VERSO_DaStringaAStringaAbbreviata(ClGlobal.VERSO_DaEnumAStringa(VERSO_i)) & ":</td> ")
            fileWriterINCENTIVI.WriteLine("<td width='80%' align='left'>" & ClGlobal.VERSO_DaEnumAStringa(VERSO_i) & stringa & "</td> ")
            fileWriterINCENTIVI.WriteLine("</tr> ")

        Next

        fileWriterINCENTIVI.WriteLine("</table> ")

    End Sub

    ''' <summary>
    ''' Boiler incentive row. A total row shows only the amount in bold; otherwise the check is
    ''' shown, and Pn, specific cost and incentive appear only when per-generator amounts can be
    ''' shown and the check is not NO, else '-'.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabella_Incentivi_Caldaie(ByVal PossoCalcolareIncentivoCaldaia As Boolean, ByVal nome As String, ByVal verifica As String, ByVal Pn As Double, ByVal costoSpecifico As Double, ByVal incentivo As Double, Optional ByVal RigaTOTALE As Boolean = False)
        On Error Resume Next
        'apro la riga
        fileWriterINCENTIVI.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSinistraDestraSCURA & " width='50%' align='left'>" & nome & "</td> ")


        If RigaTOTALE Then
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='20%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='right'><b>" & Format(incentivo, "#,##0.00") & "</b></td> ")
        Else
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='center'>" & verifica & "</td> ")
            If PossoCalcolareIncentivoCaldaia Then
                ' The check is compared after ToUpper, so "no" and "NO" both hide the values.
                If verifica.ToUpper = "NO" Then
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='center'>-</td> ")
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='20%' align='center'>-</td> ")
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='center'>-</td> ")
                Else
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='right'>" & Format(Pn, "#,##0.00") & "</td> ")
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='20%' align='right'>" & Format(costoSpecifico, "#,##0.00") & "</td> ")
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='right'>" & Format(incentivo, "#,##0.00") & "</td> ")
                End If
            Else
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='center'>-</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='20%' align='center'>-</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & "width='10%' align='center'>-</td> ")
            End If
        End If
        'chiudo la riga 
        fileWriterINCENTIVI.WriteLine("</tr> ")
    End Sub
    ''' <summary>
    ''' Pump incentive row: values appear only for heating pumps whose check is not NO; non-heating
    ''' pumps and NO rows get '-' in COP/GUE, Pn and incentive.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabella_Incentivi_Pompe(ByVal pompaServe_H As Boolean, ByVal nome As String, ByVal verifica As String, ByVal COPGUE As Double, ByVal Pn As Double, ByVal incentivo As Double, Optional ByVal RigaTOTALE As Boolean = False)
        On Error Resume Next
        'apro la riga
        fileWriterINCENTIVI.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & " width='60%' align='left'>" & nome & "</td> ")

        If RigaTOTALE Then
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSotto & "width='10%' align='right'><b>" & Format(incentivo, "#,##0.00") & "</b></td> ")
        Else
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>" & verifica & "</td> ")
            If pompaServe_H Then
                If verifica.ToUpper = "NO" Then
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>-</td> ")
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>-</td> ")
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSotto & "width='10%' align='center'>-</td> ")
                Else
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='right'>" & Format(COPGUE, "#,##0.00") & "</td> ")
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='right'>" & Format(Pn, "#,##0.00") & "</td> ")
                    fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSotto & "width='10%' align='right'>" & Format(incentivo, "#,##0.00") & "</td> ")

                End If
            Else
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>-</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>-</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSotto & "width='10%' align='center'>-</td> ")
            End If
        End If
        'chiudo la riga 
        fileWriterINCENTIVI.WriteLine("</tr> ")
    End Sub
    ''' <summary>
    ''' Biomass incentive row with a total variant; a passing row prints Pn, the value passed as Ci
    ''' with three decimals, the value passed as hr with no decimals, and the incentive followed by
    ''' an asterisk.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabella_Incentivi_Biomasse(ByVal nome As String, ByVal verifica As String, ByVal Pn As Double, ByVal Ci As Double, ByVal hr As Double, ByVal incentivo As Double, Optional ByVal RigaTOTALE As Boolean = False)
        On Error Resume Next
        'apro la riga
        fileWriterINCENTIVI.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & " width='50%' align='left'>" & nome & "</td> ")

        If RigaTOTALE Then
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSotto & "width='10%' align='right'><b>" & Format(incentivo, "#,##0.00") & "</b></td> ")

        Else
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>" & verifica & "</td> ")
            If verifica.ToUpper = "NO" Then
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>-</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>-</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='center'>-</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSotto & "width='10%' align='center'>-</td> ")
            Else
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='right'>" & Format(Pn, "#,##0.00") & "</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='right'>" & Format(Ci, "#,##0.000") & "</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestra & "width='10%' align='right'>" & Format(hr, "#,##0") & "</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSotto & "width='10%' align='right'>" & Format(incentivo, "#,##0.00") & " *</td> ")
            End If
        End If
        'chiudo la riga 
        fileWriterINCENTIVI.WriteLine("</tr> ")
    End Sub
    ''' <summary>
    ''' Structure incentive row; the total variant bolds name and amount and blanks the other cells,
    ''' while a NO row shows '-' for cost, area and incentive.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabella_Incentivi_Strutture(ByVal nome As String, ByVal tipo As String, ByVal verso As String, ByVal verifica As String, ByVal costoSpecifico As Double, ByVal SuperficieSostituita As Double, ByVal incentivo As Double, Optional ByVal RigaTOTALE As Boolean = False)
        On Error Resume Next
        'apro la riga
        fileWriterINCENTIVI.WriteLine("<tr bgcolor='whitesmoke'> ")

        If RigaTOTALE Then
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSinistraDestraSCURA & " width='38%' align='left'><b>" & nome & "</b></td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='8%' align='left'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='8%' align='left'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='6%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='20%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='10%' align='center'>&nbsp&nbsp&nbsp</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='10%' align='right'><b>" & Format(incentivo, "#,##0.00") & "</b></td> ")
        Else
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoSinistraDestraSCURA & " width='38%' align='left'>" & nome & "</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='8%' align='left'>" & tipo & "</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='8%' align='left'>" & verso & "</td> ")
            fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='6%' align='center'>" & verifica & "</td> ")

            If verifica.ToUpper = "NO" Then
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='20%' align='center'>-</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='10%' align='center'>-</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='10%' align='center'>-</td> ")
            Else
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='20%' align='right'>" & Format(costoSpecifico, "#,##0.00") & "</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='10%' align='right'>" & Format(SuperficieSostituita, "#,##0.00") & "</td> ")
                fileWriterINCENTIVI.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='10%' align='right'>" & Format(incentivo, "#,##0.00") & "</td> ")
            End If
        End If
        'chiudo la riga 
        fileWriterINCENTIVI.WriteLine("</tr> ")
    End Sub
    ''' <summary>
    ''' Verification row with name, value, limit and result, all to three decimals;
    ''' seValoreZeroMettiTrattino replaces only the value with '-', the limit is still printed.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabella_Verifiche_4Colonne_3Valori(ByVal nome As String, ByVal valore As Double, ByVal limite As Double, ByVal verifica As String, Optional ByVal seValoreZeroMettiTrattino As Boolean = False)
        On Error Resume Next
        'apro la riga
        fileWriterVERIFICHE.WriteLine("<tr bgcolor='whitesmoke'> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoSinistraDestraSCURA & " width='40%' align='left'>" & nome & "</td> ")

        If seValoreZeroMettiTrattino Then
            fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='20%' align='right'>-</td> ")
        Else

            fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='20%' align='right'>" & Format(valore, "#,##0.000") & "</td> ")
        End If
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='20%' align='right'>" & Format(limite, "#,##0.000") & "</td> ")
        fileWriterVERIFICHE.WriteLine("<td " & mdHTML.rigaSottoDestraSCURA & " width='20%' align='center'>" & verifica & "</td> ")
        'chiudo la riga 
        fileWriterVERIFICHE.WriteLine("</tr> ")
    End Sub
#End Region


    ''' <summary>
    ''' Stores the inputs and sets the two public-building flags. In certification-only projects
    ''' both are forced True, so the incentive tables and the public-building notes are both
    ''' written; otherwise a public building gets the tables and a private one gets the notes.
    ''' </summary>
    Public Sub New(ByVal _GUID_EI As String, ByVal _progettoCorrente As clProgetto, ByVal _Scenario As Certificazione.Scenario, ByVal _folderTemp As String)
        On Error Resume Next
        GUID_EI = _GUID_EI
        progettoCorrente = _progettoCorrente
        Scenario = _Scenario
        folderTemp = _folderTemp

        'determina se il progetto è edificio pubblico o privato
        If progettoCorrente.SoloCERTIFICAZIONE Then
            scriviINCENTIVO_cheRichedeEdificioPubblico = True 'forzo
            scriviCOMMENTO_SuEdificioPubblico = True 'forzo

        Else
            scriviINCENTIVO_cheRichedeEdificioPubblico = progettoCorrente.EdificioPubblico
            scriviCOMMENTO_SuEdificioPubblico = (Not progettoCorrente.EdificioPubblico)
        End If


    End Sub
End Class
