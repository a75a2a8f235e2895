' Runs the legal checks needed for tax-deduction work on a project, on top of the inherited
' verification calculator. The public CalcolaVerificheDiLegge overload stores the scenario and
' collects the GUIDs of the replacement heating plants into guidCentrale before handing off to the
' base class. The overridden PreparaStrutturePerVerifica builds the per-unit and deduction
' structure lists, and the overridden CalcolaVerifiche fills a new clVerificheLeggeDetrazioni
' section by section. Each section runs only when clBonusFiscali.Verifica_Richiesta asks for it
' and is followed by a progress step. It ends by running a nested law-90 or CENED2 calculator and
' serializing the result under the certification and scenario keys.
Imports System.Windows.Forms
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlServerCe
Imports Termolog.BonusFiscali
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione
Imports Termolog.VerificheDiLegge

Namespace VerificheDiLegge

''' <summary>
''' Holds the scenario and the lists prepared for it as instance state, so one instance should run
''' one calculation at a time.
''' </summary>
Public Class clCalcolaVerificheDiLegge_Detrazioni
    Inherits clCalcolaVerificheDiLegge


    ''' <summary>
    ''' Result of the last CalcolaVerifiche run, replaced by a new object on every run and exposed
    ''' through VerificheLeggeDetrazioni.
    ''' </summary>
    Dim IstanzaVerifiche As clVerificheLeggeDetrazioni
    ''' <summary>
    ''' Set only by the public CalcolaVerificheDiLegge overload; when it is Nothing, every
    ''' scenario-dependent adjustment and the congruity preparation are skipped.
    ''' </summary>
    Dim Scenario As Certificazione.Scenario


    ''' <summary>
    ''' Passes the project, temporary folder and building straight to the base calculator; no state
    ''' of this class is set here.
    ''' </summary>
    Public Sub New(ByVal _progettoCorrente As TERMOLOG.Archivi.clProgetto, ByVal folder_temp As String, ByVal _Edificio As Archivi.Edificio.Edificio)
        MyBase.New(_progettoCorrente, folder_temp, _Edificio)
    End Sub

    ''' <summary>
    ''' Uses the globally current project, temporary folder and building, so it gives the same
    ''' result as the full constructor called with those globals.
    ''' </summary>
    Public Sub New()
        Me.New(ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio)
    End Sub

    ''' <summary>
    ''' Picks the certification level that every structure list in this class is built for.
    ''' </summary>
    Protected Overrides ReadOnly Property Cosa_CERTIFICAZIONE As TERMOLOG.Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE
        Get
            ' With no building loaded, whole-building is the fallback; otherwise InteroEdificio
            ' decides between whole building and a single unit.
            If Edificio Is Nothing Then
                Return ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
            ElseIf InteroEdificio Then
                Return Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
            Else
                Return Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI
            End If
        End Get
    End Property


    ''' <summary>
    ''' Returns Nothing until CalcolaVerifiche has run at least once.
    ''' </summary>
    Public ReadOnly Property VerificheLeggeDetrazioni() As clVerificheLeggeDetrazioni
        Get
            Return IstanzaVerifiche
        End Get
    End Property


    ''' <summary>
    ''' One entry per unit, in the same order as Edificio.UnitàImmobiliariSuperbonus;
    ''' CalcolaVerifiche reads it by position alongside RisultatiCertificazioneUI, so the two must
    ''' line up.
    ''' </summary>
    Public Property VerificheStruttureUI As List(Of TERMOLOG.Archivi.ElencoStrutturePerVerifica)
    ''' <summary>
    ''' Rebuilt from scratch on every preparation by PreparaStrutturePerDetrazione.
    ''' </summary>
    Public Property DetrazioniStrutture As TERMOLOG.Archivi.ElencoStrutturePerDetrazione
    ''' <summary>
    ''' Recreated on every run by PreparaSerramentiPerArea and read by the window-area check.
    ''' </summary>
    Public Property AreaSerramenti As BonusFiscali.clAreaSerramenti
    ''' <summary>
    ''' Loaded once and then reused by later runs; setting it before a run supplies the data and
    ''' skips the load.
    ''' </summary>
    Public Property AreaSerramentiSDF As List(Of AreaSerramento) = Nothing


    ''' <summary>
    ''' Extends the base preparation with per-unit structure lists and deduction structures, then
    ''' adapts them to what the scenario replaces.
    ''' </summary>
    Protected Overrides Sub PreparaStrutturePerVerifica()
        ' A failing statement is skipped and execution goes on, so a failure partway through can
        ' leave a list partly built.
        On Error Resume Next

        ' Runs first because the per-unit and deduction lists copy this instance's dictionaries
        ' and comparison flags, and the scenario step below edits Verifiche_STRUTTURE.
        MyBase.PreparaStrutturePerVerifica()


        'verifiche delle strutture da portare in info base; non solo per superbonus ma anche per: 2020-bonus-facciate, ecobonus
        VerificheStruttureUI = Nothing

        ' Per-unit lists are built only for a whole building without centralised heating and with
        ' more than one unit. Example: three units give three entries, while one unit leaves this
        ' Nothing and the building-level lists are used.
        If Me.Cosa_CERTIFICAZIONE = TERMOLOG.Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO Then

            If Edificio.CENTRALIZZATO_Riscaldamento = False Then
                If Edificio.UnitàImmobiliariSuperbonus.Count > 1 Then
                    VerificheStruttureUI = New List(Of TERMOLOG.Archivi.ElencoStrutturePerVerifica)
                    For Each ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliariSuperbonus
                        ' Each entry is a unit-level certification keyed by the unit's GUID, so
                        ' its transmittance averages cover only that unit.
                        Dim verifica_ui As New TERMOLOG.Archivi.ElencoStrutturePerVerifica(Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, ui.GUID, Archivi.ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge, Edificio, ProgettoCorrente, FolderTemp)
                        verifica_ui.DizionarioBtrx = Me.DizionarioBtrx
                        verifica_ui.DizionarioBtrxZNR = Me.DizionarioBtrxZNR
                        verifica_ui.CONFRONTA_PellicoleSolari = Me.CONFRONTA_PellicoleSolari
                        verifica_ui.CONFRONTA_Schermatura = Me.CONFRONTA_Schermatura
                        verifica_ui.CONFRONTA_Chiusura = Me.CONFRONTA_Chiusura
                        ' Called after the settings are copied so that the preparation sees them.
                        verifica_ui.PreparaPerVerifica()
                        VerificheStruttureUI.Add(verifica_ui)
                    Next
                End If
            End If
        End If


        ' Deduction structures are prepared on every run, whatever the certification level or the
        ' unit count.
        PreparaStrutturePerDetrazione()

        ' Without a scenario, the prepared lists are left exactly as built.
        If Scenario IsNot Nothing Then
            ' When the scenario replaces no windows, the window average-U entry on every prepared
            ' list is replaced with the closure average, so the later window rows report the
            ' closure values.
            If Not Scenario.HaSostituzioneDiSerramenti() Then
                If Me.Verifiche_STRUTTURE IsNot Nothing Then
                    Me.Verifiche_STRUTTURE.VerificaU_Media_Serramenti = Me.Verifiche_STRUTTURE.VerificaU_Media_Chiusure
                End If
                If Me.VerificheStruttureUI IsNot Nothing Then
                    For Each verifica_ui As ElencoStrutturePerVerifica In Me.VerificheStruttureUI
                        verifica_ui.VerificaU_Media_Serramenti = verifica_ui.VerificaU_Media_Chiusure   'verifico uw e uw100 
                    Next
                End If
                If Me.DetrazioniStrutture IsNot Nothing Then
                    Me.DetrazioniStrutture.VerificaU_Media_Serramenti = Me.DetrazioniStrutture.VerificaU_Media_Chiusure
                End If
            End If
            ' Unless the scenario replaces an unheated-zone structure, the unheated horizontal
            ' entry is cleared, so CalcolaVerifica_TrasmittanzaDetrazioni gets Nothing in that
            ' position.
            If Not Scenario.HaSostituzioneDi(TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR) Then
                If Me.DetrazioniStrutture IsNot Nothing Then
                    Me.DetrazioniStrutture.VerificaU_Media_Strutture_Orizzontali_Opache_ZNR = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the deduction list for the current level and GUID_Certificazione, so the
    ''' certification GUID must already be set. Of the settings, only the heated zones,
    ''' DizionarioBtrx and CONFRONTA_Chiusura are copied onto it.
    ''' </summary>
    Private Sub PreparaStrutturePerDetrazione()
        On Error Resume Next

        DetrazioniStrutture = New TERMOLOG.Archivi.ElencoStrutturePerDetrazione(Me.Cosa_CERTIFICAZIONE, GUID_Certificazione, Edificio, ProgettoCorrente, FolderTemp)
        DetrazioniStrutture.ZoneRiscaldate = ZR
        DetrazioniStrutture.DizionarioBtrx = Me.DizionarioBtrx
        DetrazioniStrutture.CONFRONTA_Chiusura = Me.CONFRONTA_Chiusura

        DetrazioniStrutture.PreparaPerVerifica()

    End Sub


    ''' <summary>
    ''' Must run after CalcolaVerifiche has created IstanzaVerifiche, since it writes into that
    ''' object.
    ''' </summary>
    Private Sub PreparaStrutturePerCongruità()
        On Error Resume Next

        ' A new congruity object is attached on every run; without a scenario it is left
        ' unprepared, and the two CTI rows are built from that unprepared object.
        IstanzaVerifiche.CongruitàIntervento = New BonusFiscali.clCongruitàIntervento()

        If Scenario IsNot Nothing Then
            IstanzaVerifiche.CongruitàIntervento.PreparaPerVerifica(Me.GUID_Certificazione, Scenario)
        End If


    End Sub


    ''' <summary>
    ''' Prepares the before/after window areas for the area check; it runs on every CalcolaVerifiche
    ''' call, even when that check is not requested.
    ''' </summary>
    Private Sub PreparaSerramentiPerArea()
        On Error Resume Next

        If AreaSerramentiSDF Is Nothing Then
            AreaSerramentiSDF = clAreaSerramenti.GetAreaSerramentiSDF
        End If

        AreaSerramenti = New clAreaSerramenti()
        AreaSerramenti.PreparaPerVerifica(AreaSerramentiSDF)

    End Sub


    ''' <summary>
    ''' Entry point for scenario-based checks; the progress bar and label are passed to the base
    ''' class untouched.
    ''' </summary>
    Public Overloads Sub CalcolaVerificheDiLegge(ByVal _GUID_Certificazione As String, Optional ByVal _scenario As TERMOLOG.Archivi.Certificazione.Scenario = Nothing, Optional ByVal mostraProgress As Boolean = True, Optional ByVal progressBar As ProgressBarX = Nothing, Optional ByVal lblStato As Label = Nothing)

        On Error Resume Next

        ' Stored before the base call because CalcolaVerifiche and the preparation methods read
        ' this field.
        Me.Scenario = _scenario

        ' Both are reset so values from an earlier scenario do not leak into this run. Without a
        ' scenario guidCentrale stays Nothing, and CalcolaVerifica_Eta treats that case
        ' differently from an empty list.
        Me.guidCentrale = Nothing
        Me.GUID_Scenario = Nothing
        If Me.Scenario IsNot Nothing Then
            Me.guidCentrale = New List(Of String)
            Me.GUID_Scenario = Me.Scenario.GUID
            ' Collects the new plant GUID of each generator replacement. Example: a scenario with
            ' three replacements, only one of them a generator, gives a one-item list.
            For i As Integer = 0 To Me.Scenario.Sostituzioni.Count - 1
                If Me.Scenario.Sostituzioni.Item(i).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                    Me.guidCentrale.Add(Me.Scenario.Sostituzioni.Item(i).GUIDCentraleNuova)
                End If
            Next
        End If

        ' Hands over the scenario GUID, which is Nothing when there is no scenario, so results are
        ' keyed by certification alone.
        MyBase.CalcolaVerificheDiLegge(_GUID_Certificazione, Me.GUID_Scenario, mostraProgress, progressBar, lblStato)

    End Sub


    ''' <summary>
    ''' Fills a new result object section by section; each section runs only when
    ''' clBonusFiscali.Verifica_Richiesta approves it for the current scenario and project.
    ''' </summary>
    Protected Overrides Sub CalcolaVerifiche()
        On Error Resume Next

        IstanzaVerifiche = New clVerificheLeggeDetrazioni()
        ' A whole-building run uses an empty GUID, the same key used when the result is serialized
        ' at the end.
        IstanzaVerifiche.GUID_Certificazione = If(InteroEdificio, String.Empty, GUID_Certificazione)
        IstanzaVerifiche.GUID_SCENARIO = Me.GUID_Scenario

        ' The step count matches the thirteen AvanzaStatus calls that follow in this method.
        ResetStatus(13)

        AvanzaStatus(My.Resources.Superficie_disperdente_Sdisp)

        '-------------------------------------------------------------------------------- CONGRUITA'
        PreparaStrutturePerCongruità()
        ' The intervention-type check passes when the congruity object does not flag Minore25.
        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, Scenario, ProgettoCorrente) Then
            IstanzaVerifiche.TipologiaIntervento.VerificaRichiesta = True
            IstanzaVerifiche.TipologiaIntervento.ElementiVerificati = CalcolaVerifica_TipologiaIntervento(IstanzaVerifiche.CongruitàIntervento)
            IstanzaVerifiche.TipologiaIntervento.Verificata = Not IstanzaVerifiche.CongruitàIntervento.Minore25
        End If

        ' Same pattern as the check above, but only the opaque surfaces count, through
        ' Minore25Opache.
        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, Scenario, ProgettoCorrente) Then
            IstanzaVerifiche.Comma1a.VerificaRichiesta = True
            IstanzaVerifiche.Comma1a.ElementiVerificati = CalcolaVerifica_Comma1a(IstanzaVerifiche.CongruitàIntervento)
            IstanzaVerifiche.Comma1a.Verificata = Not IstanzaVerifiche.CongruitàIntervento.Minore25Opache
        End If


        'END CONGRUITA-----------------------------------------------------------------------------

        AvanzaStatus(My.Resources.Condensa_superficiale_e_inters)

        '-------------------------------------------------------------------------------- CONDENSA
        'AVANZAMENTO PROGRESS BAR
        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, Scenario, ProgettoCorrente) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int, Scenario, ProgettoCorrente) Then

            ' One database connection is shared by both condensation checks and closed afterwards;
            ' both results are filled when either kind is requested.
            Dim sqlConnection As SqlCeConnection = Nothing
            clHelperDBSqlCE.ApriConnessione(sqlConnection, Programma.Nome_dbRelazioneCorrente(FolderTemp), False)
            '--
            IstanzaVerifiche.CondensaSuperficiale.VerificaRichiesta = True
            IstanzaVerifiche.CondensaSuperficiale.ElementiVerificati = CalcolaVerifica_CondensaSuperficiale(sqlConnection)

            IstanzaVerifiche.CondensaInterstiziale.VerificaRichiesta = True
            IstanzaVerifiche.CondensaInterstiziale.ElementiVerificati = CalcolaVerifica_CondensaInterstiziale(sqlConnection)
            '--
            clHelperDBSqlCE.ChiudiDB(sqlConnection)
            sqlConnection = Nothing

        End If

        'END_CONDENSA-----------------------------------------------------------------------------

        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus(My.Resources.Trasmittanza_strutture0)

        '-------------------------------------------------------------------------------- TRASMITTANZA STRUTTURE

        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, Scenario, ProgettoCorrente) Then

            ' With per-unit lists there is one transmittance result per unit, in the list's order;
            ' otherwise there is a single building-level result.
            If VerificheStruttureUI IsNot Nothing AndAlso VerificheStruttureUI.Count > 0 Then
                IstanzaVerifiche.TrasmittanzaStruttureUI = New List(Of clVerificaTrasmittanza)
                For Each verifica_ui As TERMOLOG.Archivi.ElencoStrutturePerVerifica In VerificheStruttureUI
                    Dim tstr As New clVerificaTrasmittanza()
                    tstr.VerificaRichiesta = True
                    tstr.ElementiVerificati = CalcolaVerifica_TrasmittanzaMedia(verifica_ui)
                    IstanzaVerifiche.TrasmittanzaStruttureUI.Add(tstr)
                Next
            Else
                IstanzaVerifiche.TrasmittanzaStrutture.VerificaRichiesta = True
                IstanzaVerifiche.TrasmittanzaStrutture.ElementiVerificati = CalcolaVerifica_TrasmittanzaMedia()
            End If

        End If
        'END_TRASMITTANZA STRUTTURE------------------------------------------------------------------------

        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus("H'T")

        '-------------------------------------------------------------------------------- H'T

        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, Scenario, ProgettoCorrente) Then
            ' The average-transmittance coefficient check is filled with the flag argument set to
            ' False.
            IstanzaVerifiche.HprimoT.VerificaRichiesta = True
            IstanzaVerifiche.HprimoT.ElementiVerificati = CalcolaVerifica_HprimoT(False)
        End If

        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus(My.Resources.Fattore_di_trasmissione_solare0)
        '-------------------------------------------------------------------------------- TRASSOLARE

        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, Scenario, ProgettoCorrente) Then
            ' Solar transmission check for windows, filled only when requested.
            IstanzaVerifiche.TrasmissioneSolare.VerificaRichiesta = True
            IstanzaVerifiche.TrasmissioneSolare.ElementiVerificati = CalcolaVerifica_Finestre_ggl_sh()
        End If

        'END_TRASSOLARE------------------------------------------------------------------------

        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus(My.Resources.Generatore)
        '-------------------------------------------------------------------------------- GENERATORI



        'EfficienzaPdc
        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, Scenario, ProgettoCorrente) Then

            ' Generator checks are run against the replacement plants in guidCentrale, with the
            ' flag argument set to True.
            IstanzaVerifiche.EfficienzaPdc.VerificaRichiesta = True
            IstanzaVerifiche.EfficienzaPdc.ElementiVerificati = CalcolaVerifica_COP_GUE_PompeCaloreH(Me.guidCentrale, True)

            'RendimentoCaldaia
            IstanzaVerifiche.RendimentoCaldaia.VerificaRichiesta = True
            IstanzaVerifiche.RendimentoCaldaia.ElementiVerificati = CalcolaVerifica_Caldaie_Eta100(Me.guidCentrale, True)

            'SistemaIbrido
            IstanzaVerifiche.SistemaIbrido.VerificaRichiesta = True
            IstanzaVerifiche.SistemaIbrido.ElementiVerificati = CalcolaVerifica_SistemiIbridi(Me.guidCentrale)
        End If

        'END_GENERATORI------------------------------------------------------------------------

        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus("Eta")
        '-------------------------------------------------------------------------------- IMPIANTO
        'ETA------------------ IMPIANTO
        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, Scenario, ProgettoCorrente) Then
            ' With unit-level certification results, one plant-efficiency result is built per
            ' unit; otherwise a single building-level result is filled.
            If Me.RisultatiCertificazioneUI IsNot Nothing AndAlso Me.RisultatiCertificazioneUI.Count > 0 Then
                IstanzaVerifiche.RendimentoImpiantoUI90 = New List(Of clVerificaRendimentiImpianti)
                For Each cert_UI As clCertificazione_OUTPUT In Me.RisultatiCertificazioneUI
                    ' Only the plants in guidCentrale that belong to this unit's certification are
                    ' checked for it.
                    Dim centrali_ui As cl_CollezioneCentraleTermica = Me.GetCentraliUI(cert_UI.GUID_Certificazione, Me.guidCentrale)
                    'RendimentoImpiantoUI
                    Dim vui As New clVerificaRendimentiImpianti()
                    ' The unit's certification GUID is kept in Tag so each result can be matched
                    ' back to its unit.
                    vui.Tag = cert_UI.GUID_Certificazione
                    vui.VerificaRichiesta = True
                    'EfficienzaPdc
                    vui.EfficienzaPdc = New clVerifica()
                    vui.EfficienzaPdc.VerificaRichiesta = True
                    vui.EfficienzaPdc.ElementiVerificati = CalcolaVerifica_COP_GUE_PompeCaloreH(centrali_ui, False, False)
                    ' Cooling EER rows are appended to the heating COP/GUE rows, so one list holds
                    ' both kinds.
                    vui.EfficienzaPdc.ElementiVerificati.AddRange(CalcolaVerifica_EER_PompeCaloreC(centrali_ui, False))


                    vui.RendimentoCaldaia = New clVerifica()
                    vui.RendimentoCaldaia.VerificaRichiesta = True
                    ' The Eta30 rows are then appended to the Eta100 rows of the same list.
                    vui.RendimentoCaldaia.ElementiVerificati = CalcolaVerifica_Caldaie_Eta100(centrali_ui, False, False)

                    vui.RendimentoCaldaia.ElementiVerificati.AddRange(Me.CalcolaVerifica_Caldaie_Eta30(centrali_ui, False))

                    ' Overall efficiency is requested only when a requested heat-pump or boiler
                    ' check failed. Example: the heat-pump check fails and the boiler check
                    ' passes, so it is requested; if both pass, it is not.
                    Dim bRichiestoEta_UI As Boolean = False
                    If vui.EfficienzaPdc.VerificaRichiesta Then
                        If Not vui.EfficienzaPdc.Verificata Then
                            bRichiestoEta_UI = True
                        End If
                    End If

                    If vui.RendimentoCaldaia.VerificaRichiesta Then
                        If Not vui.RendimentoCaldaia.Verificata Then
                            bRichiestoEta_UI = True
                        End If
                    End If

                    'ETA------------------ UI

                    vui.Eta = New clVerifica()
                    vui.Eta.VerificaRichiesta = bRichiestoEta_UI
                    ' Rows are computed even when the check is not requested, limited to plants
                    ' serving this unit because checkCT is True.
                    vui.Eta.ElementiVerificati = CalcolaVerifica_Eta(cert_UI, True)
                    ' A check with no rows is not marked as requested.
                    If vui.Eta.NrVerifiche = 0 Then
                        vui.Eta.VerificaRichiesta = False
                    End If

                    ' A unit with no checks at all stays in the list but is marked as not
                    ' requested.
                    If vui.NrVerifiche = 0 Then
                        vui.VerificaRichiesta = False
                    End If
                    IstanzaVerifiche.RendimentoImpiantoUI90.Add(vui)

                Next

            Else

                'RendimentoImpiantoUI
                IstanzaVerifiche.RendimentoImpianto90.Tag = Me.GUID_Certificazione
                IstanzaVerifiche.RendimentoImpianto90.VerificaRichiesta = True
                'EfficienzaPdc
                IstanzaVerifiche.RendimentoImpianto90.EfficienzaPdc = New clVerifica()
                IstanzaVerifiche.RendimentoImpianto90.EfficienzaPdc.VerificaRichiesta = True
                IstanzaVerifiche.RendimentoImpianto90.EfficienzaPdc.ElementiVerificati = CalcolaVerifica_COP_GUE_PompeCaloreH(Me.guidCentrale, False)
                IstanzaVerifiche.RendimentoImpianto90.EfficienzaPdc.ElementiVerificati.AddRange(CalcolaVerifica_EER_PompeCaloreC(Me.guidCentrale))
                'RendimentoCaldaia
                IstanzaVerifiche.RendimentoImpianto90.RendimentoCaldaia = New clVerifica()
                IstanzaVerifiche.RendimentoImpianto90.RendimentoCaldaia.VerificaRichiesta = True
                IstanzaVerifiche.RendimentoImpianto90.RendimentoCaldaia.ElementiVerificati = CalcolaVerifica_Caldaie_Eta100(Me.guidCentrale, False)
                IstanzaVerifiche.RendimentoImpianto90.RendimentoCaldaia.ElementiVerificati.AddRange(Me.CalcolaVerifica_Caldaie_Eta30(Me.guidCentrale))


                'ETA
                Dim bRichiestoEta_immobile As Boolean = False
                ' Same rule as the per-unit case: overall efficiency is required only after a
                ' requested generator check fails.
                If IstanzaVerifiche.RendimentoImpianto90.EfficienzaPdc.VerificaRichiesta Then
                    If Not IstanzaVerifiche.RendimentoImpianto90.EfficienzaPdc.Verificata Then
                        bRichiestoEta_immobile = True
                    End If
                End If

                If IstanzaVerifiche.RendimentoImpianto90.RendimentoCaldaia.VerificaRichiesta Then
                    If Not IstanzaVerifiche.RendimentoImpianto90.RendimentoCaldaia.Verificata Then
                        bRichiestoEta_immobile = True
                    End If
                End If

                IstanzaVerifiche.RendimentoImpianto90.Eta = New clVerifica()
                IstanzaVerifiche.RendimentoImpianto90.Eta.VerificaRichiesta = bRichiestoEta_immobile
                ' checkCT is False here, so every plant selected by guidCentrale counts, with no
                ' filter on the units it serves.
                IstanzaVerifiche.RendimentoImpianto90.Eta.ElementiVerificati = CalcolaVerifica_Eta(Me.RisultatiCertificazione, False)
            End If

        End If


        'END_IMPIANTO------------------------------------------------------------------------


        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus("Muffa")


        '-------------------------------------------------------------------------------- MUFFA

        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, Scenario, ProgettoCorrente) Then
            ' Mould check, filled only when requested.
            IstanzaVerifiche.Muffa.VerificaRichiesta = True
            IstanzaVerifiche.Muffa.ElementiVerificati = CalcolaVerifica_Muffa()
        End If

        'END_MUFFA------------------------------------------------------------------------


        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus(My.Resources.Trasmittanza_strutture0)

        '-------------------------------------------------------------------------------- TRASMITTANZA DETRAZIONI

        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, Scenario, ProgettoCorrente) Then
            ' Deduction transmittance check over the structures prepared by
            ' PreparaStrutturePerDetrazione.
            IstanzaVerifiche.TrasmittanzaDetrazioni.VerificaRichiesta = True
            IstanzaVerifiche.TrasmittanzaDetrazioni.ElementiVerificati = CalcolaVerifica_TrasmittanzaDetrazioni()
        End If


        'END_TRASMITTANZA DETRAZIONI------------------------------------------------------------------------

        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)

        '-------------------------------------------------------------------------------- MILANO


        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, Scenario, ProgettoCorrente) Then
            ' Stays False if reading the Milan lists raises an error, because the assignment is
            ' then skipped.
            Dim richiesto As Boolean

            ' Requested when any opaque list or the window list has entries. Example: no walls, no
            ' floors and two roofs gives True; all four lists empty gives False.
            richiesto = Not (Me.Verifiche_MILANO.VerificaU_Strutture_Verticali_Opache.Count <= 0 AndAlso
                             Me.Verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count <= 0 AndAlso
                             Me.Verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count <= 0) OrElse
                        Me.Verifiche_MILANO.VerificaU_Serramenti.Count > 0


            IstanzaVerifiche.Milano_Trasmittanza.VerificaRichiesta = richiesto
            IstanzaVerifiche.Milano_Trasmittanza.ElementiVerificati = CalcolaVerifica_TrasmittanzaMilano()


            ' Phase-shift and attenuation checks are always requested once the Milan checks apply.
            IstanzaVerifiche.Milano_Sfasamento.VerificaRichiesta = True
            IstanzaVerifiche.Milano_Sfasamento.ElementiVerificati = CalcolaVerifica_SfasamentoMilano()


            IstanzaVerifiche.Milano_Attenuazione.VerificaRichiesta = True
            IstanzaVerifiche.Milano_Attenuazione.ElementiVerificati = CalcolaVerifica_AttenuazioneMilano()

        End If

        'END_MILANO------------------------------------------------------------------------

        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus(My.Resources.Serramenti)

        '-------------------------------------------------------------------------------- AREA SERRAMENTI

        PreparaSerramentiPerArea()
        ' The area check passes when the post-intervention area is no larger than the
        ' pre-intervention area. Example: 12.5 before and 12.5 after passes, while 13 after fails.
        If clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti, Scenario, ProgettoCorrente) Then
            IstanzaVerifiche.AreaSerramenti.VerificaRichiesta = True
            IstanzaVerifiche.AreaSerramenti.ElementiVerificati = CalcolaVerifica_AreaSerramenti()
            IstanzaVerifiche.AreaSerramenti.Verificata = (AreaSerramenti.AreaAnte >= AreaSerramenti.AreaPost)
        End If

        'END_AREA SERRAMENTI------------------------------------------------------------------------

        'AVANZAMENTO PROGRESS BAR
        AvanzaStatus("Progetto")

        '-------------------------------------------------------------------------------- PROGETTO
        'VERIFICHE LEGGE del 90
        IstanzaVerifiche.IstanzaVerifiche90 = Nothing
        ' Earlier nested results are cleared so that only the branch taken below leaves a value.
        IstanzaVerifiche.IstanzaVerificheUI90 = Nothing
        IstanzaVerifiche.IstanzaVerificheCENED2 = Nothing

        Dim primoFGiro As Boolean = True

        ' With the CENED2 engine verified and a superbonus-designer or tax-bonus-only project, the
        ' nested check is done by the CENED2 calculator instead of the law-90 one.
        If ProgettoCorrente.IsVerificatoMotoreCENED2 AndAlso (ProgettoCorrente.SuperBonusProgettista OrElse ProgettoCorrente.SoloBonusFiscali) Then
            ' The nested calculator is given this instance's results, verification lists and
            ' zones, so it works on the same data as this run.
            Dim CC2 As New clCalcolaVerificheDiLegge_CENED2(ProgettoCorrente, FolderTemp, Edificio)
            CC2.CONFRONTA_PellicoleSolari = Me.CONFRONTA_PellicoleSolari
            CC2.CONFRONTA_Schermatura = Me.CONFRONTA_Schermatura
            CC2.CONFRONTA_Chiusura = Me.CONFRONTA_Chiusura
            CC2.RisultatiCertificazione = Me.RisultatiCertificazione
            CC2.Verifiche_CONDENSA = Me.Verifiche_CONDENSA
            CC2.Verifiche_MILANO = Me.Verifiche_MILANO
            CC2.Verifiche_STRUTTURE = Me.Verifiche_STRUTTURE
            CC2.ZNR = Me.ZNR
            CC2.ZR = Me.ZR
            CC2.guidCentrale = Me.guidCentrale
            ' Runs without progress display, since this calculation's own progress is already
            ' shown.
            CC2.CalcolaVerificheDiLegge(Me.GUID_Certificazione, IstanzaVerifiche.GUID_SCENARIO, False, Nothing, Nothing)
            '----------------------------------------------------------------------------------------------------------------------

            If ProgettoCorrente.SuperBonusCertificatore Then
                ' For a certifier project, the building-level plant result from this run replaces
                ' the nested one before serializing, so the assignment has to come first.
                CC2.VerificheLeggeCENED2.RendimentoImpianto = IstanzaVerifiche.RendimentoImpianto90
            End If

            If ProgettoCorrente.SuperBonusCertificatore Then
                CC2.VerificheLeggeCENED2.Serialize(Me.GUID_Certificazione, IstanzaVerifiche.GUID_SCENARIO)
            End If

            If primoFGiro Then
                IstanzaVerifiche.IstanzaVerificheCENED2 = CC2.VerificheLeggeCENED2
            End If

            ' For a whole building made of exactly one unit, the same CENED2 result is also
            ' written under that unit's GUID.
            If InteroEdificio AndAlso Edificio.UnitàImmobiliariSuperbonus.Count = 1 Then
                '6/7/2018: se l'edificio è costituito da una sola UI serializzo anche al xml della UI
                CC2.VerificheLeggeCENED2.Serialize(Edificio.UnitàImmobiliariSuperbonus(0).GUID, IstanzaVerifiche.GUID_SCENARIO)
            End If
        Else


            ' With unit-level certification results, one law-90 calculator is run per unit.
            If Me.RisultatiCertificazioneUI IsNot Nothing AndAlso Me.RisultatiCertificazioneUI.Count > 0 Then
                If primoFGiro Then
                    IstanzaVerifiche.IstanzaVerificheUI90 = New List(Of clVerificheLegge90)
                End If
                For i As Integer = 0 To Me.RisultatiCertificazioneUI.Count - 1
                    Dim CC_UI As New clCalcolaVerificheDiLegge_90(ProgettoCorrente, FolderTemp, Edificio)
                    CC_UI.CONFRONTA_PellicoleSolari = Me.CONFRONTA_PellicoleSolari
                    CC_UI.CONFRONTA_Schermatura = Me.CONFRONTA_Schermatura
                    CC_UI.CONFRONTA_Chiusura = Me.CONFRONTA_Chiusura
                    CC_UI.RisultatiCertificazione = Me.RisultatiCertificazioneUI.Item(i)
                    If Not ProgettoCorrente.EdificioEnergiaQuasiZero Then
                        ' Structures are picked by the same index i as the certification result,
                        ' which relies on VerificheStruttureUI being ordered like
                        ' RisultatiCertificazioneUI.
                        CC_UI.Verifiche_STRUTTURE = VerificheStruttureUI.Item(i)
                    End If
                    CC_UI.ZNR = Me.ZNR
                    CC_UI.ZR = Me.ZR
                    CC_UI.guidCentrale = Me.guidCentrale
                    ' Each unit is calculated under its own certification GUID but with this run's
                    ' scenario GUID.
                    CC_UI.CalcolaVerificheDiLegge(Me.RisultatiCertificazioneUI.Item(i).GUID_Certificazione, IstanzaVerifiche.GUID_SCENARIO, False, Nothing, Nothing)
                    If primoFGiro Then
                        IstanzaVerifiche.IstanzaVerificheUI90.Add(CC_UI.VerificheLegge90)
                    End If

                    ' The regional results for each unit are appended in unit order, in step with
                    ' IstanzaVerificheUI90.
                    IstanzaVerifiche.Emilia_EtaUUI.Add(CC_UI.VerificheLegge90.Emilia_EtaU)
                    IstanzaVerifiche.Emilia_EtaGnUI.Add(CC_UI.VerificheLegge90.Emilia_EtaGn)

                    IstanzaVerifiche.Piemonte_TrasmittanzaUI.Add(CC_UI.VerificheLegge90.Piemonte_Trasmittanza)
                    IstanzaVerifiche.Piemonte_CoperturaUI.Add(CC_UI.VerificheLegge90.Piemonte_Copertura)

                Next
            Else
                ' Building-level law-90 calculation, given the condensation results as well.
                Dim CC As New clCalcolaVerificheDiLegge_90(ProgettoCorrente, FolderTemp, Edificio)
                CC.CONFRONTA_PellicoleSolari = Me.CONFRONTA_PellicoleSolari
                CC.CONFRONTA_Schermatura = Me.CONFRONTA_Schermatura
                CC.CONFRONTA_Chiusura = Me.CONFRONTA_Chiusura
                CC.RisultatiCertificazione = Me.RisultatiCertificazione
                CC.Verifiche_CONDENSA = Me.Verifiche_CONDENSA
                ' For a nearly-zero-energy building, the Milan and structure lists are not passed
                ' on to the nested calculator.
                If Not ProgettoCorrente.EdificioEnergiaQuasiZero Then
                    CC.Verifiche_MILANO = Me.Verifiche_MILANO
                    CC.Verifiche_STRUTTURE = Me.Verifiche_STRUTTURE
                End If
                CC.ZNR = Me.ZNR
                CC.ZR = Me.ZR
                CC.guidCentrale = Me.guidCentrale
                CC.CalcolaVerificheDiLegge(Me.GUID_Certificazione, IstanzaVerifiche.GUID_SCENARIO, False, Nothing, Nothing)
                '----------------------------------------------------------------------------------------------------------------------
                If primoFGiro Then
                    IstanzaVerifiche.IstanzaVerifiche90 = CC.VerificheLegge90
                End If

                ' Regional results are copied from the nested run onto the deduction result so
                ' they are serialized with it.
                IstanzaVerifiche.Emilia_EtaU = CC.VerificheLegge90.Emilia_EtaU
                IstanzaVerifiche.Emilia_EtaGn = CC.VerificheLegge90.Emilia_EtaGn

                IstanzaVerifiche.Piemonte_Trasmittanza = CC.VerificheLegge90.Piemonte_Trasmittanza
                IstanzaVerifiche.Piemonte_Copertura = CC.VerificheLegge90.Piemonte_Copertura

                If InteroEdificio AndAlso Edificio.UnitàImmobiliariSuperbonus.Count = 1 Then
                    '6/7/2018: se l'edificio è costituito da una sola UI serializzo anche al xml della UI
                    CC.VerificheLegge90.Serialize(Edificio.UnitàImmobiliariSuperbonus(0).GUID, IstanzaVerifiche.GUID_SCENARIO)
                End If
            End If


        End If


        'Serializzazione
        AvanzaStatus(My.Resources.Salvataggio_dati)
        ' Saved under an empty key for a whole building, or under the unit's GUID otherwise,
        ' always together with the scenario GUID.
        IstanzaVerifiche.Serialize(If(InteroEdificio, String.Empty, GUID_Certificazione), Me.GUID_Scenario)

        ' For a single unit under these project conditions, the same result is written a second
        ' time under the empty building key.
        If ProgettoCorrente.IsCalcolatoMotoreCENED2 AndAlso (ProgettoCorrente.SuperBonusProgettista OrElse ProgettoCorrente.SoloBonusFiscali) AndAlso InteroEdificio = False Then
            'salvo anche la issel data la possibilita' di cambiare le scelte tra il menu delle unita' immobiliari e dell'edificio.
            IstanzaVerifiche.Serialize(String.Empty, Me.GUID_Scenario)
        End If

    End Sub

