' Writes the report section for the tax-deduction (detrazioni) legal checks into the verification
' grid held by the base class clCompilaVerificheDiLegge. A caller picks one check kind through a
' ScriviVerificheDiLegge overload. The first overload computes the results through
' clCalcolaVerificheDiLegge_Detrazioni. The second receives an already computed
' clVerificheLeggeDetrazioni. Both then call the base ScriviVerificheDiLegge(True).
' ScriviVerifiche, the override, writes a heading, a checklist summary row, a detail section
' chosen by TipoVerifica and, for most kinds, the list of failed items. TipoVerifica and
' IstanzaVerifiche must be set before that override runs.
Imports RensaTra.INTERNET
Imports TERMOLOG.Archivi
Imports TERMOLOG.CHECKUP
Imports TERMOLOG.Computi
Imports Termolog.Parametri
Imports TXTextControl
Imports System.Drawing.Color
Imports RensaTra.Classi
Imports TERMOLOG.DBConsumi
Imports TERMOLOG.EnergiaSmart
Imports TERMOLOG.Strumenti
Imports LibraryEvidenzia.MathPlot
Imports TERMOLOG.DBConsumi.UNI_TS_11300_4_2016
Imports TERMOLOG.Solare
Imports Termolog.BonusFiscali
Imports Termolog.BonusFiscali.clBonusFiscali
Imports TERMOLOG.IG
Imports DevComponents.DotNetBar

