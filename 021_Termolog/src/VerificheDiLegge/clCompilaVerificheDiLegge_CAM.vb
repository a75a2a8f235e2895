' Builds the report of legal checks for the Criteri Ambientali Minimi in the grid given to the
' constructor, one criterion at a time. Each entry overload stores the criterion, the
' certification GUID and the progress controls. The first one also runs
' clCalcolaVerificheDiLegge_CAM to get a clVerificheLeggeCAM, while the second takes one already
' computed. Both then hand off to the inherited ScriviVerificheDiLegge(True). The ScriviVerifiche
' override picks a writer by criterion, and each writer adds a title, a checklist summary, detail
' tables from the CENED2 and law-90 result sets, and a closing list of failures.
Imports System.Windows.Forms
Imports TERMOLOG.CAM
Imports TERMOLOG.CAM.clCAM

Imports TERMOLOG.Archivi.clProgetto


Namespace VerificheDiLegge
    ''' <summary>
    ''' CalcolaVerifiche and ScriviVerifiche are the two overrides here. Every other member is
    ''' either an entry point or a private writer reached from ScriviVerifiche, and they all share
    ''' the fields TipoVerifica and IstanzaVerifiche.
    ''' </summary>
    Public Class clCompilaVerificheDiLegge_CAM
        Inherits clCompilaVerificheDiLegge

        ''' <summary>
        ''' Holds the criterion being processed. Both entry overloads set it before anything else,
        ''' and CalcolaVerifiche, the ScriviVerifiche dispatch and the checklist all read it. It
        ''' must therefore be assigned before any calculation or writing starts.
        ''' </summary>
        Dim TipoVerifica As CRITERI_CAM


        ''' <summary>
        ''' Passes the grid by reference to the base constructor. Several writers below check its
        ''' runtime type before using calls that only a specialised grid class offers.
        ''' </summary>
        Sub New(ByRef _Grid_Verifica As clGriglia_Verifiche)
            MyBase.New(_Grid_Verifica)
        End Sub

        ''' <summary>
        ''' Header note shared by the illumination and ventilation detail titles.
        ''' ScriviVerifiche_Top builds the same sentence inline because it appends a second line to
        ''' it.
        ''' </summary>
        Private Const MessaggioCalcoloLocaliOccupati As String = "Il calcolo viene eseguito esclusivamente per i locali modellati graficamente per i quali è stato indicata la regolare occupazione"
        ''' <summary>
        ''' Full path for one criterion: store the criterion and the optional UI controls, compute
        ''' the checks for the given certification, then write them. Both controls may be left as
        ''' Nothing.
        ''' </summary>
        Overloads Sub ScriviVerificheDiLegge(ByVal criterio As CRITERI_CAM, _GUID_Certificazione As String, Optional ByVal progressBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional ByVal lblStato As Label = Nothing)
            ' Any runtime error sends execution to the next statement. So a failed calculation
            ' still reaches the write step, using whatever IstanzaVerifiche holds at that moment.
            On Error Resume Next

            ' Set first, because CalcolaVerifiche passes it on to the calculator.
            TipoVerifica = criterio


            GUID_Certificazione = _GUID_Certificazione
            ' Progress and Stato are read later by CalcolaVerifiche and by the progress calls in
            ' every writer.
            Progress = progressBar
            Stato = lblStato

            CalcolaVerifiche(_GUID_Certificazione)

            ' Writing starts only after CalcolaVerifiche has refreshed IstanzaVerifiche from the
            ' calculator.
            ScriviVerificheDiLegge(True)

        End Sub

        ''' <summary>
        ''' Write-only path for results computed elsewhere: no calculation runs and IstanzaCalcolo
        ''' is left as it is. This overload has no error handler. If Verifiche is Nothing, reading
        ''' its GUID raises and the exception reaches the caller.
        ''' </summary>
        Overloads Sub ScriviVerificheDiLegge(ByVal criterio As CRITERI_CAM, Verifiche As clVerificheLeggeCAM, Optional ByVal progressBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional ByVal lblStato As Label = Nothing)
            TipoVerifica = criterio
            IstanzaVerifiche = Verifiche
            ' The certification GUID is taken from the supplied result set, so it always matches
            ' the set being written.
            GUID_Certificazione = IstanzaVerifiche.GUID_Certificazione
            Progress = progressBar
            Stato = lblStato

            ScriviVerificheDiLegge(True)
        End Sub


        ''' <summary>
        ''' Created lazily by CalcolaVerifiche and kept for later calls on the same object.
        ''' </summary>
        Private IstanzaCalcolo As clCalcolaVerificheDiLegge_CAM
        ''' <summary>
        ''' Result set read by every writer. When it is Nothing, the checklist writes rows with zero
        ''' counts and the detail writers stop after their headers.
        ''' </summary>
        Private IstanzaVerifiche As clVerificheLeggeCAM

        ''' <summary>
        ''' Quantity take-off, read only by ScriviTabella_MATERIALI. If it is left as Nothing, the
        ''' materials table is skipped without any message.
        ''' </summary>
        Public Property Computo As Termolog.Itaca.clComputo

        ''' <summary>
        ''' Builds the calculator only on the first call, passing ProgettoCorrente, FolderTemp and
        ''' Edificio to its constructor at that time. Later calls reuse the same instance.
        ''' _GUID_Scenario is accepted for the override but not used.
        ''' </summary>
        Protected Overrides Sub CalcolaVerifiche(_GUID_Certificazione As String, Optional _GUID_Scenario As String = "")
            On Error Resume Next

            If IstanzaCalcolo Is Nothing Then
                IstanzaCalcolo = New clCalcolaVerificheDiLegge_CAM(ProgettoCorrente, FolderTemp, Edificio)
            End If

            ' The third argument is True exactly when no progress bar was supplied, so the
            ' calculator is told whether visual progress exists.
            IstanzaCalcolo.CalcolaVerificheDiLegge(_GUID_Certificazione, TipoVerifica, Progress Is Nothing, Progress, Stato)
            ' Replaces the result set with the calculator's output, overwriting anything an
            ' earlier call or the second entry overload left behind.
            IstanzaVerifiche = IstanzaCalcolo.VerificheLeggeCAM
        End Sub

        ''' <summary>
        ''' Writes the common title and intervention line, then dispatches on TipoVerifica. A
        ''' criterion with no Case branch gets only those two header lines.
        ''' </summary>
        Protected Overrides Sub ScriviVerifiche()
            On Error Resume Next

            Grid_Verifica.Titolo(My.Resources.Verifiche_di_legge_secondo & "Criteri Ambientali Minimi - " & Criterio_Codice_Titolo(TipoVerifica))


            ' The intervention type of the current project is written as a comment line with the
            ' fixed suffix " - NZEB", whatever the criterion.
            Grid_Verifica.Tabella_Commento(My.Resources.Tipo_di_intervento & Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(ProgettoCorrente.TipoIntervento_Legge90) & " - NZEB")

            ' The global flag StoVerificandoCAM wraps the whole dispatch. Errors resume at the
            ' next statement and this method has no early exit, so the reset at the end is reached
            ' after every branch.
            Archivi.ClGlobal.prog.StoVerificandoCAM = True

            Select Case TipoVerifica

                ' These eight criteria can report either one result set or one set per unit. The
                ' other criteria go straight to a dedicated writer.
                Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Approvvigionamento_2_3_3, CRITERI_CAM.Termoigrometrico_2_3_5_7, CRITERI_CAM.Prestazione_DRM_2_4_2, CRITERI_CAM.Approvvigionamento_2_3_7, CRITERI_CAM.Solare_2_4_8, CRITERI_CAM.Aria_2_4_9, CRITERI_CAM.Termoigrometrico_2_4_6

                    ' Single-set mode applies when there is no per-unit list. The writer gets
                    ' checklist=True, so it writes its own checklist and its own failure summary.
                    If IstanzaVerifiche Is Nothing OrElse IstanzaVerifiche.IstanzaVerificheUI90 Is Nothing Then

                        Select Case TipoVerifica

                            Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Prestazione_DRM_2_4_2
                                ' Prestazione_DRM_2_3_2 and Prestazione_DRM_2_4_2 share one
                                ' writer. The checklist tells them apart by which rows it lists.
                                ScriviVerifiche_Prestazione(True)

                            Case CRITERI_CAM.Approvvigionamento_2_3_3, CRITERI_CAM.Approvvigionamento_2_3_7
                                ScriviVerifiche_Approvvigionamento(True)

                            Case CRITERI_CAM.Termoigrometrico_2_3_5_7, CRITERI_CAM.Aria_2_4_9, CRITERI_CAM.Termoigrometrico_2_4_6
                                ScriviVerifiche_Termoigrometrico(True)

                            Case CRITERI_CAM.Solare_2_4_8
                                ScriviVerifiche_Solare_ggl_sh(True)

                        End Select

                    Else
                        ' Per-unit mode. The checklist is written once for the whole result set,
                        ' and every writer in the loop runs with checklist=False so it adds only
                        ' detail tables.
                        ScriviVerifiche_CheckList_CAM()
                        ' Collects the names of units whose result set is not verified. These
                        ' names make up the final summary instead of the individual failed checks.
                        Dim NonVerificati As New List(Of String)

                        ' If the list exists but is empty, the loop does nothing and the summary
                        ' below is written with no unit names.
                        For Each istanzaUI In IstanzaVerifiche.IstanzaVerificheUI90
                            ' Points IstanzaVerifiche90 at the current unit's set, because every
                            ' detail writer reads IstanzaVerifiche90. GUID_Certificazione is
                            ' switched too, so UtenzaCertificazioneCorrente below names this unit.
                            IstanzaVerifiche.IstanzaVerifiche90 = istanzaUI
                            GUID_Certificazione = istanzaUI.GUID_Certificazione

                            Select Case TipoVerifica

                                Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Prestazione_DRM_2_4_2
                                    ScriviVerifiche_Prestazione(False)

                                Case CRITERI_CAM.Approvvigionamento_2_3_3, CRITERI_CAM.Approvvigionamento_2_3_7
                                    ScriviVerifiche_Approvvigionamento(False)

                                Case CRITERI_CAM.Termoigrometrico_2_3_5_7, CRITERI_CAM.Aria_2_4_9, CRITERI_CAM.Termoigrometrico_2_4_6
                                    ScriviVerifiche_Termoigrometrico(False)

                                Case CRITERI_CAM.Solare_2_4_8
                                    ScriviVerifiche_Solare_ggl_sh(False)

                            End Select

                            ' Uses the unit's overall Verificato flag rather than counting rows.
                            ' Example: with three units where only the second fails, NonVerificati
                            ' ends with one name.
                            If Not istanzaUI.Verificato Then
                                NonVerificati.Add(UtenzaCertificazioneCorrente(GUID_Certificazione))
                            End If

                        Next

                        ' Detaches the last unit's set and empties errori_verifiche. The summary
                        ' written next therefore lists failing units rather than whatever the
                        ' per-unit passes collected.
                        IstanzaVerifiche.IstanzaVerifiche90 = Nothing
                        errori_verifiche.Clear()


                        For Each Non In NonVerificati
                            AggiungiElementoNonVerificato(Non)
                        Next

                        ScriviVerificheNegative()
                    End If


                Case CRITERI_CAM.Prestazione_Top_2_3_2, CRITERI_CAM.Prestazione_Top_2_4_2
                    ' Both Top criteria share one writer. The flag is True only for 2.4.2, which
                    ' changes the messages and the reference period and adds the checklist and
                    ' summary.
                    ScriviVerifiche_Top(TipoVerifica = CRITERI_CAM.Prestazione_Top_2_4_2)
                Case CRITERI_CAM.Illuminazione_2_3_5_1, CRITERI_CAM.Illuminazione_2_4_7
                    ScriviVerifiche_Illuminazione()
                Case CRITERI_CAM.Ventilazione_2_3_5_2, CRITERI_CAM.Ventilazione_2_4_5
                    ScriviVerifiche_Ventilazione()
                Case CRITERI_CAM.Solare_2_3_5_3
                    ScriviVerifiche_Solare()

                Case CRITERI_CAM.Disassemblabilità_2_4_1, CRITERI_CAM.Disassemblabilità_2_4_14
                    ScriviVerifiche_Disassemblabilita()

            End Select

            Archivi.ClGlobal.prog.StoVerificandoCAM = False

        End Sub

        ''' <summary>
        ''' Writes the energy-performance details in a fixed order: inertia, structure
        ''' transmittance, H'T, summer solar area, Ep, Eta, Cip. At each step the CENED2 result is
        ''' written first, and the law-90 result follows when both exist.
        ''' </summary>
        Private Sub ScriviVerifiche_Prestazione(ByVal checklist As Boolean)
            On Error Resume Next

            ' The argument equals the number of AvanzaStatus calls on the full path, which is nine
            ' here. Change both together when adding or removing a step.
            ResetStatus(9)
            Grid_Verifica.Titolo("DETTAGLIO - " & NomeUI)
            AvanzaStatus()

            ' checklist is False in per-unit mode, because ScriviVerifiche has already written the
            ' checklist once for all units.
            If checklist Then ScriviVerifiche_CheckList_CAM()

            ' With no results, only the title appears (plus the zero-count checklist in single-set
            ' mode). The failure summary at the end is not written either.
            If IstanzaVerifiche Is Nothing Then Exit Sub


            AvanzaStatus(My.Resources.Inerzia_termica)
            ScriviVerifiche_Inerzia()
            AvanzaStatus(My.Resources.Trasmittanza_strutture0)
            ScriviVerifica_TrasmittanzaPerTipologia()
            AvanzaStatus("H'T")
            ScriviVerifica_HprimoT()
            AvanzaStatus(My.Resources.Area_solare_estiva_equivalente)
            ScriviVerifica_ASolEst_ASupUtile()
            AvanzaStatus("Ep")
            ScriviVerifiche_Ep()
            AvanzaStatus("Eta")
            ScriviVerifiche_Eta()
            AvanzaStatus("Cip")
            ScriviVerifica_Cip()

            AvanzaStatus()

            If checklist Then ScriviVerificheNegative()
        End Sub

        ''' <summary>
        ''' Writes the thermal-inertia table from each source present. The law-90 table gets an
        ''' extra note built from the constant LIMITE_Legge90_Irradianza_Solare_Massima_Estiva.
        ''' </summary>
        Private Sub ScriviVerifiche_Inerzia()
            On Error Resume Next

            'Un tempo -prima del 90- usava normale
            'ma verificava solo 4 su 7 componenti che contribuiscono al raffreddamento dell’ambiente interno (tetto- serramenti- partizioni orizzontali esterni
            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then

                Dim Inerzia As clVerificaDoppia = IstanzaVerifiche.IstanzaVerificheCENED2.InerziaTermica

                ' A VerificaRichiesta of False means the check does not apply, and no table is
                ' written at all.
                If Inerzia.VerificaRichiesta Then
                    ScriviTabella_Verifica(Inerzia.ElementiVerificati, My.Resources.VERIFICA_INERZIA_ELEMENTI_OPAC)
                End If

                Inerzia = Nothing
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then

                Dim Inerzia As clVerificaDoppia = IstanzaVerifiche.IstanzaVerifiche90.InerziaTermica

                If Inerzia.VerificaRichiesta Then
                    ScriviTabella_Verifica(Inerzia.ElementiVerificati, My.Resources.VERIFICA_DELL_INERZIA_TERMICA, My.Resources.Per_tutte_le_zone_climatiche_a & Archivi.md_VerificheDiLegge.LIMITE_Legge90_Irradianza_Solare_Massima_Estiva & My.Resources._W_m_è_obbligatorio_il_rispett)
                End If

                Inerzia = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Delegates transmittance by structure type to the inherited overload once per source
        ''' present: CENED2 first, then law 90.
        ''' </summary>
        Private Overloads Sub ScriviVerifica_TrasmittanzaPerTipologia()
            On Error Resume Next

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then

                ScriviVerifica_TrasmittanzaPerTipologia(IstanzaVerifiche.IstanzaVerificheCENED2.TrasmittanzaStrutture)
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then
                ScriviVerifica_TrasmittanzaPerTipologia(IstanzaVerifiche.IstanzaVerifiche90.TrasmittanzaStrutture)
            End If

        End Sub
        ''' <summary>
        ''' Same pattern for H'T: one inherited call per source present, CENED2 first.
        ''' </summary>
        Private Overloads Sub ScriviVerifica_HprimoT()
            On Error Resume Next

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then
                ScriviVerifica_HprimoT(IstanzaVerifiche.IstanzaVerificheCENED2.HprimoT)
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then
                ScriviVerifica_HprimoT(IstanzaVerifiche.IstanzaVerifiche90.HprimoT)
            End If
        End Sub
        ''' <summary>
        ''' Same pattern for the summer equivalent solar area against the useful floor area.
        ''' </summary>
        Private Overloads Sub ScriviVerifica_ASolEst_ASupUtile()
            On Error Resume Next

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then
                ScriviVerifica_ASolEst_ASupUtile(IstanzaVerifiche.IstanzaVerificheCENED2.ASolEst)
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then
                ScriviVerifica_ASolEst_ASupUtile(IstanzaVerifiche.IstanzaVerifiche90.ASolEst)
            End If
        End Sub
        ''' <summary>
        ''' Writes the three Ep indices. On the CENED2 side, a missing ElementiVerificati array
        ''' means the full calculation was not run. Three titles carrying
        ''' MessaggioCalcoloCompletoCENED2 then take the place of the tables.
        ''' </summary>
        Private Sub ScriviVerifiche_Ep()
            On Error Resume Next
            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then

                Dim Ep As clVerifica = IstanzaVerifiche.IstanzaVerificheCENED2.Ep

                If Ep.VerificaRichiesta Then
                    If Ep.ElementiVerificati Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.INDICE_DI_PRESTAZIONE_TERMICA_, MessaggioCalcoloCompletoCENED2)
                        Grid_Verifica.Tabella_Titolo(My.Resources.INDICE_DI_PRESTAZIONE_TERMICA_0, MessaggioCalcoloCompletoCENED2)
                        Grid_Verifica.Tabella_Titolo(My.Resources.INDICE_DI_PRESTAZIONE_GLOBALE_, MessaggioCalcoloCompletoCENED2)
                    Else
                        ' Elements 0 to 2 are read by position. If there are fewer elements, each
                        ' missing read raises and Resume Next skips that call.
                        ScriviVerifica_Ep(Ep.ElementiVerificati(0))
                        ScriviVerifica_Ep(Ep.ElementiVerificati(1))
                        ScriviVerifica_Ep(Ep.ElementiVerificati(2))
                    End If

                End If

                Ep = Nothing
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then

                Dim Ep As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Ep

                If Ep.VerificaRichiesta Then
                    ' On the law-90 side ElementiVerificati is used as it is, with no title-only
                    ' fallback. A Nothing array makes all three calls raise, and each one is
                    ' skipped.
                    ScriviVerifica_Ep(Ep.ElementiVerificati(0))
                    ScriviVerifica_Ep(Ep.ElementiVerificati(1))
                    ScriviVerifica_Ep(Ep.ElementiVerificati(2))
                End If

                Ep = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Writes the seasonal-efficiency table. Both branches can add the generator-replacement
        ''' note under the same three project conditions.
        ''' </summary>
        Private Sub ScriviVerifiche_Eta()
            On Error Resume Next

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then

                Dim Eta As clVerifica = IstanzaVerifiche.IstanzaVerificheCENED2.Eta

                If Eta.VerificaRichiesta Then
                    ' A missing array on the CENED2 side writes only a title with
                    ' MessaggioCalcoloCompletoCENED2.
                    If Eta.ElementiVerificati Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.EFFICIENZA_MEDIA_STAGIONALE, MessaggioCalcoloCompletoCENED2)

                    Else
                        Dim sostituzione_generatore = ""
                        ' The note is added when the intervention is Impianti, or when it is
                        ' Involucro_Impianti or Su_richiesta_dimensionale with
                        ' boolSostituzione_Generatore set. Example: Involucro_Impianti with the
                        ' flag False leaves the note empty.
                        If ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Impianti OrElse
                            (ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Involucro_Impianti AndAlso ProgettoCorrente.boolSostituzione_Generatore) OrElse
                            (ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Su_richiesta_dimensionale AndAlso ProgettoCorrente.boolSostituzione_Generatore) Then
                            sostituzione_generatore = "In caso di sola sostituzione del generatore di calore, le verifiche di efficienza media stagionale non sono richieste e si intendono rispettate se l’efficienza dei nuovi generatori è superiore al limite normativo."
                        End If
                        ScriviTabella_Verifica(Eta.ElementiVerificati, My.Resources.EFFICIENZA_MEDIA_STAGIONALE, sostituzione_generatore)
                    End If
                End If

                Eta = Nothing
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then

                Dim sostituzione_generatore = ""
                If ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Impianti OrElse
                    (ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Involucro_Impianti AndAlso ProgettoCorrente.boolSostituzione_Generatore) OrElse
                    (ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Su_richiesta_dimensionale AndAlso ProgettoCorrente.boolSostituzione_Generatore) Then
                    sostituzione_generatore = "In caso di sola sostituzione del generatore di calore, le verifiche di efficienza media stagionale non sono richieste e si intendono rispettate se l’efficienza dei nuovi generatori è superiore al limite normativo."
                End If

                Dim Eta As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Eta

                If Eta.VerificaRichiesta Then
                    Dim tabella_titolo_aggiuntivo As String = String.Empty
                    ' A limit of zero or below in the first row adds a hint to rerun the full
                    ' calculation. The hint goes after the generator note, on a new line.
                    If Eta.ElementiVerificati(0).Limite <= 0 Then tabella_titolo_aggiuntivo = vbNewLine & "Il valore limite di verifica risulta nullo. Se hai effettuato solo il calcolo delle verifiche potrebbe essere necessario rieseguire anche il calcolo completo"
                    ScriviTabella_Verifica(Eta.ElementiVerificati, My.Resources.EFFICIENZA_MEDIA_STAGIONALE, sostituzione_generatore & tabella_titolo_aggiuntivo)
                End If

                Eta = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Delegates the Cip table to the inherited overload, once per source present.
        ''' </summary>
        Private Overloads Sub ScriviVerifica_Cip()
            On Error Resume Next
            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then
                ScriviVerifica_Cip(IstanzaVerifiche.IstanzaVerificheCENED2.Cip)
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then
                ScriviVerifica_Cip(IstanzaVerifiche.IstanzaVerifiche90.Cip)
            End If
        End Sub

        ''' <summary>
        ''' Writes the renewable-supply checks, Dlgs 28 first and then Dlgs 199. ResetStatus(4)
        ''' matches the four AvanzaStatus calls on the full path.
        ''' </summary>
        Private Sub ScriviVerifiche_Approvvigionamento(ByVal checklist As Boolean)
            On Error Resume Next

            ResetStatus(4)
            Grid_Verifica.Titolo("DETTAGLIO - " & NomeUI)
            AvanzaStatus()

            If checklist Then ScriviVerifiche_CheckList_CAM()

            If IstanzaVerifiche Is Nothing Then Exit Sub

            AvanzaStatus("Dlgs 28")
            ScriviVerifiche_Dlgs_28()
            AvanzaStatus("Dlgs 199")
            ScriviVerifiche_Dlgs_199()

            AvanzaStatus()

            If checklist Then ScriviVerificheNegative()
        End Sub
        ''' <summary>
        ''' Writes up to four Dlgs 28 tables: QrW, QrGL, Phv and Epi. Epi is the alternative check
        ''' for when the other three cannot be met, as its table title states. Each table is written
        ''' only when its check is required.
        ''' </summary>
        Private Sub ScriviVerifiche_Dlgs_28()
            On Error Resume Next

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then

                Dim QrW As clVerifica = IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_QrW

                If QrW.VerificaRichiesta Then
                    ' On the CENED2 side, a missing array or an empty first element is treated as
                    ' "full calculation not run". A title with MessaggioCalcoloCompletoCENED2 is
                    ' written instead of the table.
                    If QrW.ElementiVerificati Is Nothing OrElse QrW.ElementiVerificati(0) Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, MessaggioCalcoloCompletoCENED2)
                    Else
                        ScriviTabella_Verifica(QrW.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_PER_LA_P)
                    End If
                End If

                QrW = Nothing

                Dim QrGL As clVerifica = IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_QrGL

                If QrGL.VerificaRichiesta Then
                    If QrGL.ElementiVerificati Is Nothing OrElse QrGL.ElementiVerificati(0) Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, MessaggioCalcoloCompletoCENED2)
                    Else
                        ScriviTabella_Verifica(QrGL.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_DEI_CONS)
                    End If
                End If

                QrGL = Nothing

                Dim Phv As clVerifica = IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_Phv

                If Phv.VerificaRichiesta Then
                    If Phv.ElementiVerificati Is Nothing OrElse Phv.ElementiVerificati(0) Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, MessaggioCalcoloCompletoCENED2)
                    Else
                        ScriviTabella_Verifica(Phv.ElementiVerificati, My.Resources.POTENZA_MINIMA_INSTALLATA_PER_)
                    End If
                End If

                Phv = Nothing

                Dim Epi As clVerifica = IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_Epi

                If Epi.VerificaRichiesta Then
                    If Epi.ElementiVerificati Is Nothing OrElse Epi.ElementiVerificati(0) Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, MessaggioCalcoloCompletoCENED2)
                    Else
                        ' This subtitle explains that Epi applies only when the other three checks
                        ' are technically impossible.
                        Dim Epi_titolo = "Verifica richiesta nei casi di impossibilità tecnica (da giustificare in relazione tecnica) a soddisfare le precedenti tre verifiche"
                        ScriviTabella_Verifica(Epi.ElementiVerificati, My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, Epi_titolo)

                        ' When the Epi alternative passes, each of Phv, QrGL and QrW that was
                        ' required and failed triggers one RimuoviElementoNonVerificato(1) call,
                        ' so the alternative offsets those failures. Example: QrW failed, QrGL
                        ' passed and Phv not required gives one call.
                        If Epi.Verificata Then
                            If IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_Phv.VerificaRichiesta AndAlso
                        Not IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_Phv.Verificata Then
                                RimuoviElementoNonVerificato(1)
                            End If
                            If IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_QrGL.VerificaRichiesta AndAlso
                        Not IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_QrGL.Verificata Then
                                RimuoviElementoNonVerificato(1)
                            End If
                            If IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_QrW.VerificaRichiesta AndAlso
                        Not IstanzaVerifiche.IstanzaVerificheCENED2.Dlgs_28_QrW.Verificata Then
                                RimuoviElementoNonVerificato(1)
                            End If
                        End If
                    End If
                End If

                Epi = Nothing
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then

                Dim QrW As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_QrW

                If QrW.VerificaRichiesta Then
                    Dim tabella_commento = ""
                    ' In Emilia-Romagna, a note about the 40 litres/day exemption is added under
                    ' the QrW table. This happens for Ristrutt_Rilevante, or for
                    ' Su_richiesta_dimensionale when the global boolIntervento_Coinvolge_Impianto
                    ' is set.
                    If ProgettoCorrente.IsEmiliaRomagna Then
                        If ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Ristrutt_Rilevante OrElse
                           (ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Su_richiesta_dimensionale AndAlso Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto) Then
                            tabella_commento = "Il requisito non si applica nel caso di edifici esistenti il cui consumo standard di acqua calda sanitaria sia minore di 40 litri/giorno"
                        End If
                    End If

                    ScriviTabella_Verifica(QrW.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_PER_LA_P, tabella_commento)
                End If

                QrW = Nothing

                Dim QrGL As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_QrGL
                ' The law-90 tables are written directly from ElementiVerificati. The title-only
                ' fallback is used only on the CENED2 side.
                If QrGL.VerificaRichiesta Then ScriviTabella_Verifica(QrGL.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_DEI_CONS)

                QrGL = Nothing

                Dim Phv As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_Phv
                If Phv.VerificaRichiesta Then ScriviTabella_Verifica(Phv.ElementiVerificati, My.Resources.POTENZA_MINIMA_INSTALLATA_PER_)

                Phv = Nothing

                Dim Epi As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_Epi

                If Epi.VerificaRichiesta Then
                    Dim Epi_titolo = "Verifica richiesta nei casi di impossibilità tecnica (da giustificare in relazione tecnica) a soddisfare le precedenti tre verifiche"
                    ScriviTabella_Verifica(Epi.ElementiVerificati, My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, Epi_titolo)

                    If Epi.Verificata Then
                        ' Same offsetting as on the CENED2 side: one removal for each of Phv, QrGL
                        ' and QrW that was required and failed.
                        If IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_Phv.VerificaRichiesta AndAlso Not IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_Phv.Verificata Then RimuoviElementoNonVerificato(1)
                        If IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_QrGL.VerificaRichiesta AndAlso Not IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_QrGL.Verificata Then RimuoviElementoNonVerificato(1)
                        If IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_QrW.VerificaRichiesta AndAlso Not IstanzaVerifiche.IstanzaVerifiche90.Dlgs_28_QrW.Verificata Then RimuoviElementoNonVerificato(1)

                    End If
                End If

                Epi = Nothing

            End If
        End Sub
        ''' <summary>
        ''' Dlgs 199 results exist only on the law-90 side. The CENED2 block is empty, so a set with
        ''' only CENED2 results writes nothing here.
        ''' </summary>
        Private Sub ScriviVerifiche_Dlgs_199()
            On Error Resume Next

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then

            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then

                Dim QrW As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_QrW

                If QrW.VerificaRichiesta Then
                    ' Same Emilia-Romagna exemption note as for Dlgs 28, under the same
                    ' intervention conditions.
                    Dim tabella_commento = String.Empty
                    If ProgettoCorrente.IsEmiliaRomagna Then
                        If ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Ristrutt_Rilevante OrElse
                           (ProgettoCorrente.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Su_richiesta_dimensionale AndAlso Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto) Then
                            tabella_commento = "Il requisito non si applica nel caso di edifici esistenti il cui consumo standard di acqua calda sanitaria sia minore di 40 litri/giorno"
                        End If
                    End If

                    ScriviTabella_Verifica(QrW.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_PER_LA_P, tabella_commento)
                End If

                QrW = Nothing

                Dim QrGL As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_QrGL

                If QrGL.VerificaRichiesta Then
                    ScriviTabella_Verifica(QrGL.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_DEI_CONS)
                End If

                QrGL = Nothing

                Dim Phv As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_Phv

                If Phv.VerificaRichiesta Then
                    Dim tabella_titolo_aggiuntivo As String = String.Empty
                    ' A power limit of exactly zero in the first row adds a hint to fill in the
                    ' floor-plan area in the solar panel data.
                    If Phv.ElementiVerificati(0).Limite = 0 Then tabella_titolo_aggiuntivo = "In caso di valore limite di potenza installata nullo è necessario compilare il dato di superficie in pianta all’interno del pannello solare"
                    ScriviTabella_Verifica(Phv.ElementiVerificati, My.Resources.POTENZA_MINIMA_INSTALLATA_PER_, tabella_titolo_aggiuntivo)
                End If

                Phv = Nothing

                Dim Epi As clVerifica = IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_Epi

                If Epi.VerificaRichiesta Then
                    Dim Epi_titolo = "Verifica richiesta nei casi di impossibilità tecnica (da giustificare in relazione tecnica) a soddisfare le precedenti tre verifiche"
                    ' An Epi limit of zero or below replaces the explanatory subtitle with
                    ' MessaggioCalcoloCompleto.
                    If Epi.ElementiVerificati(0).Limite <= 0 Then Epi_titolo = MessaggioCalcoloCompleto
                    ' Reuses the Dlgs 28 title resource and swaps its decree reference by string
                    ' replacement. The resource text must contain that exact substring, or the
                    ' title keeps the old reference.
                    ScriviTabella_Verifica(Epi.ElementiVerificati, My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_.Replace("28/2011", "199/2021"), Epi_titolo)

                    ' If Epi passes, each required but failed Dlgs 199 check among Phv, QrGL and
                    ' QrW gets one removal call.
                    If Epi.Verificata Then
                        If IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_Phv.VerificaRichiesta AndAlso Not IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_Phv.Verificata Then RimuoviElementoNonVerificato(1)
                        If IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_QrGL.VerificaRichiesta AndAlso Not IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_QrGL.Verificata Then RimuoviElementoNonVerificato(1)
                        If IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_QrW.VerificaRichiesta AndAlso Not IstanzaVerifiche.IstanzaVerifiche90.Dlgs_199_QrW.Verificata Then RimuoviElementoNonVerificato(1)
                    End If
                End If

                Epi = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Writes the operative-temperature check per room. With decreto2022 True (criterion 2.4.2)
        ''' it writes one aggregated table from TemperaturaOperanteLocali2022, plus the checklist
        ''' and summary. With False (2.3.2) it writes one table per room from
        ''' TemperaturaOperanteLocali and records failures without a summary.
        ''' </summary>
        Private Sub ScriviVerifiche_Top(ByVal decreto2022 As Boolean)
            On Error Resume Next

            ' Three steps, matching the three AvanzaStatus calls below.
            ResetStatus(3)

            Dim Messaggio = "Il calcolo viene eseguito esclusivamente per i locali modellati graficamente per i quali è stato indicata la regolare occupazione" & vbNewLine & "Verifica alternativa alla capacità termica areica interna periodica (Cip)"

            If decreto2022 Then
                ' For 2.4.2 the header says only rooms in zones with a defined use profile are
                ' counted, and names the alternative checks this one replaces.
                Messaggio = "Il calcolo viene eseguito esclusivamente per i locali delle zone in cui è stato definito un profilo d’uso" & vbNewLine & "Verifica alternativa a massa superficiale e/o trasmittanza termica periodica Yie"
            End If

            ' The title is written before the result and grid checks, so it appears even when the
            ' method exits early.
            Grid_Verifica.Titolo("DETTAGLIO", Messaggio)

            ' The per-room list is needed for both criteria, including 2.4.2, because the
            ' reference values are read from its first element.
            If IstanzaVerifiche Is Nothing OrElse IstanzaVerifiche.TemperaturaOperanteLocali Is Nothing Then Exit Sub

            ' Tabella_Trif and the Top-specific table calls need clGriglia_VerificheTop. Any other
            ' grid type exits here, and a message box appears only when isLogicalInterno is True.
            If Not TypeOf Grid_Verifica Is clGriglia_VerificheTop Then
                If Strumenti.Programma.isLogicalInterno() Then MsgBox("Grid_Verifica deve essere di tipo clGriglia_VerificheTop!", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
            End If


            AvanzaStatus()

            If decreto2022 Then ScriviVerifiche_CheckList_CAM()

            AvanzaStatus(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Top))

            With CType(Grid_Verifica, clGriglia_VerificheTop)
                Dim Hlim, Hacc As Single
                ' An empty room list yields a single row with Verificato=False and
                ' VerificaOK=True. Its description is added to the non-verified list, so the
                ' missing data counts as a failure.
                If IstanzaVerifiche.TemperaturaOperanteLocali.Count = 0 Then
                    .Tabella_Titolo(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Top).ToUpper)
                    .Tabella_Intestazione_Verifica()
                    Dim Riga As New clGriglia_Verifiche.E_RIGA_VERIFICA

                    If decreto2022 Then
                        Riga.Descrizione = "Non sono presenti profili d’uso o non sono state specificate ore di occupazione"
                    Else
                        Riga.Descrizione = "Non sono presenti locali modellati graficamente o con regolare occupazione"
                    End If

                    Riga.Um = "-"
                    Riga.Verificato = False 'non è stato indicato DATA_INIZIO_ESTATE_DATE e DATA_FINE_ESTATE_DATE oppure....
                    Riga.VerificaOK = True
                    .Tabella_Riga_Verifica(Riga)
                    .Tabella_Chiusura_Verifica()

                    AggiungiElementoNonVerificato(Riga.Descrizione)
                Else
                    ' Hlim and Hacc come from fields 2 and 3 of the first room's pipe-separated
                    ' Tag, read with Val. Example: "x|y|1.5|2" gives 1.5 and 2. A non-numeric
                    ' field gives 0, and a Tag with fewer fields raises, leaving the value at 0.
                    Hlim = Val(IstanzaVerifiche.TemperaturaOperanteLocali(0).Tag.Split("|")(2))
                    Hacc = Val(IstanzaVerifiche.TemperaturaOperanteLocali(0).Tag.Split("|")(3))
                    If decreto2022 Then
                        ' The 2022 period header is built from two fixed dates formatted as day
                        ' and month only, so the year does not appear in the text.
                        .Tabella_Trif(String.Format("dal {0} al {1}", New Date(2010, 6, 20).ToString("dd MMMM"), New Date(2010, 9, 21).ToString("dd MMMM")), Hlim, Hacc)
                    Else
                        ' The 2.3.2 criterion shows the Data of the first room instead of a fixed
                        ' period.
                        .Tabella_Trif(IstanzaVerifiche.TemperaturaOperanteLocali(0).Data.ToString("dd MMMM"), Hlim, Hacc)

                    End If

                    If decreto2022 Then
                        If IstanzaVerifiche.TemperaturaOperanteLocali2022.VerificaRichiesta Then
                            ' Writes a single table for all rooms, labelled by unit, zone and
                            ' room, with no title or subtitle.
                            ScriviTabella_Verifica(IstanzaVerifiche.TemperaturaOperanteLocali2022.ElementiVerificati, String.Empty, String.Empty, "Unità - Zona - Locale")
                        End If
                    Else
                        For Each locvent In IstanzaVerifiche.TemperaturaOperanteLocali
                            If Not locvent.VerificaRichiesta Then Continue For 'non verificato perchè non è stato indicato DATA_INIZIO_ESTATE_DATE e DATA_FINE_ESTATE_DATE

                            ScriviTabella_VerificaTop(locvent.ElementiVerificati, locvent.Descrizione)
                            ' Failures are recorded per room, using the room's description.
                            If Not locvent.Verificata Then AggiungiElementoNonVerificato(locvent.Descrizione)
                        Next
                    End If
                End If

            End With

            AvanzaStatus()

            ' Only 2.4.2 ends with the failure summary, matching the checklist it opened.
            If decreto2022 Then ScriviVerificheNegative()


        End Sub
        ''' <summary>
        ''' Writes the daylight factor (Fld) and natural illuminance (Lux) per unit. The checklist
        ''' is always written first and the failure summary last.
        ''' </summary>
        Private Sub ScriviVerifiche_Illuminazione()
            On Error Resume Next

            ResetStatus(4)
            Grid_Verifica.Titolo("DETTAGLIO - " & NomeUI, MessaggioCalcoloLocaliOccupati)
            AvanzaStatus()
            ScriviVerifiche_CheckList_CAM()
            If IstanzaVerifiche Is Nothing Then Exit Sub

            AvanzaStatus(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Fld))

            ' The Fld title is written only when there are entries, so an empty list writes
            ' nothing for that section.
            If IstanzaVerifiche.FattoreLuceDiurnaUI IsNot Nothing AndAlso
                IstanzaVerifiche.FattoreLuceDiurnaUI.Count > 0 Then

                Grid_Verifica.Tabella_Titolo(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Fld).ToUpper)
                For Each Fld In IstanzaVerifiche.FattoreLuceDiurnaUI
                    ScriviVerifica_Fld(Fld)
                Next
            End If

            AvanzaStatus(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Lux))
            ' The Lux title is written whenever the list exists. An empty list then gets a note
            ' that the check applies only to non-residential units.
            If IstanzaVerifiche.IlluminamentoNaturaleUI IsNot Nothing Then
                Dim titoloTabella As String = "La verifica è globalmente positiva se il 50% dei locali dell’unità supera il limite superiore e il 95% dei locali dell’unità supera il limite inferiore"

                Grid_Verifica.Tabella_Titolo(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Lux).ToUpper, titoloTabella)
                If IstanzaVerifiche.IlluminamentoNaturaleUI.Count > 0 Then
                    For Each lux In IstanzaVerifiche.IlluminamentoNaturaleUI
                        ScriviVerifica_Lux(lux)
                    Next
                Else
                    Grid_Verifica.Tabella_Commento("La verifica è richiesta solo per unità immobiliari con destinazione d'uso non residenziale")
                End If

            End If

            AvanzaStatus()

            ScriviVerificheNegative()

        End Sub
        Private Sub ScriviVerifiche_Ventilazione()
            On Error Resume Next

            ' Five steps, matching the five AvanzaStatus calls, including the unlabelled one
            ' before the air-change table.
            ResetStatus(5)

            Grid_Verifica.Titolo("DETTAGLIO - " & NomeUI, MessaggioCalcoloLocaliOccupati)

            ' Rai rows need clGriglia_VerificheRai. Any other grid exits right after the title,
            ' with a message box only when isLogicalInterno is True.
            If Not TypeOf Grid_Verifica Is clGriglia_VerificheRai Then
                If Strumenti.Programma.isLogicalInterno() Then MsgBox("Grid_Verifica deve essere di tipo clGriglia_VerificheRai!", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
            End If


            AvanzaStatus()
            ScriviVerifiche_CheckList_CAM()
            If IstanzaVerifiche Is Nothing Then Exit Sub

            AvanzaStatus(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Rai))
            If IstanzaVerifiche.RapportoAeroIlluminanteUI IsNot Nothing AndAlso
                IstanzaVerifiche.RapportoAeroIlluminanteUI.Count > 0 Then
                Grid_Verifica.Tabella_Titolo(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Rai).ToUpper)
                For Each Rai In IstanzaVerifiche.RapportoAeroIlluminanteUI
                    ScriviVerifica_Rai(Rai)
                Next
            End If

            AvanzaStatus()

            ' The air-change and mechanical-flow table is written only for a non-empty list, with
            ' its title upper-cased.
            If IstanzaVerifiche.RicambiAriaUI IsNot Nothing AndAlso
                IstanzaVerifiche.RicambiAriaUI.Count > 0 Then
                Grid_Verifica.Tabella_Titolo("Ricambi d'aria e portate meccaniche".ToUpper)
                For Each RicambiAria In IstanzaVerifiche.RicambiAriaUI
                    ScriviVerifica_RicambiAria(RicambiAria)
                Next
            End If

            AvanzaStatus(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.VMC_n50))
            If IstanzaVerifiche.VMCn50UI IsNot Nothing AndAlso
                IstanzaVerifiche.VMCn50UI.Count > 0 Then
                Grid_Verifica.Tabella_Titolo(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.VMC_n50).ToUpper & " (rif. par. 2.4.9 Decreto 23-06-2022)", "La verifica è positiva se almeno il valore minimo è raggiunto")
                For Each VMC In IstanzaVerifiche.VMCn50UI
                    ' Entries whose check is not required are skipped. The section title is still
                    ' written when every entry is skipped.
                    If Not VMC.VerificaRichiesta Then Continue For

                    ' The VMC entry's Tag is looked up in Edificio.UnitàImmobiliari, and that
                    ' unit's Nome labels the table. If the lookup yields no unit, reading Nome
                    ' raises and that table is skipped.
                    ScriviTabella_Verifica(VMC.ElementiVerificati, String.Empty, String.Empty, Edificio.UnitàImmobiliari.Find(VMC.Tag).Nome)
                Next
            End If

            AvanzaStatus()
            ScriviVerificheNegative()
        End Sub
        Private Sub ScriviVerifiche_Solare()
            On Error Resume Next

            ResetStatus(2)
            Grid_Verifica.Titolo("DETTAGLIO - " & NomeUI)

            ' The grid type is checked before the results, so a wrong grid exits even when results
            ' exist.
            If Not TypeOf Grid_Verifica Is clGriglia_VerificheSolare Then
                If Strumenti.Programma.isLogicalInterno() Then MsgBox("Grid_Verifica deve essere di tipo clGriglia_VerificheSolare!", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
            End If
            If IstanzaVerifiche Is Nothing Then Exit Sub

            AvanzaStatus(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Trasmissione_Solare))
            If IstanzaVerifiche.TrasmissioneSolare IsNot Nothing AndAlso
                IstanzaVerifiche.TrasmissioneSolare.Count > 0 Then
                Dim Prec = String.Empty
                For Each Fld In IstanzaVerifiche.TrasmissioneSolare
                    If Not Fld.VerificaRichiesta Then Continue For

                    ' A new group header starts whenever Nome changes, and a blank row precedes
                    ' every header except the first. Example: names A, A, B give header A, two
                    ' tables, a blank row, then header B. A, B, A gives three headers, because
                    ' groups are not merged.
                    If Prec <> Fld.Nome Then
                        If Not String.IsNullOrEmpty(Prec) Then
                            Grid_Verifica.aggiungiRiga()
                        End If
                        Prec = Fld.Nome
                        Grid_Verifica.Tabella_Intestazione_Verifica(Fld.Nome)
                    End If

                    ScriviTabella_VerificaSolare(Fld.ElementiVerificati, String.Empty)

                    ' Failures are listed as Tag followed by Descrizione.
                    If Not Fld.Verificata Then AggiungiElementoNonVerificato(Fld.Tag & " - " & Fld.Descrizione)
                Next
            End If

            AvanzaStatus()
        End Sub
        ''' <summary>
        ''' Writes the window solar-transmission check for criterion 2.4.8 from each source present.
        ''' In per-unit mode, checklist is False and only the detail tables are written.
        ''' </summary>
        Private Sub ScriviVerifiche_Solare_ggl_sh(ByVal checklist As Boolean)
            On Error Resume Next
            ResetStatus(3)
            Grid_Verifica.Titolo("DETTAGLIO - " & NomeUI)
            AvanzaStatus()
            If checklist Then ScriviVerifiche_CheckList_CAM()

            If IstanzaVerifiche Is Nothing Then Exit Sub

            AvanzaStatus(My.Resources.Fattore_di_trasmissione_solare0)

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then ScriviVerifica_Finestre_ggl_sh(IstanzaVerifiche.IstanzaVerificheCENED2.TrasmissioneSolare)
            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then ScriviVerifica_Finestre_ggl_sh(IstanzaVerifiche.IstanzaVerifiche90.TrasmissioneSolare)
            AvanzaStatus()
            If checklist Then ScriviVerificheNegative()
        End Sub
        ''' <summary>
        ''' Writes the materials table, then disassemblability, recycled-material content and
        ''' recycled content per component category. ResetStatus(6) matches the six progress steps.
        ''' </summary>
        Private Sub ScriviVerifiche_Disassemblabilita()
            On Error Resume Next

            ResetStatus(6)

            Grid_Verifica.Titolo("DETTAGLIO - " & NomeUI)
            ' ScriviTabella_MATERIALI and the category tables below cast to
            ' clGriglia_VerificheRiciclato without checking, so this test guards them all.
            If Not TypeOf Grid_Verifica Is clGriglia_VerificheRiciclato Then
                If Strumenti.Programma.isLogicalInterno() Then MsgBox("Grid_Verifica deve essere di tipo clGriglia_VerificheRiciclato!", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
            End If

            AvanzaStatus()
            ScriviVerifiche_CheckList_CAM()
            If IstanzaVerifiche Is Nothing Then Exit Sub

            AvanzaStatus(My.Resources.Materiali)
            ScriviTabella_MATERIALI()

            AvanzaStatus(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Disassemblabilita))
            ' Each of the three tables is written only when its check is required.
            If IstanzaVerifiche.Disassemblabilità.VerificaRichiesta Then
                ScriviTabella_VerificaRiciclato(IstanzaVerifiche.Disassemblabilità.ElementiVerificati, Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Disassemblabilita).ToUpper)
            End If

            AvanzaStatus(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Materia_Riciclata))
            If IstanzaVerifiche.MateriaRiciclata.VerificaRichiesta Then
                ' The recycled-material table passes True as the fourth argument, where the
                ' disassemblability call leaves it at its default.
                ScriviTabella_VerificaRiciclato(IstanzaVerifiche.MateriaRiciclata.ElementiVerificati, Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Materia_Riciclata).ToUpper, , True)
            End If

            AvanzaStatus(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Categoria_Riciclata))
            If IstanzaVerifiche.ComponenteRiciclato.VerificaRichiesta Then
                With CType(Grid_Verifica, clGriglia_VerificheRiciclato)
                    .Tabella_Titolo("Contenuto di riciclato per componente edilizio".ToUpper)
                    ' The value -1 means no category table is open yet. Each row's category is the
                    ' integer in field 0 of its pipe-separated Tag.
                    Dim precCategoria As Integer = -1
                    For Each Riga_Rec In IstanzaVerifiche.ComponenteRiciclato.ElementiVerificati
                        ' When the category changes, the open table is closed (but never before
                        ' the first one) and a header from CategoriaCAM_ToString is opened. Rows
                        ' must arrive grouped: categories 1, 1, 2 give two tables, while 1, 2, 1
                        ' gives three.
                        If precCategoria <> CInt(Riga_Rec.Tag.Split("|")(0)) Then
                            If precCategoria >= 0 Then .Tabella_Chiusura_Verifica()
                            precCategoria = CInt(Riga_Rec.Tag.Split("|")(0))
                            .Tabella_Intestazione_Verifica(, Archivi.Elementi.Materiale.CategoriaCAM_ToString(precCategoria))
                        End If

                        ScriviRiga_VerificaRiciclato(Riga_Rec)
                        ' A row counts as a failure only if it is not OK or not verified and its
                        ' Limite is positive. A row with Limite 0 is shown but not listed.
                        If Not Riga_Rec.VerificaOK OrElse Not Riga_Rec.Verificato Then
                            If Riga_Rec.Limite > 0 Then AggiungiElementoNonVerificato(Riga_Rec.Nome)
                        End If
                    Next
                    ' Closes the last category table. With no rows, it runs right after the title
                    ' and closes a table that was never given a header.
                    .Tabella_Chiusura_Verifica()
                End With
            End If

            AvanzaStatus()

            ScriviVerificheNegative()
        End Sub
        ''' <summary>
        ''' Lists each opaque and frame entry of Computo with volume, weight and recycled and
        ''' recyclable share and weight, then adds a total row. The cast relies on the caller's
        ''' grid-type check.
        ''' </summary>
        Private Sub ScriviTabella_MATERIALI()
            On Error Resume Next

            If Computo Is Nothing Then Exit Sub


            With CType(Grid_Verifica, clGriglia_VerificheRiciclato)

                .Tabella_Titolo(My.Resources.MATERIALI0)
                .Tabella_Intestazione_Materiali()

                Dim Riga As clGriglia_VerificheRiciclato.E_RIGA_VERIFICA_MATERIALE

                ' Each dictionary is optional, and a missing one simply adds no rows.
                If Computo.Dizionario_Opache IsNot Nothing Then
                    For Each el In Computo.Dizionario_Opache.Values
                        Riga = New clGriglia_VerificheRiciclato.E_RIGA_VERIFICA_MATERIALE
                        Riga.Descrizione = el.Descrizione

                        Riga.Volume = el.VolumeRound
                        Riga.Peso = el.PesoRound
                        Riga.PercRiciclato = el.IndiceRiciclo
                        Riga.PesoRiciclato = el.PesoRiciclatoRound
                        Riga.PercRiciclabile = el.IndiceRiciclabile
                        Riga.PesoRiciclabile = el.PesoRiciclabileRound
                        Riga.Strutturale = el.Strutturale
                        .Tabella_Riga_Materiale(Riga)
                    Next
                End If

                If Computo.Dizionario_Telai IsNot Nothing Then
                    For Each el In Computo.Dizionario_Telai.Values
                        Riga = New clGriglia_VerificheRiciclato.E_RIGA_VERIFICA_MATERIALE
                        Riga.Descrizione = el.Descrizione

                        Riga.Volume = el.VolumeRound
                        Riga.Peso = el.PesoRound
                        Riga.PercRiciclato = el.IndiceRiciclo
                        Riga.PesoRiciclato = el.PesoRiciclatoRound
                        Riga.PercRiciclabile = el.IndiceRiciclabile
                        Riga.PesoRiciclabile = el.PesoRiciclabileRound
                        Riga.Strutturale = el.Strutturale
                        .Tabella_Riga_Materiale(Riga)
                    Next
                End If

                ' The total row fills only weight, recycled weight and recyclable weight, taken
                ' from Computo's totals with False passed to both total functions. Volume and
                ' percentages stay at their defaults.
                Riga = New clGriglia_VerificheRiciclato.E_RIGA_VERIFICA_MATERIALE
                Riga.Descrizione = My.Resources.Totale
                Riga.Peso = Computo.PesoOpache
                Riga.PesoRiciclato = Computo.PesoRiciclatoOpache(False)
                Riga.PesoRiciclabile = Computo.PesoOpacheSeRiciclabile(False)

                ' The second argument True sets the total row apart from the item rows, and the
                ' table is closed right after it.
                .Tabella_Riga_Materiale(Riga, True)
                .Tabella_Chiusura_Materiale()

            End With

        End Sub

        Private Sub ScriviVerifiche_Termoigrometrico(ByVal checklist As Boolean)
            On Error Resume Next

            ResetStatus(4)
            Grid_Verifica.Titolo("DETTAGLIO - " & NomeUI)
            AvanzaStatus()

            If checklist Then ScriviVerifiche_CheckList_CAM()

            If IstanzaVerifiche Is Nothing Then Exit Sub

            AvanzaStatus(My.Resources.Condensa_superficiale_e_inters)
            ScriviVerifiche_Condensa()
            AvanzaStatus("Muffa")
            ScriviVerifiche_Muffa()

            AvanzaStatus()

            If checklist Then ScriviVerificheNegative()
        End Sub
        Private Sub ScriviVerifiche_Condensa()
            On Error Resume Next

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then


                With IstanzaVerifiche.IstanzaVerificheCENED2
                    ' Both condensation tables are written when either check is required. So a
                    ' check that is not required still reaches its writer, whenever the other one
                    ' is required.
                    If .CondensaSuperficiale.VerificaRichiesta OrElse .CondensaInterstiziale.VerificaRichiesta Then
                        ScriviVerifica_CondensaSuperficiale(.CondensaSuperficiale)
                        ScriviVerifica_CondensaInterstiziale(.CondensaInterstiziale)
                    End If
                End With
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then

                With IstanzaVerifiche.IstanzaVerifiche90
                    If .CondensaSuperficiale.VerificaRichiesta OrElse .CondensaInterstiziale.VerificaRichiesta Then
                        ScriviVerifica_CondensaSuperficiale(.CondensaSuperficiale)
                        ScriviVerifica_CondensaInterstiziale(.CondensaInterstiziale)
                    End If
                End With
            End If
        End Sub
        Private Sub ScriviVerifiche_Muffa()
            On Error Resume Next

            If IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then


                With IstanzaVerifiche.IstanzaVerificheCENED2

                    ' The mould check over thermal bridges is written only when required, once per
                    ' source present.
                    If .Muffa.VerificaRichiesta Then ScriviVerifica_MuffaPonti(.Muffa)
                End With
            End If

            If IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then

                With IstanzaVerifiche.IstanzaVerifiche90

                    If .Muffa.VerificaRichiesta Then ScriviVerifica_MuffaPonti(.Muffa)
                End With
            End If
        End Sub

        ''' <summary>
        ''' Writes one summary row per check group for TipoVerifica, then closes the table with
        ''' TotaleVerificato. That flag starts True and is ANDed with each required group's result.
        ''' When both sources exist, CENED2 wins over law 90 here, while the detail writers show
        ''' both.
        ''' </summary>
        Private Sub ScriviVerifiche_CheckList_CAM()
            On Error Resume Next

            ApriTabella_CheckList()

            Dim TotaleVerificato = True
            Dim NrVerifiche = 0
            Dim NrVerificati = 0

            Select Case TipoVerifica

                Case CRITERI_CAM.Prestazione_DRM_2_3_2, CRITERI_CAM.Prestazione_DRM_2_4_2
                    If IstanzaVerifiche Is Nothing Then
                        ' With no results, every group for the criterion gets a zero-count row and
                        ' the total is False. 2.4.2 lists inertia but not Cip, and 2.3.2 lists Cip
                        ' but not inertia.
                        TotaleVerificato = False

                        If TipoVerifica = CRITERI_CAM.Prestazione_DRM_2_4_2 Then AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Inerzia_Termica, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.HprimoT, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.ASoleEst, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Ep, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, 0, 0, "")
                        If TipoVerifica = CRITERI_CAM.Prestazione_DRM_2_3_2 Then AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Cip, 0, 0, "")
                    Else
                        With IstanzaVerifiche

                            If .IstanzaVerificheCENED2 IsNot Nothing Then

                                If .IstanzaVerificheCENED2.InerziaTermica.VerificaRichiesta Then
                                    ' Each row takes its counts from a single group. NrVerifiche
                                    ' and NrVerificati are overwritten from row to row, never
                                    ' summed.
                                    NrVerifiche = .IstanzaVerificheCENED2.InerziaTermica.NrVerifiche
                                    NrVerificati = .IstanzaVerificheCENED2.InerziaTermica.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.InerziaTermica.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Inerzia_Termica, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerificheCENED2.TrasmittanzaStrutture.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerificheCENED2.TrasmittanzaStrutture.NrVerifiche
                                    NrVerificati = .IstanzaVerificheCENED2.TrasmittanzaStrutture.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.TrasmittanzaStrutture.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerificheCENED2.HprimoT.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerificheCENED2.HprimoT.NrVerifiche
                                    NrVerificati = .IstanzaVerificheCENED2.HprimoT.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.HprimoT.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.HprimoT, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerificheCENED2.ASolEst.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerificheCENED2.ASolEst.NrVerifiche
                                    NrVerificati = .IstanzaVerificheCENED2.ASolEst.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.ASolEst.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.ASoleEst, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerificheCENED2.Ep.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerificheCENED2.Ep.NrVerifiche
                                    NrVerificati = .IstanzaVerificheCENED2.Ep.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.Ep.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Ep, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerificheCENED2.Eta.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerificheCENED2.Eta.NrVerifiche
                                    NrVerificati = .IstanzaVerificheCENED2.Eta.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.Eta.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerificheCENED2.Cip.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerificheCENED2.Cip.NrVerifiche
                                    NrVerificati = .IstanzaVerificheCENED2.Cip.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.Cip.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Cip, NrVerifiche, NrVerificati)
                                End If


                            ' ElseIf: law-90 rows appear only when there is no CENED2 set at all.
                            ElseIf .IstanzaVerifiche90 IsNot Nothing Then

                                If .IstanzaVerifiche90.InerziaTermica.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerifiche90.InerziaTermica.NrVerifiche
                                    NrVerificati = .IstanzaVerifiche90.InerziaTermica.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.InerziaTermica.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Inerzia_Termica, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerifiche90.TrasmittanzaStrutture.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerifiche90.TrasmittanzaStrutture.NrVerifiche
                                    NrVerificati = .IstanzaVerifiche90.TrasmittanzaStrutture.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.TrasmittanzaStrutture.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerifiche90.HprimoT.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerifiche90.HprimoT.NrVerifiche
                                    NrVerificati = .IstanzaVerifiche90.HprimoT.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.HprimoT.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.HprimoT, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerifiche90.ASolEst.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerifiche90.ASolEst.NrVerifiche
                                    NrVerificati = .IstanzaVerifiche90.ASolEst.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.ASolEst.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.ASoleEst, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerifiche90.Ep.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerifiche90.Ep.NrVerifiche
                                    NrVerificati = .IstanzaVerifiche90.Ep.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Ep.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Ep, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerifiche90.Eta.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerifiche90.Eta.NrVerifiche
                                    NrVerificati = .IstanzaVerifiche90.Eta.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Eta.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, NrVerifiche, NrVerificati)
                                End If

                                If .IstanzaVerifiche90.Cip.VerificaRichiesta Then
                                    NrVerifiche = .IstanzaVerifiche90.Cip.NrVerifiche
                                    NrVerificati = .IstanzaVerifiche90.Cip.NrVerificati
                                    TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Cip.Verificata
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Cip, NrVerifiche, NrVerificati)
                                End If
                            End If
                        End With
                    End If

                Case CRITERI_CAM.Approvvigionamento_2_3_3, CRITERI_CAM.Approvvigionamento_2_3_7
                    If IstanzaVerifiche Is Nothing Then
                        TotaleVerificato = False
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs28, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs199, 0, 0, "")
                    Else
                        With IstanzaVerifiche
                            ' The CENED2 set gives only the Dlgs 28 row. The Dlgs 199 row can come
                            ' only from the law-90 set.
                            If .IstanzaVerificheCENED2 IsNot Nothing Then
                                If .IstanzaVerificheCENED2.Dlgs_28_QrW.VerificaRichiesta OrElse
                                    .IstanzaVerificheCENED2.Dlgs_28_QrGL.VerificaRichiesta OrElse
                                    .IstanzaVerificheCENED2.Dlgs_28_Phv.VerificaRichiesta OrElse
                                    .IstanzaVerificheCENED2.Dlgs_28_Epi.VerificaRichiesta Then

                                    NrVerifiche = 0
                                    NrVerificati = 0

                                    ' If Epi is required, it alone supplies the Dlgs 28 counts and
                                    ' result. Otherwise QrW, QrGL and Phv are summed. Example: QrW
                                    ' with 1 check passed plus Phv with 2 checks, 1 passed, gives
                                    ' a row of 3 checks and 2 passed.
                                    If .IstanzaVerificheCENED2.Dlgs_28_Epi.VerificaRichiesta Then
                                        NrVerifiche += .IstanzaVerificheCENED2.Dlgs_28_Epi.NrVerifiche
                                        NrVerificati += .IstanzaVerificheCENED2.Dlgs_28_Epi.NrVerificati
                                        TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.Dlgs_28_Epi.Verificata
                                    Else
                                        If .IstanzaVerificheCENED2.Dlgs_28_QrW.VerificaRichiesta Then
                                            NrVerifiche += .IstanzaVerificheCENED2.Dlgs_28_QrW.NrVerifiche
                                            NrVerificati += .IstanzaVerificheCENED2.Dlgs_28_QrW.NrVerificati
                                            TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.Dlgs_28_QrW.Verificata
                                        End If
                                        If .IstanzaVerificheCENED2.Dlgs_28_QrGL.VerificaRichiesta Then
                                            NrVerifiche += .IstanzaVerificheCENED2.Dlgs_28_QrGL.NrVerifiche
                                            NrVerificati += .IstanzaVerificheCENED2.Dlgs_28_QrGL.NrVerificati
                                            TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.Dlgs_28_QrGL.Verificata
                                        End If
                                        If .IstanzaVerificheCENED2.Dlgs_28_Phv.VerificaRichiesta Then
                                            NrVerifiche += .IstanzaVerificheCENED2.Dlgs_28_Phv.NrVerifiche
                                            NrVerificati += .IstanzaVerificheCENED2.Dlgs_28_Phv.NrVerificati
                                            TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.Dlgs_28_Phv.Verificata
                                        End If

                                    End If

                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs28, NrVerifiche, NrVerificati)
                                End If

                            ElseIf .IstanzaVerifiche90 IsNot Nothing Then
                                If .IstanzaVerifiche90.Dlgs_28_QrW.VerificaRichiesta OrElse
                                    .IstanzaVerifiche90.Dlgs_28_QrGL.VerificaRichiesta OrElse
                                    .IstanzaVerifiche90.Dlgs_28_Phv.VerificaRichiesta OrElse
                                    .IstanzaVerifiche90.Dlgs_28_Epi.VerificaRichiesta Then

                                    NrVerifiche = 0
                                    NrVerificati = 0

                                    If .IstanzaVerifiche90.Dlgs_28_Epi.VerificaRichiesta Then
                                        NrVerifiche += .IstanzaVerifiche90.Dlgs_28_Epi.NrVerifiche
                                        NrVerificati += .IstanzaVerifiche90.Dlgs_28_Epi.NrVerificati
                                        TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Dlgs_28_Epi.Verificata
                                    Else
                                        If .IstanzaVerifiche90.Dlgs_28_QrW.VerificaRichiesta Then
                                            NrVerifiche += .IstanzaVerifiche90.Dlgs_28_QrW.NrVerifiche
                                            NrVerificati += .IstanzaVerifiche90.Dlgs_28_QrW.NrVerificati
                                            TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Dlgs_28_QrW.Verificata
                                        End If
                                        If .IstanzaVerifiche90.Dlgs_28_QrGL.VerificaRichiesta Then
                                            NrVerifiche += .IstanzaVerifiche90.Dlgs_28_QrGL.NrVerifiche
                                            NrVerificati += .IstanzaVerifiche90.Dlgs_28_QrGL.NrVerificati
                                            TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Dlgs_28_QrGL.Verificata
                                        End If
                                        If .IstanzaVerifiche90.Dlgs_28_Phv.VerificaRichiesta Then
                                            NrVerifiche += .IstanzaVerifiche90.Dlgs_28_Phv.NrVerifiche
                                            NrVerificati += .IstanzaVerifiche90.Dlgs_28_Phv.NrVerificati
                                            TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Dlgs_28_Phv.Verificata
                                        End If
                                    End If

                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs28, NrVerifiche, NrVerificati)
                                End If


                                ' The Dlgs 199 row follows the same rule: Epi alone when it is
                                ' required, otherwise the sum of the other three.
                                If .IstanzaVerifiche90.Dlgs_199_QrW.VerificaRichiesta OrElse
                                   .IstanzaVerifiche90.Dlgs_199_QrGL.VerificaRichiesta OrElse
                                   .IstanzaVerifiche90.Dlgs_199_Phv.VerificaRichiesta OrElse
                                   .IstanzaVerifiche90.Dlgs_199_Epi.VerificaRichiesta Then

                                    NrVerifiche = 0
                                    NrVerificati = 0

                                    If .IstanzaVerifiche90.Dlgs_199_Epi.VerificaRichiesta Then
                                        NrVerifiche += .IstanzaVerifiche90.Dlgs_199_Epi.NrVerifiche
                                        NrVerificati += .IstanzaVerifiche90.Dlgs_199_Epi.NrVerificati
                                        TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Dlgs_199_Epi.Verificata
                                    Else
                                        If .IstanzaVerifiche90.Dlgs_199_QrW.VerificaRichiesta Then
                                            NrVerifiche += .IstanzaVerifiche90.Dlgs_199_QrW.NrVerifiche
                                            NrVerificati += .IstanzaVerifiche90.Dlgs_199_QrW.NrVerificati
                                            TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Dlgs_199_QrW.Verificata
                                        End If
                                        If .IstanzaVerifiche90.Dlgs_199_QrGL.VerificaRichiesta Then
                                            NrVerifiche += .IstanzaVerifiche90.Dlgs_199_QrGL.NrVerifiche
                                            NrVerificati += .IstanzaVerifiche90.Dlgs_199_QrGL.NrVerificati
                                            TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Dlgs_199_QrGL.Verificata
                                        End If
                                        If .IstanzaVerifiche90.Dlgs_199_Phv.VerificaRichiesta Then
                                            NrVerifiche += .IstanzaVerifiche90.Dlgs_199_Phv.NrVerifiche
                                            NrVerificati += .IstanzaVerifiche90.Dlgs_199_Phv.NrVerificati
                                            TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Dlgs_199_Phv.Verificata
                                        End If
                                    End If

                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs199, NrVerifiche, NrVerificati)
                                End If

                            End If
                        End With
                    End If

                ' Only 2.4.2 has a checklist row here, because the writer for 2.3.2 never calls
                ' this method.
                Case CRITERI_CAM.Prestazione_Top_2_4_2
                    If IstanzaVerifiche Is Nothing Then
                        TotaleVerificato = False
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Top, 0, 0, "")

                    Else
                        With IstanzaVerifiche
                            ' A Nothing or non-required 2022 set adds no row and leaves the total
                            ' as it was.
                            If .TemperaturaOperanteLocali2022 IsNot Nothing AndAlso .TemperaturaOperanteLocali2022.VerificaRichiesta Then
                                NrVerifiche = .TemperaturaOperanteLocali2022.NrVerifiche
                                NrVerificati = .TemperaturaOperanteLocali2022.NrVerificati
                                TotaleVerificato = TotaleVerificato AndAlso .TemperaturaOperanteLocali2022.Verificata
                                If NrVerifiche = 0 Then TotaleVerificato = False '-> il criterio non è verificato secondo la check list se non indicato il profilo d'uso
                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Top, NrVerifiche, NrVerificati)
                            End If

                        End With
                    End If

                Case CRITERI_CAM.Illuminazione_2_3_5_1, CRITERI_CAM.Illuminazione_2_4_7
                    If IstanzaVerifiche Is Nothing Then
                        TotaleVerificato = False
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Fld, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Lux, 0, 0, "")

                    Else

                        With IstanzaVerifiche
                            If .FattoreLuceDiurnaUI IsNot Nothing AndAlso .FattoreLuceDiurnaUI.Count > 0 Then
                                NrVerifiche = 0
                                NrVerificati = 0

                                ' Counts entries instead of using a group total. Each required
                                ' entry adds one check, and one pass when Verificata is True.
                                For Each Fld In IstanzaVerifiche.FattoreLuceDiurnaUI
                                    If Fld.VerificaRichiesta Then
                                        NrVerifiche += 1
                                        If Fld.Verificata Then NrVerificati += 1
                                        TotaleVerificato = TotaleVerificato AndAlso Fld.Verificata
                                    End If
                                Next

                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Fld, NrVerifiche, NrVerificati)
                            End If


                            If .IlluminamentoNaturaleUI IsNot Nothing AndAlso .IlluminamentoNaturaleUI.Count > 0 Then
                                NrVerifiche = 0
                                NrVerificati = 0

                                For Each Lux In IstanzaVerifiche.IlluminamentoNaturaleUI
                                    If Lux.VerificaRichiesta Then
                                        NrVerifiche += 1
                                        ' A Lux entry passes only if both Verificata and
                                        ' Verificata2 are True. Example: three required entries
                                        ' with one failing Verificata2 give 3 checks, 2 passed,
                                        ' and a False total.
                                        If Lux.Verificata AndAlso Lux.Verificata2 Then NrVerificati += 1
                                        TotaleVerificato = TotaleVerificato AndAlso Lux.Verificata AndAlso Lux.Verificata2
                                    End If
                                Next

                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Lux, NrVerifiche, NrVerificati)
                            End If

                        End With
                    End If


                Case CRITERI_CAM.Ventilazione_2_3_5_2, CRITERI_CAM.Ventilazione_2_4_5
                    If IstanzaVerifiche Is Nothing Then
                        TotaleVerificato = False
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Rai, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.VMC_n50, 0, 0, "")
                    Else
                        With IstanzaVerifiche

                            If .RapportoAeroIlluminanteUI IsNot Nothing AndAlso .RapportoAeroIlluminanteUI.Count > 0 Then
                                NrVerifiche = 0
                                NrVerificati = 0

                                For Each Rai In IstanzaVerifiche.RapportoAeroIlluminanteUI
                                    If Rai.VerificaRichiesta Then
                                        NrVerifiche += 1
                                        If Rai.Verificata Then NrVerificati += 1
                                        TotaleVerificato = TotaleVerificato AndAlso Rai.Verificata
                                    End If
                                Next

                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Rai, NrVerifiche, NrVerificati)

                            End If

                            If .VMCn50UI IsNot Nothing AndAlso .VMCn50UI.Count > 0 Then
                                NrVerifiche = 0
                                NrVerificati = 0

                                For Each VMC In IstanzaVerifiche.VMCn50UI
                                    If VMC.VerificaRichiesta Then
                                        NrVerifiche += 1
                                        If VMC.Verificata Then NrVerificati += 1
                                        TotaleVerificato = TotaleVerificato AndAlso VMC.Verificata
                                    End If
                                Next

                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.VMC_n50, NrVerifiche, NrVerificati)

                            End If

                        End With
                    End If


                ' No rows, so the table closes with TotaleVerificato still True.
                ' ScriviVerifiche_Solare does not call this method anyway.
                Case CRITERI_CAM.Solare_2_3_5_3

                Case CRITERI_CAM.Termoigrometrico_2_3_5_7, CRITERI_CAM.Aria_2_4_9, CRITERI_CAM.Termoigrometrico_2_4_6
                    If IstanzaVerifiche Is Nothing Then
                        TotaleVerificato = False
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Condensa, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Muffa, 0, 0, "")
                    Else
                        With IstanzaVerifiche
                            ' For condensation, the surface and interstitial counts are summed
                            ' into one row.
                            If .IstanzaVerificheCENED2 IsNot Nothing Then
                                If .IstanzaVerificheCENED2.CondensaSuperficiale.VerificaRichiesta OrElse
                                    .IstanzaVerificheCENED2.CondensaInterstiziale.VerificaRichiesta Then

                                    NrVerifiche = 0
                                    NrVerificati = 0

                                    If .IstanzaVerificheCENED2.CondensaSuperficiale.VerificaRichiesta Then
                                        NrVerifiche += .IstanzaVerificheCENED2.CondensaSuperficiale.NrVerifiche
                                        NrVerificati += .IstanzaVerificheCENED2.CondensaSuperficiale.NrVerificati
                                        TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.CondensaSuperficiale.Verificata
                                    End If
                                    If .IstanzaVerificheCENED2.CondensaInterstiziale.VerificaRichiesta Then
                                        NrVerifiche += .IstanzaVerificheCENED2.CondensaInterstiziale.NrVerifiche
                                        NrVerificati += .IstanzaVerificheCENED2.CondensaInterstiziale.NrVerificati
                                        TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.CondensaInterstiziale.Verificata
                                    End If

                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Condensa, NrVerifiche, NrVerificati)
                                End If
                                If .IstanzaVerificheCENED2.Muffa.VerificaRichiesta Then
                                    ' A required mould check with no elements counts as one check
                                    ' with none passed, and it forces the total to False.
                                    If .IstanzaVerificheCENED2.Muffa.ElementiVerificati Is Nothing OrElse .IstanzaVerificheCENED2.Muffa.ElementiVerificati.Count = 0 Then
                                        NrVerifiche = 1
                                        NrVerificati = 0
                                        TotaleVerificato = False

                                    Else
                                        NrVerifiche = .IstanzaVerificheCENED2.Muffa.NrVerifiche
                                        NrVerificati = .IstanzaVerificheCENED2.Muffa.NrVerificati
                                        TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.Muffa.Verificata

                                    End If
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Muffa, NrVerifiche, NrVerificati)
                                End If
                            ElseIf .IstanzaVerifiche90 IsNot Nothing Then

                                If .IstanzaVerifiche90.CondensaSuperficiale.VerificaRichiesta OrElse
                                    .IstanzaVerifiche90.CondensaInterstiziale.VerificaRichiesta Then

                                    NrVerifiche = 0
                                    NrVerificati = 0

                                    If .IstanzaVerifiche90.CondensaSuperficiale.VerificaRichiesta Then
                                        NrVerifiche += .IstanzaVerifiche90.CondensaSuperficiale.NrVerifiche
                                        NrVerificati += .IstanzaVerifiche90.CondensaSuperficiale.NrVerificati
                                        TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.CondensaSuperficiale.Verificata
                                    End If
                                    If .IstanzaVerifiche90.CondensaInterstiziale.VerificaRichiesta Then
                                        NrVerifiche += .IstanzaVerifiche90.CondensaInterstiziale.NrVerifiche
                                        NrVerificati += .IstanzaVerifiche90.CondensaInterstiziale.NrVerificati
                                        TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.CondensaInterstiziale.Verificata
                                    End If

                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Condensa, NrVerifiche, NrVerificati)
                                End If
                                If .IstanzaVerifiche90.Muffa.VerificaRichiesta Then
                                    If .IstanzaVerifiche90.Muffa.ElementiVerificati Is Nothing OrElse .IstanzaVerifiche90.Muffa.ElementiVerificati.Count = 0 Then
                                        NrVerifiche = 1
                                        NrVerificati = 0
                                        TotaleVerificato = False

                                    Else
                                        NrVerifiche = .IstanzaVerifiche90.Muffa.NrVerifiche
                                        NrVerificati = .IstanzaVerifiche90.Muffa.NrVerificati
                                        TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.Muffa.Verificata

                                    End If
                                    AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Muffa, NrVerifiche, NrVerificati)
                                End If
                            End If

                        End With
                    End If

                Case CRITERI_CAM.Disassemblabilità_2_4_1, CRITERI_CAM.Disassemblabilità_2_4_14
                    If IstanzaVerifiche Is Nothing Then
                        TotaleVerificato = False
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Disassemblabilita, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Materia_Riciclata, 0, 0, "")
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Categoria_Riciclata, 0, 0, "")
                    Else

                        With IstanzaVerifiche
                            ' Each of the three groups adds a row only when required. Their counts
                            ' come from the group totals, not from counting rows.
                            If .Disassemblabilità.VerificaRichiesta Then
                                NrVerifiche = .Disassemblabilità.NrVerifiche
                                NrVerificati = .Disassemblabilità.NrVerificati
                                TotaleVerificato = TotaleVerificato AndAlso .Disassemblabilità.Verificata
                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Disassemblabilita, NrVerifiche, NrVerificati)
                            End If

                            If .MateriaRiciclata.VerificaRichiesta Then
                                NrVerifiche = .MateriaRiciclata.NrVerifiche
                                NrVerificati = .MateriaRiciclata.NrVerificati
                                TotaleVerificato = TotaleVerificato AndAlso .MateriaRiciclata.Verificata
                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Materia_Riciclata, NrVerifiche, NrVerificati)
                            End If

                            If .ComponenteRiciclato.VerificaRichiesta Then
                                NrVerifiche = .ComponenteRiciclato.NrVerifiche
                                NrVerificati = .ComponenteRiciclato.NrVerificati
                                TotaleVerificato = TotaleVerificato AndAlso .ComponenteRiciclato.Verificata
                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Categoria_Riciclata, NrVerifiche, NrVerificati)
                            End If
                        End With
                    End If


                Case CRITERI_CAM.Solare_2_4_8
                    If IstanzaVerifiche Is Nothing Then
                        TotaleVerificato = False
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Trasmissione_Solare, 0, 0, "")
                    Else
                        With IstanzaVerifiche
                            ' Uses CENED2 when it is present and required, and law 90 otherwise.
                            ' If neither applies, no row is written.
                            If .IstanzaVerificheCENED2 IsNot Nothing AndAlso .IstanzaVerificheCENED2.TrasmissioneSolare.VerificaRichiesta Then
                                NrVerifiche = .IstanzaVerificheCENED2.TrasmissioneSolare.NrVerifiche
                                NrVerificati = .IstanzaVerificheCENED2.TrasmissioneSolare.NrVerificati
                                TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerificheCENED2.TrasmissioneSolare.Verificata
                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Trasmissione_Solare, NrVerifiche, NrVerificati)
                            ElseIf .IstanzaVerifiche90 IsNot Nothing AndAlso .IstanzaVerifiche90.TrasmissioneSolare.VerificaRichiesta Then
                                NrVerifiche = .IstanzaVerifiche90.TrasmissioneSolare.NrVerifiche
                                NrVerificati = .IstanzaVerifiche90.TrasmissioneSolare.NrVerificati
                                TotaleVerificato = TotaleVerificato AndAlso .IstanzaVerifiche90.TrasmissioneSolare.Verificata
                                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Trasmissione_Solare, NrVerifiche, NrVerificati)
                            End If
                        End With
                    End If

            End Select

            ' Closes the table with the overall flag. A criterion without a Case branch closes an
            ' empty table with True.
            ChiudiTabella_CheckList(TotaleVerificato)

        End Sub
    End Class
End Namespace