#Region "  CTI"
    ''' <summary>
    ''' Builds the rows for the intervention-type check: total dispersing surface, one row per
    ''' structure, then the intervention surface and its percentage. There are rows only when
    ''' structures are replaced; otherwise the list is empty.
    ''' </summary>
    Private Function CalcolaVerifica_TipologiaIntervento(ByVal congruità_INTERVENTO As BonusFiscali.clCongruitàIntervento) As List(Of clElementoVerificatoCheckList)
        On Error Resume Next


        If congruità_INTERVENTO Is Nothing Then Return New List(Of clElementoVerificatoCheckList)

        Dim elenco As New List(Of clElementoVerificatoCheckList)

        If congruità_INTERVENTO.haSostituzioneDiStrutture Then

            Dim ev As New clElementoVerificatoCheckList
            ev.Descrizione = "Superficie disperdente totale"
            ' Surfaces are rounded to two decimals and percentages to one. Example: 35.456 becomes
            ' "35.46" and 12.34 becomes "12.3".
            ev.Valore1 = Math.Round(congruità_INTERVENTO.SupDispTOT, 2).ToString
            ev.Valore2 = "-"
            elenco.Add(ev)
            For Each c As CongruitàStruttura In congruità_INTERVENTO.CongruitàStrutture
                ev = New clElementoVerificatoCheckList
                ev.Descrizione = c.Nome
                ev.Valore1 = Math.Round(c.Sup, 2).ToString
                ev.Valore2 = "-"
                ' A zero percentage is shown as "-" instead of 0.
                If c.Perc > 0 Then
                    ev.Valore2 = Math.Round(c.Perc, 1).ToString
                End If
                elenco.Add(ev)
            Next
            ev = New clElementoVerificatoCheckList
            ev.Descrizione = "Superficie disperdente oggetto di intervento"
            ev.Valore1 = Math.Round(congruità_INTERVENTO.SuperficieIntervento, 2).ToString
            ev.Valore2 = Math.Round(congruità_INTERVENTO.PercentualeIntervento, 1).ToString
            elenco.Add(ev)
            ev = Nothing
        End If
        Return elenco

    End Function

    ''' <summary>
    ''' Same layout as the intervention-type rows, but only opaque structures are listed and the
    ''' totals use the opaque-only figures. Unlike that method, the rows are built even when no
    ''' structure is replaced.
    ''' </summary>
    Private Function CalcolaVerifica_Comma1a(ByVal congruità_INTERVENTO As BonusFiscali.clCongruitàIntervento) As List(Of clElementoVerificatoCheckList)
        On Error Resume Next


        If congruità_INTERVENTO Is Nothing Then Return New List(Of clElementoVerificatoCheckList)

        Dim elenco As New List(Of clElementoVerificatoCheckList)


        Dim ev As New clElementoVerificatoCheckList
        ev.Descrizione = "Superficie disperdente totale"
        ev.Valore1 = Math.Round(congruità_INTERVENTO.SupDispTOT, 2).ToString
        ev.Valore2 = "-"
        elenco.Add(ev)
        For Each c As CongruitàStruttura In congruità_INTERVENTO.CongruitàStrutture
            ' Transparent structures are skipped, so they add neither a row nor a share.
            If Not c.IsOpaca Then Continue For

            ev = New clElementoVerificatoCheckList
            ev.Descrizione = c.Nome
            ev.Valore1 = Math.Round(c.Sup, 2).ToString
            ev.Valore2 = "-"
            If c.Perc > 0 Then
                ev.Valore2 = Math.Round(c.Perc, 1).ToString
            End If
            elenco.Add(ev)
        Next
        ev = New clElementoVerificatoCheckList
        ev.Descrizione = "Superficie opaca disperdente oggetto di intervento"
        ev.Valore1 = Math.Round(congruità_INTERVENTO.SuperficieInterventoOpache, 2).ToString
        ev.Valore2 = Math.Round(congruità_INTERVENTO.PercentualeInterventoOpache, 1).ToString
        elenco.Add(ev)
        ev = Nothing

        Return elenco

    End Function