Namespace VerificheDiLegge
    ''' <summary>
    ''' Deduction-specific report compiler. The grid, the progress bar and status label, the error
    ''' list errori_verifiche, and the naming helpers Item and NomeUI are members of the base class
    ''' and are used here without being declared.
    ''' </summary>
    Public Class clCompilaVerificheDiLegge_Detrazioni
        Inherits clCompilaVerificheDiLegge

        ''' <summary>
        ''' Decides which single check this instance writes. Each public overload sets it before
        ''' writing, and every Select Case in ScriviVerifiche and
        ''' ScriviVerifiche_CheckList_Detrazioni branches on it.
        ''' </summary>
        Private TipoVerifica As Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE

        ''' <summary>
        ''' Created on the first CalcolaVerifiche call and reused afterwards. The project, temp
        ''' folder and building passed to its constructor are therefore those current at that first
        ''' call.
        ''' </summary>
        Private IstanzaCalcolo As clCalcolaVerificheDiLegge_Detrazioni
        ''' <summary>
        ''' Results being written, filled either by CalcolaVerifiche or directly by the second
        ''' overload. While it is Nothing, ScriviVerifiche writes only headings and a checklist row
        ''' with zero counts, then stops before any detail.
        ''' </summary>
        Private IstanzaVerifiche As clVerificheLeggeDetrazioni

        ''' <summary>
        ''' Only hands the grid to the base class. Every other piece of state is set later by the
        ''' ScriviVerificheDiLegge overloads.
        ''' </summary>
        Public Sub New(ByRef _Grid_Verifica As clGriglia_Verifiche)
            MyBase.New(_Grid_Verifica)
        End Sub

        ''' <summary>
        ''' Computes and then writes one check for a certification. An empty _GUID_Scenario is
        ''' forwarded to the calculator unchanged. Because of On Error Resume Next, an error during
        ''' the calculation does not stop the write call that follows.
        ''' </summary>
        Public Overloads Sub ScriviVerificheDiLegge(verifica As Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE, _GUID_Certificazione As String, Optional _GUID_Scenario As String = "",
                                          Optional progressBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional lblStato As Label = Nothing)
            On Error Resume Next

            ' These fields must be stored before CalcolaVerifiche runs, because it reads Progress
            ' and Stato to pass them on to the calculator.
            TipoVerifica = verifica
            GUID_Certificazione = _GUID_Certificazione
            Progress = progressBar
            Stato = lblStato

            ' Fills IstanzaVerifiche, which every write method reads; the calculation must
            ' therefore come before writing.
            CalcolaVerifiche(_GUID_Certificazione, _GUID_Scenario)
            ScriviVerificheDiLegge(True)
        End Sub

        ''' <summary>
        ''' Writes results that were already computed, without recalculating. The certification GUID
        ''' comes from the results object instead of a parameter. This overload has no On Error
        ''' Resume Next, so Verifiche must not be Nothing: reading its GUID would throw before
        ''' anything is written.
        ''' </summary>
        Public Overloads Sub ScriviVerificheDiLegge(verifica As Termolog.BonusFiscali.clBonusFiscali.VERIFICHE_DETRAZIONE, Verifiche As clVerificheLeggeDetrazioni,
                                          Optional progressBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional lblStato As Label = Nothing)
            TipoVerifica = verifica
            IstanzaVerifiche = Verifiche

            ' Copies the certification from the results, so the shared base field matches the
            ' object being written.
            GUID_Certificazione = IstanzaVerifiche.GUID_Certificazione
            Progress = progressBar
            Stato = lblStato

            ScriviVerificheDiLegge(True)
        End Sub

        ''' <summary>
        ''' Runs the deduction calculation and exposes its outcome through IstanzaVerifiche. The
        ''' third argument is True exactly when no progress bar was supplied. The bar and the label
        ''' are forwarded to the calculator as they are.
        ''' </summary>
        Protected Overrides Sub CalcolaVerifiche(_GUID_Certificazione As String, Optional _GUID_Scenario As String = "")
            On Error Resume Next

            ' Lazy creation: a second call on the same instance reuses the calculator, and
            ' ProgettoCorrente, FolderTemp and Edificio are read only at this point.
            If IstanzaCalcolo Is Nothing Then
                IstanzaCalcolo = New clCalcolaVerificheDiLegge_Detrazioni(ProgettoCorrente, FolderTemp, Edificio)
            End If
            IstanzaCalcolo.CalcolaVerificheDiLegge(_GUID_Certificazione, _GUID_Scenario, Progress Is Nothing, Progress, Stato)
            ' Later write methods read only this result object, never the calculator itself.
            IstanzaVerifiche = IstanzaCalcolo.VerificheLeggeDetrazioni
        End Sub

        ''' <summary>
        ''' Writes the section in this order: heading, checklist summary, an optional unit title,
        ''' the detail, and finally the not-verified list. Congruità, Progetto and Comma1a skip the
        ''' heading, checklist and failure passes. Their detail methods write their own titles, and
        ''' Progetto delegates to other compilers.
        ''' </summary>
        Protected Overrides Sub ScriviVerifiche()
            On Error Resume Next

            ' Select Case
            Select Case TipoVerifica
                ' Intentionally empty: these three kinds get no heading at this stage.
                Case VERIFICHE_DETRAZIONE.Congruità, VERIFICHE_DETRAZIONE.Progetto, VERIFICHE_DETRAZIONE.Comma1a

                Case VERIFICHE_DETRAZIONE.Detrazioni
                    Grid_Verifica.Titolo(My.Resources.Verifiche_di_legge_secondo & "Decreto Requisiti Ecobonus")
                    Grid_Verifica.Tabella_Commento(My.Resources.Valori_limite_di_riferimento & "Allegato E")
                Case VERIFICHE_DETRAZIONE.Generatore
                    Grid_Verifica.Titolo(My.Resources.Verifiche_di_legge_secondo & "Decreto Requisiti Ecobonus")
                    Grid_Verifica.Tabella_Commento(My.Resources.Valori_limite_di_riferimento & "Decreto Efficienza Energetica 2020")
                ' The reference text here is a fixed statement rather than a limits table: the
                ' post-work window area must not exceed the pre-work area.
                Case VERIFICHE_DETRAZIONE.AreaSerramenti
                    Grid_Verifica.Titolo("Verifica dell'area totale dei serramenti - AdE 524/2021")
                    Grid_Verifica.Tabella_Commento("L'Agenzia delle Entrate stabilisce che  è possibile fruire dell'Ecobonus anche nell'ipotesi di interventi di spostamento e variazione dimensionale degli infissi a condizione che la superficie totale degli infissi nella situazione post intervento sia minore o uguale di quella ex ante")
                ' Every kind not listed above uses the project's decree as title, plus the limits
                ' table name and its year column as the reference comment.
                Case Else
                    Grid_Verifica.Titolo(My.Resources.Verifiche_di_legge_secondo & clDati.DECRETO_Da_Enum_a_String(ProgettoCorrente.Decreto, ProgettoCorrente.IsVerificatoMotoreCENED2))
                    Grid_Verifica.Tabella_Commento(My.Resources.Valori_limite_di_riferimento & LimitiENormative.GETTesto_DaNomeXML(ProgettoCorrente.Limiti) & My.Resources._anno & clFileXML_ULimite_Legge90.Anno_PerColonnaLimiti(ProgettoCorrente))
            End Select

            ' The summary checklist comes before any detail. Its counts are computed even when
            ' IstanzaVerifiche is Nothing, in which case they stay at zero.
            Select Case TipoVerifica
                Case VERIFICHE_DETRAZIONE.Congruità, VERIFICHE_DETRAZIONE.Progetto, VERIFICHE_DETRAZIONE.Comma1a

                Case Else
                    ScriviVerifiche_CheckList_Detrazioni()
            End Select


            ' Only Muffa, ggl_sh and Generatore get a unit-name title here, because their detail
            ' methods write none. All other detail methods title themselves.
            Select Case TipoVerifica
                Case VERIFICHE_DETRAZIONE.Muffa, VERIFICHE_DETRAZIONE.ggl_sh, VERIFICHE_DETRAZIONE.Generatore
                    Grid_Verifica.TitoloSenzaRigaVuota("DETTAGLIO - " & Me.NomeUI.ToUpper)
                Case Else

            End Select
            ' Single guard for all the detail writers below, none of which tests IstanzaVerifiche
            ' for Nothing. It also skips the not-verified pass.
            If IstanzaVerifiche Is Nothing Then Exit Sub

            ' Each kind maps to exactly one detail writer. A kind with no case here gets headings
            ' and a checklist row but no detail.
            Select Case TipoVerifica
                Case VERIFICHE_DETRAZIONE.Congruità
                    ScriviVerifiche_Congruità()

                Case VERIFICHE_DETRAZIONE.Comma1a
                    ScriviVerifiche_Comma1()

                Case VERIFICHE_DETRAZIONE.Condensa_Sup
                    ScriviVerifiche_Condensa_Sup()
                Case VERIFICHE_DETRAZIONE.Condensa_Int
                    ScriviVerifiche_Condensa_Int()

                Case VERIFICHE_DETRAZIONE.Trasmittanza_Strutture
                    ScriviVerifiche_Trasmittanza()

                Case VERIFICHE_DETRAZIONE.HprimoT
                    ScriviVerifiche_HprimoT()

                Case VERIFICHE_DETRAZIONE.ggl_sh
                    ScriviVerifiche_ggl_sh()

                Case VERIFICHE_DETRAZIONE.Generatore
                    ScriviVerifiche_Generatore()

                Case VERIFICHE_DETRAZIONE.SistemiImp
                    ScriviVerifiche_SI()

                Case VERIFICHE_DETRAZIONE.Muffa
                    ScriviVerifiche_Muffa()

                Case VERIFICHE_DETRAZIONE.Detrazioni
                    ScriviVerifiche_TrasmittanzaDetrazioni()

                Case VERIFICHE_DETRAZIONE.Ucredil
                    ScriviVerifiche_Milano()

                Case VERIFICHE_DETRAZIONE.AreaSerramenti
                    ScriviVerifiche_AreaSerramenti()

                Case VERIFICHE_DETRAZIONE.EmiliaRomagna
                    ScriviVerifiche_Emilia()

                Case VERIFICHE_DETRAZIONE.Piemonte
                    ScriviVerifiche_Piemonte()

                Case VERIFICHE_DETRAZIONE.Progetto
                    ScriviVerifiche_Progetto()
            End Select

            ' Writes the collected failures for every kind except the three that also skip the
            ' checklist.
            Select Case TipoVerifica
                Case VERIFICHE_DETRAZIONE.Congruità, VERIFICHE_DETRAZIONE.Progetto, VERIFICHE_DETRAZIONE.Comma1a

                Case Else
                    ScriviVerificheNegative()
            End Select
        End Sub

        ''' <summary>
        ''' Writes the intervention-congruity check: a comment box with an explanatory link chosen
        ''' by the outcome, the table of surfaces involved with their percentage share, and a pass
        ''' or fail mark. When the check isn't required, only the title and the progress steps are
        ''' written.
        ''' </summary>
        Private Sub ScriviVerifiche_Congruità()
            On Error Resume Next

            ' The count passed to ResetStatus matches the AvanzaStatus calls that follow, the last
            ' one being the empty call that closes the progress display.
            ResetStatus(2)
            Grid_Verifica.Titolo(My.Resources.Verifica.ToUpper & " " & Verifica_Titolo(VERIFICHE_DETRAZIONE.Congruità).ToUpper)

            AvanzaStatus(My.Resources.Superficie_disperdente_Sdisp)
            With IstanzaVerifiche.TipologiaIntervento
                If .VerificaRichiesta Then
                    Dim ReturnURL As Tuple(Of String, String)
                    ' The link text follows the outcome. An unverified result explains why the
                    ' work is not a second-level major renovation. A verified one explains why it
                    ' is not a first-level renovation.
                    If Not .Verificata Then
                        ReturnURL = New Tuple(Of String, String)("Scopri perché non si tratta di una ristrutturazione importante di secondo livello",
                                                                 "https://www.vendor.example/faq.aspx?faq=1559")
                    Else
                        ReturnURL = New Tuple(Of String, String)("Scopri perché non si tratta di una ristrutturazione importante di primo livello",
                                                                 "https://www.vendor.example/faq.aspx?faq=1558")
                    End If

                    ' The box notes come from CongruitàIntervento, while the flags and elements
                    ' driving this block come from TipologiaIntervento.
                    Grid_Verifica.Tabella_BoxCommento(ReturnURL, IstanzaVerifiche.CongruitàIntervento.Note)
                    ScriviTabella_Verifica(.ElementiVerificati, "Dettaglio delle superfici oggetto di intervento", String.Empty, "Sup. in m²",
                                           "Incidenza %")
                    ' nRiga - 1 addresses the last row the table just wrote, so the checklist mark
                    ' lands on that row rather than on a new one.
                    Grid_Verifica.Tabella_Valore_CheckList(Grid_Verifica.nRiga - 1, .Verificata)
                End If
            End With

            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Same layout as the congruity check, but limited to opaque surfaces. It has no link box
        ''' and its pass mark comes from the Comma1a result.
        ''' </summary>
        Private Sub ScriviVerifiche_Comma1()
            On Error Resume Next

            ResetStatus(2)
            Grid_Verifica.Titolo("Rispetto dei requisiti richiesti dall’Art.119, comma 1a – Legge 77/2020")

            AvanzaStatus(My.Resources.Superficie_disperdente_Sdisp)
            With IstanzaVerifiche.Comma1a
                If .VerificaRichiesta Then
                    ' Passing Nothing instead of a text and link pair makes the box carry only the
                    ' opaque-surface notes.
                    Grid_Verifica.Tabella_BoxCommento(Nothing, IstanzaVerifiche.CongruitàIntervento.NoteOpache)
                    ScriviTabella_Verifica(.ElementiVerificati, "Dettaglio delle superfici opache oggetto di intervento", String.Empty, "Sup. in m²",
                                           "Incidenza %")
                    Grid_Verifica.Tabella_Valore_CheckList(Grid_Verifica.nRiga - 1, .Verificata)
                End If
            End With

            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' With per-unit results, each unit gets its own titled section, and every unit whose table
        ''' recorded errors is collected. Those units are added as not verified only after the loop.
        ''' Without per-unit results, the single building result is written under NomeUI.
        ''' </summary>
        Private Sub ScriviVerifiche_Condensa_Sup()
            On Error Resume Next

            ResetStatus(2)
            AvanzaStatus("Condensa superficiale")
            If IstanzaVerifiche.IstanzaVerificheUI90 IsNot Nothing AndAlso IstanzaVerifiche.IstanzaVerificheUI90.Count > 0 Then

                Dim ListaNonVerificati As New List(Of String)
                For Each verifica In IstanzaVerifiche.IstanzaVerificheUI90
                    ' Cleared before each unit so that the count checked after writing reflects
                    ' only the errors raised by this unit's table.
                    errori_verifiche.Clear()
                    Grid_Verifica.TitoloSenzaRigaVuota(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & Me.Item(verifica.GUID_Certificazione).ToUpper)
                    ScriviVerifica_CondensaSuperficiale(verifica.CondensaSuperficiale)
                    ' Item turns the unit's certification GUID into the label that is shown and
                    ' recorded.
                    If errori_verifiche.Count > 0 Then ListaNonVerificati.Add(Me.Item(verifica.GUID_Certificazione))
                Next verifica
                ' Clears the last unit's row errors before the unit names are recorded. Example:
                ' with units A, B and C where only B's table raised errors, the only failure
                ' recorded is B.
                errori_verifiche.Clear()

                For Each nonVerificato In ListaNonVerificati
                    AggiungiElementoNonVerificato(nonVerificato)
                Next nonVerificato
            Else
                Grid_Verifica.TitoloSenzaRigaVuota(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & Me.NomeUI.ToUpper)
                ScriviVerifica_CondensaSuperficiale(IstanzaVerifiche.CondensaSuperficiale)
            End If
            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Mirror of the surface-condensation writer for interstitial condensation, with the same
        ''' per-unit collection and building-level fallback.
        ''' </summary>
        Private Sub ScriviVerifiche_Condensa_Int()
            On Error Resume Next

            ResetStatus(2)
            AvanzaStatus("Condensa interstiziale")
            If IstanzaVerifiche.IstanzaVerificheUI90 IsNot Nothing AndAlso IstanzaVerifiche.IstanzaVerificheUI90.Count > 0 Then


                Dim ListaNonVerificati As New List(Of String)
                For Each verifica In IstanzaVerifiche.IstanzaVerificheUI90
                    errori_verifiche.Clear()
                    Grid_Verifica.TitoloSenzaRigaVuota(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & Me.Item(verifica.GUID_Certificazione).ToUpper)
                    ScriviVerifica_CondensaInterstiziale(verifica.CondensaInterstiziale)
                    If errori_verifiche.Count > 0 Then ListaNonVerificati.Add(Me.Item(verifica.GUID_Certificazione))
                Next verifica
                errori_verifiche.Clear()

                For Each nonVerificato In ListaNonVerificati
                    AggiungiElementoNonVerificato(nonVerificato)
                Next nonVerificato
            Else
                Grid_Verifica.TitoloSenzaRigaVuota(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & NomeUI.ToUpper)
                ScriviVerifica_CondensaInterstiziale(IstanzaVerifiche.CondensaInterstiziale)
            End If
            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' A required building-level result takes priority and is recorded under NomeUI when it
        ''' fails. Otherwise, each per-unit result gets its own section. The unit label is looked up
        ''' through the Tag of its first verified element, so every per-unit result needs at least
        ''' one element.
        ''' </summary>
        Private Sub ScriviVerifiche_Trasmittanza()
            On Error Resume Next

            With IstanzaVerifiche
                If .TrasmittanzaStrutture.VerificaRichiesta Then
                    ResetStatus(2)
                    Grid_Verifica.TitoloSenzaRigaVuota("DETTAGLIO - " & Me.NomeUI.ToUpper)

                    AvanzaStatus(My.Resources.Trasmittanza_strutture0)
                    ScriviVerifica_TrasmittanzaPerTipologia(.TrasmittanzaStrutture)
                    ' Row errors from the table are dropped, so the only failure left for this
                    ' check is the unit name added next.
                    errori_verifiche.Clear()
                    If .TrasmittanzaStrutture.Verificata = False Then AggiungiElementoNonVerificato(Me.NomeUI)


                ElseIf .TrasmittanzaStruttureUI IsNot Nothing Then
                    ' One progress step per unit, plus the closing empty step.
                    ResetStatus(.TrasmittanzaStruttureUI.Count + 1)

                    Dim ListaNonVerificati As New List(Of String)
                    For Each verifica In .TrasmittanzaStruttureUI
                        AvanzaStatus(My.Resources.Trasmittanza_strutture0)
                        ' This local shadows the inherited GUID_Certificazione field and holds the
                        ' label returned by Item, not a GUID.
                        Dim GUID_Certificazione As String = Me.Item(verifica.ElementiVerificati.Item(0).Tag)
                        Grid_Verifica.Titolo(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & GUID_Certificazione)
                        ScriviVerifica_TrasmittanzaPerTipologia(verifica)
                        If verifica.Verificata = False Then ListaNonVerificati.Add(GUID_Certificazione)
                    Next verifica
                    errori_verifiche.Clear()

                    For Each nonVerificato In ListaNonVerificati
                        AggiungiElementoNonVerificato(nonVerificato)
                    Next nonVerificato
                End If
            End With
            AvanzaStatus("")
            ' Runs after either branch, and also when neither wrote anything.
            Grid_Verifica.Tabella_CheckList_AggiungiDettagli()
        End Sub
        ''' <summary>
        ''' Unlike the condensation writers, this method collects no failed-unit names and does not
        ''' clear errori_verifiche. Whatever ScriviVerifica_HprimoT records stays in the list for
        ''' the final pass.
        ''' </summary>
        Private Sub ScriviVerifiche_HprimoT()
            On Error Resume Next

            ResetStatus(2)
            AvanzaStatus("H'T")
            If IstanzaVerifiche.IstanzaVerificheUI90 IsNot Nothing AndAlso IstanzaVerifiche.IstanzaVerificheUI90.Count > 0 Then

                For Each verifica In IstanzaVerifiche.IstanzaVerificheUI90
                    Grid_Verifica.TitoloSenzaRigaVuota(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & Me.Item(verifica.GUID_Certificazione).ToUpper)
                    ScriviVerifica_HprimoT(verifica.HprimoT)
                Next verifica
            Else
                Grid_Verifica.TitoloSenzaRigaVuota(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & Me.NomeUI.ToUpper)
                ScriviVerifica_HprimoT(IstanzaVerifiche.HprimoT)
            End If
            AvanzaStatus("")
            Grid_Verifica.Tabella_CheckList_AggiungiDettagli()
        End Sub
        ''' <summary>
        ''' Writes the solar-transmission table for the windows from the building-level result. Its
        ''' title was already written by ScriviVerifiche.
        ''' </summary>
        Private Sub ScriviVerifiche_ggl_sh()
            On Error Resume Next

            ResetStatus(2)
            AvanzaStatus(My.Resources.Fattore_di_trasmissione_solare0)
            ScriviVerifica_Finestre_ggl_sh(IstanzaVerifiche.TrasmissioneSolare)
            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Three progress steps, for heat-pump efficiency, boiler efficiency and the hybrid system,
        ''' plus the closing step. The hybrid power-ratio table is written only when that check is
        ''' required.
        ''' </summary>
        Private Sub ScriviVerifiche_Generatore()
            On Error Resume Next

            ResetStatus(4)
            AvanzaStatus(My.Resources.Efficienza_minima_pompe_di_cal)
            ScriviVerifica_COP_GUE_PompeCaloreH(IstanzaVerifiche.EfficienzaPdc)

            AvanzaStatus(My.Resources.Efficienza_del_generatore_di_c2)
            ScriviVerifica_RendimentoCaldaia100(IstanzaVerifiche.RendimentoCaldaia)

            AvanzaStatus("Sistema ibrido")
            If IstanzaVerifiche.SistemaIbrido.VerificaRichiesta Then
                ScriviTabella_Verifica(IstanzaVerifiche.SistemaIbrido.ElementiVerificati, "Sistema ibrido - rapporto potenza pompa di calore e potenza caldaia".ToUpper(), "", "")
            End If

            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Writes system-efficiency checks, either for the whole building or per unit. Both
        ''' branches split the heat-pump rows by numeric Tag (0 and 2) and the boiler rows by Tag
        ''' ("100" or "S", and "30") into separate tables. They then add the seasonal-efficiency
        ''' table. The note under the title applies to both branches.
        ''' </summary>
        Private Sub ScriviVerifiche_SI()
            On Error Resume Next

            Dim note As String = "In caso di sola sostituzione del generatore di calore, le verifiche di efficienza media stagionale non sono richieste e si intendono rispettate se l’efficienza dei nuovi generatori è superiore al limite normativo."
            With IstanzaVerifiche
                If .RendimentoImpianto90.VerificaRichiesta Then
                    ResetStatus(4)
                    Grid_Verifica.TitoloSenzaRigaVuota("DETTAGLIO - " & Me.NomeUI.ToUpper, note)


                    AvanzaStatus(My.Resources.Efficienza_COP)
                    ' NrVerifiche greater than zero, not VerificaRichiesta, decides whether the
                    ' two heat-pump tables appear.
                    If .RendimentoImpianto90.EfficienzaPdc.NrVerifiche > 0 Then
                        ' Rows tagged 0 and 2 go to separate tables, and any other tag appears in
                        ' neither. A Tag that CInt cannot convert raises an error, which makes the
                        ' whole call skipped here.
                        ScriviTabella_Verifica(.RendimentoImpianto90.EfficienzaPdc.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 0).ToList, String.Empty, String.Empty,
                                               My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL)
                        ScriviTabella_Verifica(.RendimentoImpianto90.EfficienzaPdc.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 2).ToList, String.Empty, String.Empty,
                                               My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL0)
                    End If

                    AvanzaStatus(My.Resources.Efficienza_del_generatore_di_c2)
                    If .RendimentoImpianto90.RendimentoCaldaia.NrVerifiche > 0 Then
                        ' Tags "100" and "S" share one table and "30" gets the next one. Boiler
                        ' rows with any other tag are not shown.
                        ScriviTabella_Verifica(.RendimentoImpianto90.RendimentoCaldaia.ElementiVerificati.Where(Function(x) x.Tag = "100" Or
                                                                                                                            x.Tag = "S").ToList, String.Empty, String.Empty, My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C1)
                        ScriviTabella_Verifica(.RendimentoImpianto90.RendimentoCaldaia.ElementiVerificati.Where(Function(x) x.Tag = "30").ToList, String.Empty, String.Empty, My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C0)
                    End If


                    AvanzaStatus("Eta")
                    If .RendimentoImpianto90.Eta.VerificaRichiesta Then
                        ScriviTabella_Verifica(.RendimentoImpianto90.Eta.ElementiVerificati, String.Empty, String.Empty, My.Resources.EFFICIENZA_MEDIA_STAGIONALE)
                    End If
                    ' Dropped so that a failed building-level result is recorded only as the unit
                    ' name.
                    errori_verifiche.Clear()
                    If .RendimentoImpianto90.Verificata = False Then AggiungiElementoNonVerificato(Me.NomeUI)
                ' Per-unit branch, used only when the building-level result is not required.
                ElseIf .RendimentoImpiantoUI90 IsNot Nothing Then

                    ResetStatus(.RendimentoImpiantoUI90.Count + 1)

                    Dim ListaNonVerificati As New List(Of String)
                    For Each verifica In .RendimentoImpiantoUI90
                        AvanzaStatus("Eta")
                        If verifica.VerificaRichiesta Then
                            ' The unit key is the second field of the first seasonal-efficiency
                            ' element's Tag split at "|". For example, a Tag "x|k" gives "k",
                            ' which Item turns into the label. Eta therefore needs at least one
                            ' element here.
                            Dim GUID_Certificazione As String = Me.Item(verifica.Eta.ElementiVerificati.Item(0).Tag.Split("|"c)(1))
                            Grid_Verifica.Titolo(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & GUID_Certificazione, note)

                            If verifica.EfficienzaPdc.NrVerifiche > 0 Then
                                ScriviTabella_Verifica(verifica.EfficienzaPdc.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 0).ToList, String.Empty, String.Empty,
                                                       My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL)
                                ScriviTabella_Verifica(verifica.EfficienzaPdc.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 2).ToList, String.Empty, String.Empty,
                                                       My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL0)
                            End If
                            If verifica.RendimentoCaldaia.NrVerifiche > 0 Then
                                ScriviTabella_Verifica(verifica.RendimentoCaldaia.ElementiVerificati.Where(Function(x) x.Tag = "100" Or
                                                                                                                      x.Tag = "S").ToList, String.Empty, String.Empty,
                                                       My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C1)
                                ScriviTabella_Verifica(verifica.RendimentoCaldaia.ElementiVerificati.Where(Function(x) x.Tag = "30").ToList, String.Empty, String.Empty,
                                                       My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C0)
                            End If
                            If verifica.Eta.VerificaRichiesta Then
                                ScriviTabella_Verifica(verifica.Eta.ElementiVerificati, String.Empty, String.Empty, My.Resources.EFFICIENZA_MEDIA_STAGIONALE)
                            End If
                            ' A unit is listed once, whichever of its tables failed.
                            If verifica.Verificata = False Then ListaNonVerificati.Add(GUID_Certificazione)
                        End If
                    Next verifica
                    errori_verifiche.Clear()

                    For Each nonVerificato In ListaNonVerificati
                        AggiungiElementoNonVerificato(nonVerificato)
                    Next nonVerificato

                End If
            End With
            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Writes the mould and thermal-bridge table only when the check is required. Its title was
        ''' already written by ScriviVerifiche.
        ''' </summary>
        Private Sub ScriviVerifiche_Muffa()
            On Error Resume Next

            ResetStatus(2)
            AvanzaStatus("Muffa")
            With IstanzaVerifiche.Muffa
                If .VerificaRichiesta Then ScriviVerifica_MuffaPonti(IstanzaVerifiche.Muffa)
            End With
            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Writes the average transmittance per structure type for the deduction check, under a
        ''' title that combines the check name with the unit name.
        ''' </summary>
        Private Sub ScriviVerifiche_TrasmittanzaDetrazioni()
            On Error Resume Next

            ResetStatus(2)
            Grid_Verifica.Titolo(My.Resources.Verifica.ToUpper & " " & Verifica_Titolo(VERIFICHE_DETRAZIONE.Detrazioni).ToUpper & " - " & Me.NomeUI.ToUpper)

            AvanzaStatus(My.Resources.Trasmittanza_strutture0)
            If IstanzaVerifiche.TrasmittanzaDetrazioni.VerificaRichiesta Then
                ScriviTabella_Verifica(IstanzaVerifiche.TrasmittanzaDetrazioni.ElementiVerificati,
                                        "TRASMITTANZA STRUTTURE: VERIFICA TRASMITTANZA MEDIA PER TIPOLOGIA di STRUTTURA OGGETTO DI INTERVENTO",
                                        String.Empty, "Tipologia di struttura")
            End If

            AvanzaStatus("")

            Grid_Verifica.Tabella_CheckList_AggiungiDettagli()
        End Sub

        ''' <summary>
        ''' Writes up to three independent building-regulation tables: transmittance, thermal phase
        ''' shift and attenuation factor. Each appears only when required, and each takes one
        ''' progress step with the same status text.
        ''' </summary>
        Private Sub ScriviVerifiche_Milano()
            On Error Resume Next

            ResetStatus(4)
            Grid_Verifica.Titolo(My.Resources.VERIFICHE_AGGIUNTIVE_PER_IL_RE)

            AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)
            With IstanzaVerifiche.Milano_Trasmittanza
                If .VerificaRichiesta Then ScriviVerifica_TrasmittanzaMilano(IstanzaVerifiche.Milano_Trasmittanza)
            End With

            AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)
            With IstanzaVerifiche.Milano_Sfasamento
                If .VerificaRichiesta Then
                    ScriviTabella_Verifica(.ElementiVerificati, My.Resources.SFASAMENTO_TERMICO_DELL_INVOLU, "", "")
                End If
            End With

            AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)
            With IstanzaVerifiche.Milano_Attenuazione
                If .VerificaRichiesta Then
                    ScriviTabella_Verifica(.ElementiVerificati, My.Resources.FATTORE_DI_ATTENUAZIONE_DELL_I, "", "")
                End If
            End With

            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Builds one comparison row from the first checklist element, using Valore1 and Valore2 as
        ''' the row's value and limit under the ANTE and POST headings. It then writes the ANTE and
        ''' POST detail tables. Those two tables are written even when the summary check is not
        ''' required.
        ''' </summary>
        Private Sub ScriviVerifiche_AreaSerramenti()
            On Error Resume Next

            ResetStatus(4)
            Grid_Verifica.Titolo(My.Resources.Verifica.ToUpper & " " & Verifica_Titolo(VERIFICHE_DETRAZIONE.AreaSerramenti).ToUpper)

            AvanzaStatus(My.Resources.Serramenti)
            With IstanzaVerifiche.AreaSerramenti
                If .VerificaRichiesta Then
                    Grid_Verifica.Tabella_Intestazione_Verifica("", False, "ANTE", "POST")

                    ' Only the first element is read; any further elements do not affect the row.
                    Dim v As clElementoVerificatoCheckList = .ElementiVerificati(0)
                    Dim ev As New clElementoVerificato
                    ev.Nome = v.Descrizione
                    ev.Descrizione = v.Descrizione
                    ev.Um = "m²"
                    ' Val reads the leading number and yields 0 when there is none. It always
                    ' treats the period as the decimal separator, so "12.5 m²" gives 12.5 while
                    ' "12,5" gives 12.
                    ev.Valore = Val(v.Valore1)
                    ev.Limite = Val(v.Valore2)
                    ev.Verificato = IstanzaVerifiche.AreaSerramenti.Verificata
                    ' VerificaOK takes the element's NotNaN value, while the pass or fail result
                    ' comes from the AreaSerramenti check itself.
                    ev.VerificaOK = ev.NotNaN

                    ScriviRiga_Verifica(ev, False)
                    ' The row is recorded as a failure when either flag is false.
                    If Not ev.VerificaOK OrElse Not ev.Verificato Then
                        AggiungiElementoNonVerificato(ev.Nome)
                    End If

                    Grid_Verifica.Tabella_Chiusura_Verifica()
                End If
            End With

            AvanzaStatus(My.Resources.Serramenti)
            ScriviVerifica_AreaSerramentiANTE(IstanzaVerifiche.AreaSerramenti)

            AvanzaStatus(My.Resources.Serramenti)
            ScriviVerifica_AreaSerramentiPOST(IstanzaVerifiche.AreaSerramenti)


            AvanzaStatus("")
        End Sub


        ''' <summary>
        ''' Building-level η_u and η_gn results take priority and fail as NomeUI. Otherwise,
        ''' per-unit tables are written in pairs matched by index, so Emilia_EtaGnUI must have at
        ''' least as many entries as Emilia_EtaUUI.
        ''' </summary>
        Protected Sub ScriviVerifiche_Emilia()
            On Error Resume Next

            With IstanzaVerifiche
                If .Emilia_EtaU.VerificaRichiesta OrElse .Emilia_EtaGn.VerificaRichiesta Then
                    ResetStatus(2)
                    Grid_Verifica.TitoloSenzaRigaVuota("DETTAGLIO - " & Me.NomeUI.ToUpper)

                    AvanzaStatus("Emilia Romagna")
                    If .Emilia_EtaU.VerificaRichiesta Then
                        ScriviTabella_Verifica(.Emilia_EtaU.ElementiVerificati, "Efficienza dei sottosistemi di utilizzazione ηu", "", "")
                    End If
                    If .Emilia_EtaGn.VerificaRichiesta Then
                        ScriviTabella_Verifica(.Emilia_EtaGn.ElementiVerificati, "Efficienze media ηgn dei sottosistemi di generazione", "", "")
                    End If
                    errori_verifiche.Clear()

                    If .Emilia_EtaU.Verificata = False OrElse .Emilia_EtaGn.Verificata = False Then AggiungiElementoNonVerificato(Me.NomeUI)

                ElseIf .Emilia_EtaUUI IsNot Nothing Then
                    ResetStatus(.Emilia_EtaUUI.Count + 1)

                    Dim ListaNonVerificati As New List(Of String)
                    For i = 0 To .Emilia_EtaUUI.Count - 1
                        AvanzaStatus("Emilia Romagna")
                        If .Emilia_EtaUUI(i).VerificaRichiesta Then
                            ' The unit key is the third "|"-separated field of the first η_u
                            ' element's Tag. For example, "a|b|k" yields "k".
                            Dim GUID_Certificazione As String = Me.Item(.Emilia_EtaUUI(i).ElementiVerificati.Item(0).Tag.Split("|"c)(2))
                            Grid_Verifica.Titolo(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & GUID_Certificazione)

                            ' Repeats the outer test, so inside this block the η_u table is always
                            ' written.
                            If .Emilia_EtaUUI(i).VerificaRichiesta Then
                                ScriviTabella_Verifica(.Emilia_EtaUUI(i).ElementiVerificati, "Efficienza dei sottosistemi di utilizzazione ηu", "", "")
                            End If
                            If .Emilia_EtaGnUI(i).VerificaRichiesta Then
                                ScriviTabella_Verifica(.Emilia_EtaGnUI(i).ElementiVerificati, "Efficienze media ηgn dei sottosistemi di generazione", "", "")
                            End If
                            ' A unit is listed once when either of its paired results is not
                            ' verified.
                            If .Emilia_EtaUUI(i).Verificata = False OrElse .Emilia_EtaGnUI(i).Verificata = False Then ListaNonVerificati.Add(GUID_Certificazione)

                        End If
                    Next i
                    errori_verifiche.Clear()

                    For Each nonVerificato In ListaNonVerificati
                        AggiungiElementoNonVerificato(nonVerificato)
                    Next nonVerificato
                End If
            End With
            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Same structure as the Emilia writer, for transmittance and roof-covering replacement. A
        ''' building-level failure is recorded as "Intero edificio" instead of the unit name.
        ''' </summary>
        Private Sub ScriviVerifiche_Piemonte()
            On Error Resume Next

            With IstanzaVerifiche
                If .Piemonte_Trasmittanza.VerificaRichiesta OrElse
                   .Piemonte_Copertura.VerificaRichiesta Then
                    ResetStatus(2)
                    Grid_Verifica.TitoloSenzaRigaVuota("DETTAGLIO - " & Me.NomeUI.ToUpper)

                    AvanzaStatus("Piemonte")
                    If .Piemonte_Trasmittanza.VerificaRichiesta Then
                        ScriviVerifica_TrasmittanzaPerTipologia(.Piemonte_Trasmittanza)
                    End If
                    If .Piemonte_Copertura.VerificaRichiesta Then
                        ScriviTabella_Verifica(.Piemonte_Copertura.ElementiVerificati, "Sostituzione manto copertura", "", "")
                    End If
                    errori_verifiche.Clear()

                    If .Piemonte_Trasmittanza.Verificata = False OrElse .Piemonte_Copertura.Verificata = False Then AggiungiElementoNonVerificato("Intero edificio")

                ElseIf .Piemonte_TrasmittanzaUI IsNot Nothing Then
                    ResetStatus(.Piemonte_TrasmittanzaUI.Count + 1)

                    Dim ListaNonVerificati As New List(Of String)
                    For i = 0 To .Piemonte_TrasmittanzaUI.Count - 1
                        AvanzaStatus("Piemonte")
                        If .Piemonte_TrasmittanzaUI(i).VerificaRichiesta Then
                            ' Here the whole Tag of the first transmittance element is the unit
                            ' key, with no splitting. The copertura list is read at the same
                            ' index.
                            Dim GUID_Certificazione As String = Me.Item(.Piemonte_TrasmittanzaUI(i).ElementiVerificati.Item(0).Tag)
                            Grid_Verifica.Titolo(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & GUID_Certificazione)

                            If .Piemonte_TrasmittanzaUI(i).VerificaRichiesta Then
                                ScriviVerifica_TrasmittanzaPerTipologia(.Piemonte_TrasmittanzaUI(i))
                            End If
                            If .Piemonte_CoperturaUI(i).VerificaRichiesta Then
                                ScriviTabella_Verifica(
                                    .Piemonte_CoperturaUI(i).ElementiVerificati, "Sostituzione manto copertura", "", "")
                            End If
                            If .Piemonte_TrasmittanzaUI(i).Verificata = False OrElse .Piemonte_CoperturaUI(i).Verificata = False Then ListaNonVerificati.Add(GUID_Certificazione)
                        End If
                    Next i
                    errori_verifiche.Clear()

                    For Each nonVerificato In ListaNonVerificati
                        AggiungiElementoNonVerificato(nonVerificato)
                    Next nonVerificato
                End If
            End With
            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Delegates to other compilers that write on the same grid: Legge 90 building results,
        ''' then per-unit results, then CENED2 results. Each compiler's error list is merged into
        ''' this instance's list after it writes.
        ''' </summary>
        Private Sub ScriviVerifiche_Progetto()
            On Error Resume Next

            ResetStatus(2)
            AvanzaStatus("Progetto")

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then
                Dim z90 As New clCompilaVerificheDiLegge_90(Grid_Verifica)
                z90.ScriviVerificheDiLegge(IstanzaVerifiche.IstanzaVerifiche90)
                ' Without this merge, failures found by the delegated compiler would not appear in
                ' this compiler's error list.
                errori_verifiche.AddRange(z90.errori_verifiche)
            End If

            If IstanzaVerifiche.IstanzaVerificheUI90 IsNot Nothing Then
                Dim z90UI As New clCompilaVerificheDiLegge_90(Grid_Verifica)
                z90UI.ScriviVerificheDiLegge(IstanzaVerifiche.IstanzaVerificheUI90)
                errori_verifiche.AddRange(z90UI.errori_verifiche)
            End If

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then
                Dim zCENED2 As New clCompilaVerificheDiLegge_CENED2(Grid_Verifica)
                zCENED2.ScriviVerificheDiLegge(IstanzaVerifiche.IstanzaVerificheCENED2)
                errori_verifiche.AddRange(zCENED2.errori_verifiche)
            End If

            ' Reads ClGlobal.edificio rather than the Edificio member given to the calculator.
            ' Details are added only for buildings without centralised heating that have more than
            ' one unit.
            If Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
                Grid_Verifica.Tabella_CheckList_AggiungiDettagli()
            End If
            AvanzaStatus("")
        End Sub

        ''' <summary>
        ''' Computes three values for TipoVerifica: a number of checks, a number passed, and an
        ''' overall flag. It adds one checklist row and closes the table with the flag. If
        ''' IstanzaVerifiche is Nothing, the row shows 0 of 0 and the table closes as not verified.
        ''' </summary>
        Private Sub ScriviVerifiche_CheckList_Detrazioni()
            On Error Resume Next

            ApriTabella_CheckList()

            Dim Verificata As Boolean = False
            Dim nrVerifiche As Integer = 0
            Dim VerificheSup As Integer = 0

            ' Select Case
            Select Case TipoVerifica
                ' No case for these kinds, so the table opens and closes with no row and the flag
                ' stays False.
                Case VERIFICHE_DETRAZIONE.Congruità, VERIFICHE_DETRAZIONE.Comma1a

                Case VERIFICHE_DETRAZIONE.Condensa_Sup
                    If IstanzaVerifiche IsNot Nothing Then
                        If IstanzaVerifiche.IstanzaVerificheUI90 IsNot Nothing AndAlso IstanzaVerifiche.IstanzaVerificheUI90.Count > 0 Then
                            ' Per-unit condensation counts one check per unit. For example, three
                            ' units with two verified give 3 checks, 2 passed, and False overall.
                            Verificata = True
                            For Each verifica In IstanzaVerifiche.IstanzaVerificheUI90
                                nrVerifiche += 1
                                ' IIf returns Object, which is converted back to Integer by the
                                ' addition.
                                VerificheSup += IIf(verifica.CondensaSuperficiale.Verificata, 1, 0)
                                Verificata = Verificata AndAlso verifica.CondensaSuperficiale.Verificata
                            Next verifica
                        Else
                            ' Building-level results supply their own element counts instead of
                            ' one per unit.
                            nrVerifiche = IstanzaVerifiche.CondensaSuperficiale.NrVerifiche
                            VerificheSup = IstanzaVerifiche.CondensaSuperficiale.NrVerificati
                            Verificata = IstanzaVerifiche.CondensaSuperficiale.Verificata
                        End If
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Condensa, nrVerifiche, VerificheSup, "Condensa superficiale")

                Case VERIFICHE_DETRAZIONE.Condensa_Int
                    If IstanzaVerifiche IsNot Nothing Then
                        If IstanzaVerifiche.IstanzaVerificheUI90 IsNot Nothing AndAlso IstanzaVerifiche.IstanzaVerificheUI90.Count > 0 Then
                            Verificata = True
                            For Each verifica In IstanzaVerifiche.IstanzaVerificheUI90
                                nrVerifiche += 1
                                VerificheSup += IIf(verifica.CondensaInterstiziale.Verificata, 1, 0)
                                Verificata = Verificata AndAlso verifica.CondensaInterstiziale.Verificata
                            Next verifica
                        Else
                            nrVerifiche = IstanzaVerifiche.CondensaInterstiziale.NrVerifiche
                            VerificheSup = IstanzaVerifiche.CondensaInterstiziale.NrVerificati
                            Verificata = IstanzaVerifiche.CondensaInterstiziale.Verificata
                        End If
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Condensa, nrVerifiche, VerificheSup, "Condensa interstiziale")

                Case VERIFICHE_DETRAZIONE.Trasmittanza_Strutture
                    If IstanzaVerifiche IsNot Nothing Then
                        If IstanzaVerifiche.TrasmittanzaStrutture.VerificaRichiesta Then
                            ' A required building-level transmittance result counts as a single
                            ' check, however many elements it holds.
                            nrVerifiche = 1
                            VerificheSup = IIf(IstanzaVerifiche.TrasmittanzaStrutture.Verificata, 1, 0)
                            Verificata = IstanzaVerifiche.TrasmittanzaStrutture.Verificata
                        Else
                            Verificata = True
                            For Each verifica In IstanzaVerifiche.TrasmittanzaStruttureUI
                                nrVerifiche += 1
                                VerificheSup += IIf(verifica.Verificata, 1, 0)
                                Verificata = Verificata AndAlso verifica.Verificata
                            Next verifica
                        End If
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, nrVerifiche, VerificheSup, "")

                Case VERIFICHE_DETRAZIONE.HprimoT
                    If IstanzaVerifiche IsNot Nothing Then
                        If IstanzaVerifiche.IstanzaVerificheUI90 IsNot Nothing AndAlso IstanzaVerifiche.IstanzaVerificheUI90.Count > 0 Then
                            Verificata = True
                            For Each verifica In IstanzaVerifiche.IstanzaVerificheUI90
                                ' H'T sums each unit's element counts rather than counting units.
                                ' For example, units with 3 and 4 checks, of which 3 and 2 passed,
                                ' give 7 checks and 5 passed.
                                nrVerifiche += verifica.HprimoT.NrVerifiche
                                VerificheSup += verifica.HprimoT.NrVerificati
                                Verificata = Verificata AndAlso verifica.HprimoT.Verificata
                            Next verifica
                        Else
                            nrVerifiche = IstanzaVerifiche.HprimoT.NrVerifiche
                            VerificheSup = IstanzaVerifiche.HprimoT.NrVerificati
                            Verificata = IstanzaVerifiche.HprimoT.Verificata
                        End If
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.HprimoT, nrVerifiche, VerificheSup, "")

                Case VERIFICHE_DETRAZIONE.ggl_sh
                    If IstanzaVerifiche IsNot Nothing Then
                        nrVerifiche = IstanzaVerifiche.TrasmissioneSolare.NrVerifiche
                        VerificheSup = IstanzaVerifiche.TrasmissioneSolare.NrVerificati
                        Verificata = IstanzaVerifiche.TrasmissioneSolare.Verificata
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Trasmissione_Solare, nrVerifiche, VerificheSup, "")

                Case VERIFICHE_DETRAZIONE.Generatore
                    If IstanzaVerifiche IsNot Nothing Then
                        ' Starts True, and only required sub-checks can turn it false. With none
                        ' required, the row shows 0 of 0 and the table closes verified.
                        Verificata = True
                        With IstanzaVerifiche.EfficienzaPdc
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                VerificheSup += .NrVerificati
                                Verificata = Verificata AndAlso .Verificata
                            End If
                        End With
                        With IstanzaVerifiche.RendimentoCaldaia
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                VerificheSup += .NrVerificati
                                Verificata = Verificata AndAlso .Verificata
                            End If
                        End With
                        With IstanzaVerifiche.SistemaIbrido
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                VerificheSup += .NrVerificati
                                Verificata = Verificata AndAlso .Verificata
                            End If
                        End With
                    End If
                    ' Generator checks share the Eta table kind with the system-efficiency checks.
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, nrVerifiche, VerificheSup, "")

                Case VERIFICHE_DETRAZIONE.SistemiImp
                    If IstanzaVerifiche IsNot Nothing Then
                        Verificata = True
                        If IstanzaVerifiche.RendimentoImpianto90.VerificaRichiesta Then
                            ' A required building-level system result counts as one check.
                            ' Per-unit results count one per unit that requires the check.
                            nrVerifiche = 1
                            VerificheSup = IIf(IstanzaVerifiche.RendimentoImpianto90.Verificata, 1, 0)
                            Verificata = IstanzaVerifiche.RendimentoImpianto90.Verificata

                        ElseIf IstanzaVerifiche.RendimentoImpiantoUI90 IsNot Nothing Then
                            Verificata = True
                            For Each verifica In IstanzaVerifiche.RendimentoImpiantoUI90
                                If verifica.VerificaRichiesta Then
                                    nrVerifiche += 1
                                    VerificheSup += IIf(verifica.Verificata, 1, 0)
                                    Verificata = Verificata AndAlso verifica.Verificata

                                End If
                            Next verifica
                        End If
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, nrVerifiche, VerificheSup, "")

                Case VERIFICHE_DETRAZIONE.Muffa
                    If IstanzaVerifiche IsNot Nothing Then
                        ' An absent or empty element list is reported as one failed check (0 of 1)
                        ' rather than as nothing to check.
                        If IstanzaVerifiche.Muffa.ElementiVerificati Is Nothing OrElse
                           IstanzaVerifiche.Muffa.ElementiVerificati.Count = 0 Then
                            nrVerifiche = 1
                            VerificheSup = 0
                            Verificata = False
                        Else
                            nrVerifiche = IstanzaVerifiche.Muffa.NrVerifiche
                            VerificheSup = IstanzaVerifiche.Muffa.NrVerificati
                            Verificata = IstanzaVerifiche.Muffa.Verificata
                        End If
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Muffa, nrVerifiche, VerificheSup, "")

                Case VERIFICHE_DETRAZIONE.Detrazioni
                    If IstanzaVerifiche IsNot Nothing Then
                        nrVerifiche = IstanzaVerifiche.TrasmittanzaDetrazioni.NrVerifiche
                        VerificheSup = IstanzaVerifiche.TrasmittanzaDetrazioni.NrVerificati
                        Verificata = IstanzaVerifiche.TrasmittanzaDetrazioni.Verificata
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, nrVerifiche, VerificheSup, "")

                Case VERIFICHE_DETRAZIONE.Ucredil
                    If IstanzaVerifiche IsNot Nothing Then
                        ' The Milano counts add the element counts of each required sub-check, and
                        ' the flag requires all of them to pass.
                        Verificata = True
                        With IstanzaVerifiche.Milano_Trasmittanza
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                VerificheSup += .NrVerificati
                                Verificata = Verificata AndAlso .Verificata
                            End If
                        End With
                        With IstanzaVerifiche.Milano_Sfasamento
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                VerificheSup += .NrVerificati
                                Verificata = Verificata AndAlso .Verificata
                            End If
                        End With
                        With IstanzaVerifiche.Milano_Attenuazione
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                VerificheSup += .NrVerificati
                                Verificata = Verificata AndAlso .Verificata
                            End If
                        End With
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Milano, nrVerifiche, VerificheSup, "")

                Case VERIFICHE_DETRAZIONE.AreaSerramenti
                    If IstanzaVerifiche IsNot Nothing Then
                        ' The window-area comparison is always a single check, passed or failed as
                        ' a whole.
                        nrVerifiche = 1
                        VerificheSup = IIf(IstanzaVerifiche.AreaSerramenti.Verificata, 1, 0)
                        Verificata = IstanzaVerifiche.AreaSerramenti.Verificata
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, nrVerifiche, VerificheSup, "Area totale dei serramenti")

                Case VERIFICHE_DETRAZIONE.EmiliaRomagna
                    If IstanzaVerifiche IsNot Nothing Then
                        ' The building level is one combined check that passes only if both η
                        ' results pass. Per-unit counting adds η_u and η_gn separately, so two
                        ' units with both checks required give 4 checks.
                        If IstanzaVerifiche.Emilia_EtaU.VerificaRichiesta OrElse IstanzaVerifiche.Emilia_EtaGn.VerificaRichiesta Then
                            nrVerifiche = 1
                            VerificheSup = IIf(IstanzaVerifiche.Emilia_EtaU.Verificata AndAlso IstanzaVerifiche.Emilia_EtaGn.Verificata, 1, 0)
                            Verificata = IstanzaVerifiche.Emilia_EtaU.Verificata AndAlso IstanzaVerifiche.Emilia_EtaGn.Verificata

                        Else
                            Verificata = True
                            For Each verifica In IstanzaVerifiche.Emilia_EtaUUI
                                If verifica.VerificaRichiesta Then
                                    nrVerifiche += 1
                                    VerificheSup += IIf(verifica.Verificata, 1, 0)
                                    Verificata = Verificata AndAlso verifica.Verificata
                                End If
                            Next verifica
                            For Each verifica In IstanzaVerifiche.Emilia_EtaGnUI
                                If verifica.VerificaRichiesta Then
                                    nrVerifiche += 1
                                    VerificheSup += IIf(verifica.Verificata, 1, 0)
                                    Verificata = Verificata AndAlso verifica.Verificata
                                End If
                            Next verifica
                        End If
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.EmiliaRomagna, nrVerifiche, VerificheSup, "")

                Case VERIFICHE_DETRAZIONE.Piemonte
                    If IstanzaVerifiche IsNot Nothing Then
                        If IstanzaVerifiche.Piemonte_Trasmittanza.VerificaRichiesta OrElse
                           IstanzaVerifiche.Piemonte_Copertura.VerificaRichiesta Then
                            nrVerifiche = 1
                            ' As for Emilia, the building level passes only when both the
                            ' transmittance and copertura results are verified.
                            VerificheSup = IIf(IstanzaVerifiche.Piemonte_Trasmittanza.Verificata AndAlso IstanzaVerifiche.Piemonte_Copertura.Verificata, 1, 0)
                            Verificata = IstanzaVerifiche.Piemonte_Trasmittanza.Verificata AndAlso IstanzaVerifiche.Piemonte_Copertura.Verificata

                        Else
                            Verificata = True
                            For Each verifica In IstanzaVerifiche.Piemonte_TrasmittanzaUI
                                If verifica.VerificaRichiesta Then
                                    nrVerifiche += 1
                                    VerificheSup += IIf(verifica.Verificata, 1, 0)
                                    Verificata = Verificata AndAlso verifica.Verificata
                                End If
                            Next verifica
                            For Each verifica In IstanzaVerifiche.Piemonte_CoperturaUI
                                If verifica.VerificaRichiesta Then
                                    nrVerifiche += 1
                                    VerificheSup += IIf(verifica.Verificata, 1, 0)
                                    Verificata = Verificata AndAlso verifica.Verificata
                                End If
                            Next verifica
                        End If
                    End If
                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Piemonte, nrVerifiche, VerificheSup, "")

            End Select
            ' The overall flag set above decides how the checklist table is closed.
            ChiudiTabella_CheckList(Verificata)
        End Sub
    End Class
End Namespace