#End Region

    ''' <summary>
    ''' Passes the unit's four averages in a fixed order: walls, floor, roof, windows. The window
    ''' entry may already have been swapped for the closure average during preparation.
    ''' </summary>
    Private Overloads Function CalcolaVerifica_TrasmittanzaMedia(ByVal v As TERMOLOG.Archivi.ElencoStrutturePerVerifica) As List(Of clElementoVerificato)

        On Error Resume Next

        If v Is Nothing Then Return New List(Of clElementoVerificato)

        Return CalcolaVerifica_TrasmittanzaMedia(v.GUID_Certificazione, New List(Of Archivi.clElementoVerifica_U) From {v.VerificaU_Media_Strutture_Verticali_Opache, v.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento,
                                                                                                                        v.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura, v.VerificaU_Media_Serramenti})

    End Function

    ''' <summary>
    ''' Finds which services the selected plants provide, then adds one overall-efficiency row for
    ''' each service that has energy use.
    ''' </summary>
    Private Function CalcolaVerifica_Eta(ByVal risultati As TERMOLOG.Archivi.clCertificazione_OUTPUT, ByVal checkCT As Boolean) As List(Of clElementoVerificato)

        On Error Resume Next

        Dim servizio_Riscaldamento, servizio_ACS, servizio_Raffrescamento As Boolean
        ' Plants are chosen through guidCentrale, so the result depends on the scenario set by the
        ' public overload.
        Dim centralecorrente As cl_CollezioneCentraleTermica = GetCentrali(Me.guidCentrale)

        For Each ct As TERMOLOG.Archivi.cl_CentraleTermica In centralecorrente
            If checkCT Then
                ' With checkCT set, plants that do not serve this unit are ignored.
                If Not ct.ServeUI(risultati.GUID_Certificazione, Me.ZR) Then
                    Continue For
                End If
            End If
            For Each generatore As TERMOLOG.Archivi.clGeneratoreBase_XML In ct.generatori_XML
                ' Without a scenario (guidCentrale Nothing), only generators marked as part of the
                ' intervention count; with a scenario, every generator of the selected plants
                ' counts.
                If Not generatore.OggettoIntervento AndAlso Me.guidCentrale Is Nothing Then Continue For
                If generatore.Serve_H Then
                    servizio_Riscaldamento = True
                End If
                If generatore.Serve_W Then
                    servizio_ACS = True
                End If
                If generatore.Serve_C Then
                    servizio_Raffrescamento = True
                End If
            Next
        Next

        ' No results means no energy to check, so no service row is added and the list comes back
        ' empty.
        If risultati Is Nothing Then
            'Qualora non ci fossero risultati (ed energia) vuol dire che il servizio non viene conteggiato
            servizio_Riscaldamento = False
            servizio_ACS = False
            servizio_Raffrescamento = False
        End If


        Dim lista As New List(Of clElementoVerificato)

        If servizio_Riscaldamento Then
            lista.Add(MyBase.CalcolaVerifica_Eta(Archivi.ClGlobal.E_SERVIZIO.H, risultati))
        End If

        ' Hot water is added only if the project has a hot-water system and its non-renewable
        ' energy is not zero.
        If servizio_ACS AndAlso ProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False AndAlso risultati.Ep_invol_W <> 0 Then
            lista.Add(MyBase.CalcolaVerifica_Eta(Archivi.ClGlobal.E_SERVIZIO.W, risultati))
        End If

        ' Cooling is added if either of its two non-renewable energy figures is not zero.
        If servizio_Raffrescamento AndAlso ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False AndAlso (risultati.Ep_invol_C <> 0 OrElse Not risultati.Ep_invol_C_PRO_EFF = 0) Then
            lista.Add(MyBase.CalcolaVerifica_Eta(Archivi.ClGlobal.E_SERVIZIO.C, risultati))
        End If

        Return lista

    End Function


    ''' <summary>
    ''' Adds the unheated-zone horizontal average as a fifth entry after the four usual ones; it is
    ''' Nothing when the scenario replaces no unheated-zone structure.
    ''' </summary>
    Private Function CalcolaVerifica_TrasmittanzaDetrazioni() As List(Of clElementoVerificato)
        On Error Resume Next

        If DetrazioniStrutture Is Nothing Then Return New List(Of clElementoVerificato)

        Return CalcolaVerifica_TrasmittanzaMedia(Me.GUID_Certificazione, New List(Of Archivi.clElementoVerifica_U) From {DetrazioniStrutture.VerificaU_Media_Strutture_Verticali_Opache, DetrazioniStrutture.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento,
                                                                                                                             DetrazioniStrutture.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura, DetrazioniStrutture.VerificaU_Media_Serramenti,
                                                                                                                             DetrazioniStrutture.VerificaU_Media_Strutture_Orizzontali_Opache_ZNR})
    End Function

    ''' <summary>
    ''' Builds the window-area rows: a summary row with both totals, then before and after detail
    ''' rows tagged ANTE and POST.
    ''' </summary>
    Private Function CalcolaVerifica_AreaSerramenti() As List(Of clElementoVerificatoCheckList)
        On Error Resume Next
        If AreaSerramenti Is Nothing Then Return New List(Of clElementoVerificatoCheckList)

        Dim elencoVerifiche As New List(Of clElementoVerificatoCheckList)

        Dim ev As New clElementoVerificatoCheckList()
        ev.Descrizione = "Area totale dei serramenti dell'edificio"
        ' Str keeps a leading space for positive numbers and always uses a dot as the decimal
        ' separator. Example: 12.3456 is rounded to 12.346 and shown as " 12.346".
        ev.Valore1 = Str(Math.Round(AreaSerramenti.AreaAnte, 3)) 'ANTE
        ev.Valore2 = Str(Math.Round(AreaSerramenti.AreaPost, 3)) 'POST
        elencoVerifiche.Add(ev)


        ' The before-intervention details are left out for superbonus-designer projects.
        If ProgettoCorrente.SuperBonusProgettista = False Then
            ev = New clElementoVerificatoCheckList()
            ev.Descrizione = "Area dei serramenti ante intervento"
            ev.Valore1 = Math.Round(AreaSerramenti.AreaAnte, 3)
            ev.Valore2 = "m²"
            ev.Tag = "ANTE"
            elencoVerifiche.Add(ev)

            For Each s As AreaSerramento In AreaSerramenti.Serramenti
                ' Windows with no area before the intervention are left out of the ANTE rows.
                If s.AwAnte > 0 Then
                    ev = New clElementoVerificatoCheckList()
                    ev.Descrizione = s.Nome
                    ev.Valore1 = Math.Round(s.AwAnte, 3)
                    ev.Valore2 = "m²"
                    ev.Tag = "ANTE"
                    elencoVerifiche.Add(ev)
                End If
            Next

        End If

        ' The after-intervention rows are always added, and only windows with a positive area
        ' after the intervention are listed.
        ev = New clElementoVerificatoCheckList()
        ev.Descrizione = "Area dei serramenti post intervento"
        ev.Valore1 = Math.Round(AreaSerramenti.AreaPost, 3)
        ev.Valore2 = "m²"
        ev.Tag = "POST"
        elencoVerifiche.Add(ev)

        For Each s As AreaSerramento In AreaSerramenti.Serramenti
            If s.AwPost > 0 Then
                ev = New clElementoVerificatoCheckList()
                ev.Descrizione = s.Nome
                ev.Valore1 = Math.Round(s.AwPost, 3)
                ev.Valore2 = "m²"
                ev.Tag = "POST"
                elencoVerifiche.Add(ev)
            End If
        Next


        Return elencoVerifiche

    End Function

End Class

End Namespace
