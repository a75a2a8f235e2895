' Writes the Legge 90 compliance report into a verification grid, either for one set of results or
' for a list of per-unit result sets. Results arrive through the two public ScriviVerificheDiLegge
' overloads, or through CalcolaVerifiche, which runs the calculator and keeps its output. The
' overridden ScriviVerifiche then writes a header, a checklist summary and, for each result set,
' every section in a fixed order. The fields IstanzaVerifiche and IstanzeVerifiche select the
' mode: each entry point sets one and clears the other, and the section writers always read
' IstanzaVerifiche, which the list loop reassigns unit by unit. While writing, this class adds and
' removes entries in the not-verified list so that a passing overarching check can cancel the
' failures it covers, and ScriviVerificheNegative finally writes that list.
Imports System.Collections.Generic
Imports DevComponents.DotNetBar.Controls
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti.StringheTESTO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace VerificheDiLegge

    ''' <summary>
    ''' Legge 90 report writer built on clCompilaVerificheDiLegge: it supplies the calculation step
    ''' and the section list, and uses Grid_Verifica, the progress helpers and the not-verified list
    ''' helpers, none of which it declares itself.
    ''' </summary>
    Public Class clCompilaVerificheDiLegge_90
        Inherits clCompilaVerificheDiLegge

        ''' <summary>
        ''' Created on the first CalcolaVerifiche call and reused afterwards, so later calls share
        ''' one calculator built from the project, temp folder and building that were current at
        ''' that first call.
        ''' </summary>
        Protected IstanzaCalcolo As clCalcolaVerificheDiLegge_90
        ''' <summary>
        ''' Result set that every section writer reads; in list mode it is reassigned to each unit
        ''' in turn and is left pointing at the last unit once writing ends.
        ''' </summary>
        Protected IstanzaVerifiche As clVerificheLegge90
        ''' <summary>
        ''' Per-unit result sets; when this is not Nothing, ScriviVerifiche writes one summary
        ''' checklist row for all units, then each unit's details, then a not-verified list naming
        ''' the failing units.
        ''' </summary>
        Protected IstanzeVerifiche As List(Of clVerificheLegge90)

        ''' <summary>
        ''' Passes the grid by reference to the base constructor; no Legge 90 state is set until one
        ''' of the entry points runs.
        ''' </summary>
        Public Sub New(ByRef _Grid_Verifica As clGriglia_Verifiche)
            MyBase.New(_Grid_Verifica)
        End Sub

        ''' <summary>
        ''' Single-result entry point: the certification GUID is taken from the given results, and
        ''' the optional progress bar and label are stored as Nothing when omitted.
        ''' </summary>
        Public Overloads Sub ScriviVerificheDiLegge(ByVal Verifiche As clVerificheLegge90, Optional progressBar As ProgressBarX = Nothing, Optional lblStato As Label = Nothing)
            ' Cleared first so that a list left over from an earlier call cannot send
            ' ScriviVerifiche down the per-unit path.
            IstanzeVerifiche = Nothing

            IstanzaVerifiche = Verifiche
            GUID_Certificazione = IstanzaVerifiche.GUID_Certificazione
            Progress = progressBar
            Stato = lblStato

            ' Delegates to the inherited Boolean overload with False, only after all the shared
            ' state above is in place.
            Call ScriviVerificheDiLegge(False)
        End Sub

        ''' <summary>
        ''' List entry point: the GUID used at this stage is the building's, while each unit's own
        ''' GUID is set later inside the write loop of ScriviVerifiche.
        ''' </summary>
        Public Overloads Sub ScriviVerificheDiLegge(ByVal Verifiche As List(Of clVerificheLegge90), Optional progressBar As ProgressBarX = Nothing, Optional lblStato As Label = Nothing)
            IstanzeVerifiche = Verifiche
            ' Cleared so stale single results are not written; in list mode this field is filled
            ' per unit while the details are written.
            IstanzaVerifiche = Nothing

            GUID_Certificazione = Edificio.GUID
            Progress = progressBar
            Stato = lblStato

            Call ScriviVerificheDiLegge(False)
        End Sub

        ''' <summary>
        ''' Runs the Legge 90 calculation for a certification and an optional scenario, then
        ''' switches the writer to single-set mode with the calculator's results. Under On Error
        ''' Resume Next a failing statement is skipped and execution continues with the next one, so
        ''' the result assignment below runs even when the calculation raises an error.
        ''' </summary>
        Protected Overrides Sub CalcolaVerifiche(ByVal _GUID_Certificazione As String, Optional _GUID_Scenario As String = "")
            On Error Resume Next

            ' Lazy creation: the calculator is built only once per writer instance.
            If IstanzaCalcolo Is Nothing Then IstanzaCalcolo = New clCalcolaVerificheDiLegge_90(ProgettoCorrente, FolderTemp, Edificio)

            ' The third argument is True exactly when no progress bar was supplied; the bar and
            ' status label are passed through as given.
            IstanzaCalcolo.CalcolaVerificheDiLegge(_GUID_Certificazione, _GUID_Scenario, Progress Is Nothing, Progress, Stato)

            ' The calculator's output replaces any result set or list given earlier; clearing the
            ' list forces the single-set branch when the report is written.
            IstanzaVerifiche = IstanzaCalcolo.VerificheLegge90
            IstanzeVerifiche = Nothing
        End Sub

        ''' <summary>
        ''' Writes the report header, then either the single-set body, which includes its own
        ''' checklist and not-verified list, or, in list mode, one summary checklist, every unit's
        ''' details and a final not-verified list of failing units.
        ''' </summary>
        Protected Overrides Sub ScriviVerifiche()
            On Error Resume Next

            Grid_Verifica.aggiungiRigaPiccola()

            ' The title combines the decree text, which also depends on the CENED 2 engine flag,
            ' with NomeUI.
            Grid_Verifica.Titolo(My.Resources.Verifiche_di_legge_secondo & Archivi.clDati.DECRETO_Da_Enum_a_String(ProgettoCorrente.Decreto, ProgettoCorrente.IsVerificatoMotoreCENED2) & " - " & NomeUI)
            ' Reference-limits line: the limit set's text looked up from its XML name, followed by
            ' the year used for the limits column.
            Grid_Verifica.Tabella_Commento(My.Resources.Valori_limite_di_riferimento & Archivi.LimitiENormative.GETTesto_DaNomeXML(ProgettoCorrente.Limiti) & My.Resources._anno & Archivi.clFileXML_ULimite_Legge90.Anno_PerColonnaLimiti(ProgettoCorrente))
            ' Intervention type, suffixed with " - NZEB" only when EdificioEnergiaQuasiZero is
            ' True.
            Grid_Verifica.Tabella_Commento(My.Resources.Tipo_di_intervento & archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(ProgettoCorrente.TipoIntervento_Legge90) & If(ProgettoCorrente.EdificioEnergiaQuasiZero, " - NZEB", ""))

            ' Single-set path: the Boolean overload with True writes the checklist, all sections
            ' and the not-verified list by itself.
            If IstanzeVerifiche Is Nothing Then
                Call ScriviVerifiche(True)
            Else
                ' List path: the checklist is written once for all units before any unit detail.
                Call ScriviVerifiche_CheckList_Legge90()

                'Ciclo di scrittura delle verifiche
                Dim ElementiNonVerificati As New List(Of String)

                ' Each unit becomes the current result set so that the section writers, which read
                ' IstanzaVerifiche and GUID_Certificazione, work on it.
                For Each Verifiche As clVerificheLegge90 In IstanzeVerifiche
                    IstanzaVerifiche = Verifiche
                    GUID_Certificazione = Verifiche.GUID_Certificazione

                    ' False suppresses the per-unit checklist and not-verified list; both are
                    ' written once for the whole list.
                    Call ScriviVerifiche(False)

                    ' Failing units are recorded by the text the default indexer returns for their
                    ' GUID; for example, three units of which only the second fails yield one
                    ' name.
                    If Not Verifiche.Verificato Then ElementiNonVerificati.Add(Me(GUID_Certificazione))
                Next

                'Elenca gli elementi non verificati
                errori_verifiche.Clear()
                ' The entries added while writing the unit details were dropped just before this
                ' loop, so the final list names failing units rather than their individual checks.
                For Each El As String In ElementiNonVerificati
                    Call AggiungiElementoNonVerificato(El)
                Next

                ' Written once, after the list holds only the names of the failing units.
                Call ScriviVerificheNegative()
            End If
        End Sub

        ''' <summary>
        ''' Writes the detail for the current IstanzaVerifiche; with checklist True it also opens
        ''' with the checklist and closes with the not-verified list.
        ''' </summary>
        Private Overloads Sub ScriviVerifiche(ByVal checklist As Boolean)
            On Error Resume Next

            ' Eighteen matches the AvanzaStatus calls below, the empty one included, so adding or
            ' removing a section needs this count changed too.
            ResetStatus(18)

            Grid_Verifica.Titolo(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & NomeUI)
            AvanzaStatus("")

            ' The checklist is written before the Nothing test, so with no results it still
            ' appears, with every row at zero.
            If checklist Then Call ScriviVerifiche_CheckList_Legge90()

            ' Without results nothing else is written, including the not-verified list at the end.
            If IstanzaVerifiche Is Nothing Then Exit Sub

            ' Sections go into the grid in this order; the ones defined in this class test
            ' VerificaRichiesta themselves and write nothing when not required.
            AvanzaStatus(My.Resources.Condensa_superficiale_e_inters)
            Call ScriviVerifiche_Condensa()
            AvanzaStatus(My.Resources.Inerzia_termica)
            Call ScriviVerifiche_Inerzia()
            AvanzaStatus(My.Resources.Trasmittanza_strutture0)
            ' From here some sections are handed their result object directly, while the Ep,
            ' efficiency and regional sections read IstanzaVerifiche themselves.
            Call ScriviVerifica_TrasmittanzaPerTipologia(IstanzaVerifiche.TrasmittanzaStrutture)
            AvanzaStatus(My.Resources.Trasmittanza_partizioni_intern0)
            Call ScriviVerifica_TrasmittanzaPartizioni(IstanzaVerifiche.TrasmittanzaPartizioni)
            AvanzaStatus("H'T")
            Call ScriviVerifica_HprimoT(IstanzaVerifiche.HprimoT)
            AvanzaStatus(My.Resources.Area_solare_estiva_equivalente)
            Call ScriviVerifica_ASolEst_ASupUtile(IstanzaVerifiche.ASolEst)
            AvanzaStatus(My.Resources.Fattore_di_trasmissione_solare0)
            Call ScriviVerifica_Finestre_ggl_sh(IstanzaVerifiche.TrasmissioneSolare)
            AvanzaStatus("Ep")
            Call ScriviVerifiche_Ep()
            AvanzaStatus(My.Resources.Efficienza_del_generatore_di_c2)
            Call ScriviVerifica_RendimentoImpianto()
            AvanzaStatus("Eta")
            Call ScriviVerifiche_Eta()
            AvanzaStatus("Muffa")
            Call ScriviVerifiche_Muffa()
            AvanzaStatus("Dlgs 28")
            Call ScriviVerifiche_Dlgs_28()
            AvanzaStatus("Dlgs 199")
            Call ScriviVerifiche_Dlgs_199()
            AvanzaStatus("DGP 162")
            Call ScriviVerifiche_DGP_162()
            AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)
            Call ScriviVerifiche_Milano()
            AvanzaStatus("Emilia Romagna")
            Call ScriviVerifiche_Emilia()
            AvanzaStatus("Piemonte")
            Call ScriviVerifiche_Piemonte()

            ' The closing list is written only in single-set mode; the list loop writes it once on
            ' its own.
            If checklist Then Call ScriviVerificheNegative()
        End Sub

        ''' <summary>
        ''' When either condensation check is required, both writers are called, so the one that is
        ''' not required is still handed to its writer.
        ''' </summary>
        Protected Sub ScriviVerifiche_Condensa()
            On Error Resume Next

            With IstanzaVerifiche
                If .CondensaSuperficiale.VerificaRichiesta OrElse .CondensaInterstiziale.VerificaRichiesta Then
                    Call ScriviVerifica_CondensaSuperficiale(.CondensaSuperficiale)
                    Call ScriviVerifica_CondensaInterstiziale(.CondensaInterstiziale)
                End If
            End With
        End Sub

        Protected Sub ScriviVerifiche_Inerzia()
            On Error Resume Next

            Dim tmp As clVerificaDoppia = IstanzaVerifiche.InerziaTermica
            ' Thermal inertia table; its comment embeds the maximum summer solar irradiance limit
            ' constant in the running text.
            If tmp.VerificaRichiesta Then Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.VERIFICA_DELL_INERZIA_TERMICA, My.Resources.Per_tutte_le_zone_climatiche_a & LIMITE_Legge90_Irradianza_Solare_Massima_Estiva & My.Resources._W_m_è_obbligatorio_il_rispett)
            tmp = Nothing
        End Sub

        ''' <summary>
        ''' Primary energy: the entries at positions 0, 1 and 2 are each written with the same row
        ''' writer, so three Ep elements are expected whenever the check is required.
        ''' </summary>
        Protected Sub ScriviVerifiche_Ep()
            On Error Resume Next

            Dim tmp As clVerifica = IstanzaVerifiche.Ep
            If tmp.VerificaRichiesta Then
                Call ScriviVerifica_Ep(tmp.ElementiVerificati(0))
                Call ScriviVerifica_Ep(tmp.ElementiVerificati(1))
                Call ScriviVerifica_Ep(tmp.ElementiVerificati(2))
            End If
            tmp = Nothing
        End Sub

        ''' <summary>
        ''' Generator efficiency section. When RendimentoImpianto is required, one table group
        ''' covers the whole building; otherwise each required installation in RendimentoImpiantoUI
        ''' gets its own group. In both cases a passing seasonal efficiency check cancels the
        ''' not-verified entries of failing heat pump and boiler checks.
        ''' </summary>
        Protected Sub ScriviVerifica_RendimentoImpianto()
            On Error Resume Next

            Dim NomeCalcoloPdc As String = "Rendimenti impianti"
            ' This note is shown under every group title, whatever the intervention type.
            Dim CommentoCalcoloPreliminare As String = "In caso di sola sostituzione del generatore di calore, le verifiche di efficienza media stagionale non sono richieste e si intendono rispettate se l’efficienza dei nuovi generatori è superiore al limite normativo."
            With IstanzaVerifiche
                If .RendimentoImpianto.VerificaRichiesta Then
                    Dim MessaggioCalcoloPreliminare As String = String.Empty
                    If .RendimentoImpianto.Eta.VerificaRichiesta Then
                        ' Only the first Eta element's limit is tested; a value of zero or below
                        ' appends, on a new line, the warning that the full calculation may need
                        ' rerunning.
                        If .RendimentoImpianto.Eta.ElementiVerificati(0).Limite <= 0 Then MessaggioCalcoloPreliminare = vbCrLf & "Il valore limite di verifica risulta nullo. Se hai effettuato solo il calcolo delle verifiche potrebbe essere necessario rieseguire anche il calcolo completo"
                    End If
                    ' The group title and its note come before any of the tables below.
                    Call Grid_Verifica.Tabella_Titolo(NomeCalcoloPdc, CommentoCalcoloPreliminare & MessaggioCalcoloPreliminare)

                    If .RendimentoImpianto.EfficienzaPdc.NrVerifiche > 0 Then
                        ' Heat pump checks are split by numeric Tag: elements tagged 0 and 2 go to
                        ' two separate tables, and elements with other tags are not written here.
                        Call ScriviTabella_Verifica(.RendimentoImpianto.EfficienzaPdc.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 0).ToList(), , , My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL)
                        Call ScriviTabella_Verifica(.RendimentoImpianto.EfficienzaPdc.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 2).ToList(), , , My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL0)
                        ' When seasonal efficiency is required and passes, the failed heat pump
                        ' checks are removed from the not-verified list; for example, 4 checks
                        ' with 1 passed removes 3 entries.
                        If .RendimentoImpianto.Eta.VerificaRichiesta AndAlso .RendimentoImpianto.Eta.Verificata Then Call RimuoviElementoNonVerificato(.RendimentoImpianto.EfficienzaPdc.NrVerifiche - .RendimentoImpianto.EfficienzaPdc.NrVerificati)
                    End If

                    If .RendimentoImpianto.RendimentoCaldaia.NrVerifiche > 0 Then
                        ' Only boiler elements tagged "100" or "S" are written.
                        Call ScriviTabella_Verifica(.RendimentoImpianto.RendimentoCaldaia.ElementiVerificati.Where(Function(x) x.Tag = "100" OrElse x.Tag = "S").ToList(), , , My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C1)
                        ' Same cancellation for the boiler: failed boiler checks are removed when
                        ' seasonal efficiency passes.
                        If .RendimentoImpianto.Eta.VerificaRichiesta AndAlso .RendimentoImpianto.Eta.Verificata Then Call RimuoviElementoNonVerificato(.RendimentoImpianto.RendimentoCaldaia.NrVerifiche - .RendimentoImpianto.RendimentoCaldaia.NrVerificati)
                    End If

                    ' The seasonal efficiency table is written last in the group, after the
                    ' generator tables whose failures it may have cancelled.
                    If .RendimentoImpianto.Eta.VerificaRichiesta Then Call ScriviTabella_Verifica(.RendimentoImpianto.Eta.ElementiVerificati, , , My.Resources.EFFICIENZA_MEDIA_STAGIONALE)

                ' Per-installation fallback, used only when the building-level check is not
                ' required and the per-installation list exists.
                ElseIf .RendimentoImpiantoUI IsNot Nothing Then

                    Dim LstElementiOK As New List(Of String)

                    ' Installations that are not required are skipped entirely: no title, no
                    ' tables, no list changes.
                    For Each tmp As clVerificaRendimentiImpianti In .RendimentoImpiantoUI
                        If tmp.VerificaRichiesta Then
                            ' Installation name: the default indexer applied to the second
                            ' "|"-separated part of the first Eta element's Tag; for example, Tag
                            ' "a|b" looks up "b".
                            Dim NomeImpianto As String = Me(tmp.Eta.ElementiVerificati(0).Tag.Split("|"c)(1))

                            Dim MessaggioCalcoloPreliminare As String = String.Empty
                            ' Unlike the building-level branch, the zero-limit warning here also
                            ' requires the Eta check itself to be required.
                            If tmp.Eta.VerificaRichiesta AndAlso tmp.Eta.ElementiVerificati(0).Limite <= 0 Then MessaggioCalcoloPreliminare = vbCrLf & "Il valore limite di verifica risulta nullo. Se hai effettuato solo il calcolo delle verifiche potrebbe essere necessario rieseguire anche il calcolo completo"
                            Call Grid_Verifica.Tabella_Titolo(NomeCalcoloPdc & " - " & NomeImpianto, CommentoCalcoloPreliminare & MessaggioCalcoloPreliminare)

                            If tmp.EfficienzaPdc.NrVerifiche > 0 Then
                                Call ScriviTabella_Verifica(tmp.EfficienzaPdc.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 0).ToList(), , , My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL)
                                Call ScriviTabella_Verifica(tmp.EfficienzaPdc.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 2).ToList(), , , My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL0)
                            End If

                            If tmp.RendimentoCaldaia.NrVerifiche > 0 Then
                                Call ScriviTabella_Verifica(tmp.RendimentoCaldaia.ElementiVerificati.Where(Function(x) x.Tag = "100" OrElse x.Tag = "S").ToList(), , , My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C1)
                            End If

                            ' This table is written whenever Eta is required, whether or not the
                            ' installation passed.
                            If tmp.Eta.VerificaRichiesta Then Call ScriviTabella_Verifica(tmp.Eta.ElementiVerificati, , , My.Resources.EFFICIENZA_MEDIA_STAGIONALE)

                            ' Collects the labels of installations that fail as a whole.
                            If Not tmp.Verificata Then LstElementiOK.Add(NomeCalcoloPdc & " - " & NomeImpianto)

                            ' All of this installation's individual failures are removed, and each
                            ' failing installation is added back once after the loop; an
                            ' installation with 5 checks and 2 passed removes 3 entries and later
                            ' adds 1.
                            Call RimuoviElementoNonVerificato(tmp.NrVerifiche - tmp.NrVerificati)

                        End If
                    Next

                    ' One entry per failing installation replaces the individual failures removed
                    ' above.
                    For Each el As String In LstElementiOK
                        Call AggiungiElementoNonVerificato(el)
                    Next

                End If
            End With
        End Sub

        ''' <summary>
        ''' Seasonal average efficiency section, either building-level or per installation; each
        ''' table carries its own title instead of sitting under a group heading.
        ''' </summary>
        Protected Sub ScriviVerifiche_Eta()
            On Error Resume Next

            Dim CommentoCalcoloPreliminare As String = ""
            ' The substitution note is set only for generator-only replacement, or for plant
            ' renovation with generator replacement flagged; it is prefixed to every table written
            ' below.
            If ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore OrElse
                (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto AndAlso ProgettoCorrente.boolSostituzione_Generatore) OrElse
                (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto AndAlso ProgettoCorrente.boolSostituzione_Generatore) Then
                CommentoCalcoloPreliminare = "In caso di sola sostituzione del generatore di calore, le verifiche di efficienza media stagionale non sono richieste e si intendono rispettate se l’efficienza dei nuovi generatori è superiore al limite normativo."
            End If

            With IstanzaVerifiche
                If .Eta.VerificaRichiesta Then
                    Dim MessaggioCalcoloPreliminare As String = String.Empty
                    ' Only the first element's limit is tested for the zero-limit warning.
                    If .Eta.ElementiVerificati(0).Limite <= 0 Then MessaggioCalcoloPreliminare = vbCrLf & "Il valore limite di verifica risulta nullo. Se hai effettuato solo il calcolo delle verifiche potrebbe essere necessario rieseguire anche il calcolo completo"

                    Call ScriviTabella_Verifica(.Eta.ElementiVerificati, My.Resources.EFFICIENZA_MEDIA_STAGIONALE, CommentoCalcoloPreliminare & MessaggioCalcoloPreliminare)

                ' Per-installation fallback, used only when the building-level Eta check is not
                ' required.
                ElseIf .EtaUI IsNot Nothing Then
                    Dim NomeCalcolo As String = My.Resources.EFFICIENZA_MEDIA_STAGIONALE
                    Dim LstElementiOK As New List(Of String)

                    For Each tmp As clVerifica In .EtaUI
                        If tmp.VerificaRichiesta Then
                            ' Installation name from the second "|"-separated part of the first
                            ' element's Tag, looked up through the default indexer.
                            Dim NomeImpianto As String = Me(tmp.ElementiVerificati(0).Tag.Split("|"c)(1))

                            Dim MessaggioCalcoloPreliminare As String = String.Empty
                            If tmp.ElementiVerificati(0).Limite <= 0 Then MessaggioCalcoloPreliminare = vbCrLf & "Il valore limite di verifica risulta nullo. Se hai effettuato solo il calcolo delle verifiche potrebbe essere necessario rieseguire anche il calcolo completo"

                            ' Table title is the section title followed by " - " and the
                            ' installation name.
                            Call ScriviTabella_Verifica(tmp.ElementiVerificati, NomeCalcolo & " - " & NomeImpianto, CommentoCalcoloPreliminare & MessaggioCalcoloPreliminare)
                            ' The failing-installation label uses the section title in lower case,
                            ' followed by " - " and the installation name.
                            If Not tmp.Verificata Then LstElementiOK.Add(NomeCalcolo.ToLower & " - " & NomeImpianto)

                            ' Same replacement as in the generator section: individual failures
                            ' are removed here, and one label per failing installation is added
                            ' after the loop.
                            Call RimuoviElementoNonVerificato(tmp.NrVerifiche - tmp.NrVerificati)
                        End If
                    Next

                    For Each el As String In LstElementiOK
                        Call AggiungiElementoNonVerificato(el)
                    Next
                End If
            End With
        End Sub

        ''' <summary>
        ''' Mould and thermal bridge check, handed entirely to ScriviVerifica_MuffaPonti when
        ''' required.
        ''' </summary>
        Protected Sub ScriviVerifiche_Muffa()
            On Error Resume Next

            Dim tmp As clVerifica = IstanzaVerifiche.Muffa
            If tmp.VerificaRichiesta Then
                Call ScriviVerifica_MuffaPonti(IstanzaVerifiche.Muffa)
            End If
            tmp = Nothing
        End Sub

        ''' <summary>
        ''' D.Lgs 28 renewable-source checks: QrW, QrGL and Phv tables, then an Epi table whose pass
        ''' cancels the recorded failures of the other three.
        ''' </summary>
        Protected Sub ScriviVerifiche_Dlgs_28()
            On Error Resume Next

            Dim tmp As clVerifica = IstanzaVerifiche.Dlgs_28_QrW
            If tmp.VerificaRichiesta Then
                Dim Commento As String = ""
                ' In Emilia-Romagna, for full renovation or for plant renovation involving the
                ' installation, a note on the 40 litres per day exemption goes under the QrW
                ' table; the installation flag is read from Archivi.ClGlobal.prog, while the
                ' intervention type comes from ProgettoCorrente.
                If ProgettoCorrente.IsEmiliaRomagna Then
                    If ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale OrElse
                       (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto AndAlso Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto) OrElse
                       (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto AndAlso Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto) Then
                        Commento = "Il requisito non si applica nel caso di edifici esistenti il cui consumo standard di acqua calda sanitaria sia minore di 40 litri/giorno"
                    End If
                End If

                ' The note is empty outside those cases, so the table is written without a
                ' comment.
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_PER_LA_P, Commento)
            End If
            tmp = Nothing

            ' The same local is reused for each check in turn.
            tmp = IstanzaVerifiche.Dlgs_28_QrGL
            If tmp.VerificaRichiesta Then
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_DEI_CONS)
            End If
            tmp = Nothing

            tmp = IstanzaVerifiche.Dlgs_28_Phv
            If tmp.VerificaRichiesta Then
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.POTENZA_MINIMA_INSTALLATA_PER_)
            End If
            tmp = Nothing

            tmp = IstanzaVerifiche.Dlgs_28_Epi
            If tmp.VerificaRichiesta Then
                ' The Epi note states that this check applies when the previous three cannot be
                ' met.
                Dim Commento As String = "Verifica richiesta nei casi di impossibilità tecnica (da giustificare in relazione tecnica) a soddisfare le precedenti tre verifiche"
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, Commento)

                ' A passing Epi removes one not-verified entry for each required QrW, QrGL or Phv
                ' check that failed; for example, QrW and Phv failed with QrGL passing removes 2.
                If tmp.Verificata Then
                    If IstanzaVerifiche.Dlgs_28_Phv.VerificaRichiesta AndAlso Not IstanzaVerifiche.Dlgs_28_Phv.Verificata Then Call RimuoviElementoNonVerificato(1)
                    If IstanzaVerifiche.Dlgs_28_QrGL.VerificaRichiesta AndAlso Not IstanzaVerifiche.Dlgs_28_QrGL.Verificata Then Call RimuoviElementoNonVerificato(1)
                    If IstanzaVerifiche.Dlgs_28_QrW.VerificaRichiesta AndAlso Not IstanzaVerifiche.Dlgs_28_QrW.Verificata Then Call RimuoviElementoNonVerificato(1)
                End If
            End If
            tmp = Nothing
        End Sub

        ''' <summary>
        ''' Same structure as the D.Lgs 28 section, applied to the 199 result fields, with two extra
        ''' notes for limits that come out at zero.
        ''' </summary>
        Protected Sub ScriviVerifiche_Dlgs_199()
            On Error Resume Next

            Dim tmp As clVerifica = IstanzaVerifiche.Dlgs_199_QrW
            If tmp.VerificaRichiesta Then
                Dim Commento As String = String.Empty
                If ProgettoCorrente.IsEmiliaRomagna Then
                    If ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale OrElse
                       (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto AndAlso Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto) OrElse
                       (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto AndAlso Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto) Then
                        Commento = "Il requisito non si applica nel caso di edifici esistenti il cui consumo standard di acqua calda sanitaria sia minore di 40 litri/giorno"
                    End If
                End If

                ' The QrW table reuses the D.Lgs 28 heading resource unchanged.
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_PER_LA_P, Commento)
            End If
            tmp = Nothing

            tmp = IstanzaVerifiche.Dlgs_199_QrGL
            If tmp.VerificaRichiesta Then
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_DEI_CONS)
            End If
            tmp = Nothing

            tmp = IstanzaVerifiche.Dlgs_199_Phv
            If tmp.VerificaRichiesta Then
                Dim Commento As String = String.Empty
                ' A zero power limit gets a note asking for the plan area in the solar panel data;
                ' the test here is equality with zero, unlike the zero-or-below test for Epi.
                If tmp.ElementiVerificati(0).Limite = 0 Then Commento = "In caso di valore limite di potenza installata nullo è necessario compilare il dato di superficie in pianta all’interno del pannello solare"
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.POTENZA_MINIMA_INSTALLATA_PER_, Commento)
            End If
            tmp = Nothing

            tmp = IstanzaVerifiche.Dlgs_199_Epi
            If tmp.VerificaRichiesta Then
                Dim Commento As String = "Verifica richiesta nei casi di impossibilità tecnica (da giustificare in relazione tecnica) a soddisfare le precedenti tre verifiche"
                ' A limit of zero or below replaces the Epi note with the MessaggioCalcoloCompleto
                ' text.
                If tmp.ElementiVerificati(0).Limite <= 0 Then Commento = MessaggioCalcoloCompleto
                ' Reuses the D.Lgs 28 heading with its "28/2011" reference swapped for "199/2021";
                ' if the resource text lacks that substring, the heading stays as it is.
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_.Replace("28/2011", "199/2021"), Commento)

                ' Same cancellation rule as for D.Lgs 28: a passing Epi removes one entry per
                ' failed required QrW, QrGL or Phv check.
                If tmp.Verificata Then
                    If IstanzaVerifiche.Dlgs_199_Phv.VerificaRichiesta AndAlso Not IstanzaVerifiche.Dlgs_199_Phv.Verificata Then Call RimuoviElementoNonVerificato(1)
                    If IstanzaVerifiche.Dlgs_199_QrGL.VerificaRichiesta AndAlso Not IstanzaVerifiche.Dlgs_199_QrGL.Verificata Then Call RimuoviElementoNonVerificato(1)
                    If IstanzaVerifiche.Dlgs_199_QrW.VerificaRichiesta AndAlso Not IstanzaVerifiche.Dlgs_199_QrW.Verificata Then Call RimuoviElementoNonVerificato(1)
                End If
            End If
            tmp = Nothing
        End Sub

        ''' <summary>
        ''' Milan building-code extras: nothing, not even the title, is written unless at least one
        ''' of the four checks is required.
        ''' </summary>
        Protected Sub ScriviVerifiche_Milano()
            On Error Resume Next

            With IstanzaVerifiche
                If Not .Milano_Ep.VerificaRichiesta AndAlso
                   Not .Milano_Trasmittanza.VerificaRichiesta AndAlso
                   Not .Milano_Sfasamento.VerificaRichiesta AndAlso
                   Not .Milano_Attenuazione.VerificaRichiesta Then Exit Sub
            End With

            ' The title is written only after the early-exit test has passed.
            Call Grid_Verifica.Titolo(My.Resources.VERIFICHE_AGGIUNTIVE_PER_IL_RE)

            Dim tmp As clVerifica = IstanzaVerifiche.Milano_Ep
            If tmp.VerificaRichiesta Then
                ' Only the first Ep element is written for Milan, while the national section
                ' writes three.
                Call ScriviVerifica_Ep(tmp.ElementiVerificati(0))
            End If
            tmp = Nothing

            Dim tmpTrasmittanza As clVerificaValorePrima = IstanzaVerifiche.Milano_Trasmittanza
            If tmpTrasmittanza.VerificaRichiesta Then
                ' Transmittance goes through its own writer, which takes the clVerificaValorePrima
                ' result.
                Call ScriviVerifica_TrasmittanzaMilano(IstanzaVerifiche.Milano_Trasmittanza)
            End If
            tmpTrasmittanza = Nothing

            ' Time-shift and attenuation use the generic table writer.
            tmp = IstanzaVerifiche.Milano_Sfasamento
            If tmp.VerificaRichiesta Then
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.SFASAMENTO_TERMICO_DELL_INVOLU)
            End If
            tmp = Nothing

            tmp = IstanzaVerifiche.Milano_Attenuazione
            If tmp.VerificaRichiesta Then
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, My.Resources.FATTORE_DI_ATTENUAZIONE_DELL_I)
            End If
            tmp = Nothing
        End Sub

        ''' <summary>
        ''' DGP 162 table, built row by row instead of with ScriviTabella_Verifica: header, one row
        ''' for the first element, an optional double row for the second, the closing, then a note.
        ''' </summary>
        Protected Sub ScriviVerifiche_DGP_162()
            On Error Resume Next

            Dim tmp As clVerificaDoppia = IstanzaVerifiche.DGP_162
            ' Nothing is written when the check is not required.
            If tmp.VerificaRichiesta Then
                'Scrittura del titolo
                Call Grid_Verifica.Tabella_Titolo("DGP 162 del 12/02/2016")

                'Intestazione delle verifiche
                Call Grid_Verifica.Tabella_Intestazione_Verifica()

                Call ScriviRiga_Verifica(tmp.ElementiVerificati(0))
                ' Only the first element feeds the not-verified list here, and it does so when
                ' either VerificaOK or Verificato is False.
                If Not tmp.ElementiVerificati(0).VerificaOK OrElse Not tmp.ElementiVerificati(0).Verificato Then Call AggiungiElementoNonVerificato(tmp.ElementiVerificati(0).Nome)

                Dim Messaggio2 As String = ""
                ' The second element, if present, is written as a double row and only chooses the
                ' note; it never adds to the not-verified list.
                If tmp.ElementiVerificati.Count > 1 Then
                    Call ScriviRiga_VerificaDoppia(tmp.ElementiVerificati(1))
                    ' The notes exclude each other: a failed VerificaOK gives the obligation text;
                    ' otherwise, a passed first value with a failed Verificato2 gives the n50
                    ' text; any other case gives no note.
                    If Not tmp.ElementiVerificati(1).VerificaOK Then
                        Messaggio2 = My.Resources.è_fatto_obbligo_di_eseguire_il
                    ElseIf tmp.ElementiVerificati(1).Verificato AndAlso Not tmp.ElementiVerificati(1).Verificato2 Then
                        Messaggio2 = My.Resources._il_valore_di_n50_supera_il_va
                    End If
                End If
                ' The table is closed before the note so that the note appears below it.
                Call Grid_Verifica.Tabella_Chiusura_Verifica()

                If Not String.IsNullOrEmpty(Messaggio2) Then Call Grid_Verifica.Tabella_Commento(Messaggio2)
            End If
            tmp = Nothing
        End Sub

        ''' <summary>
        ''' Emilia-Romagna efficiency checks; the empty Then branch makes the method exit unless at
        ''' least one of the two is required.
        ''' </summary>
        Protected Sub ScriviVerifiche_Emilia()
            On Error Resume Next

            With IstanzaVerifiche
                If .Emilia_EtaU.VerificaRichiesta OrElse .Emilia_EtaGn.VerificaRichiesta Then
                Else
                    Exit Sub
                End If
            End With

            ' The section title is the text of the EmiliaRomagna table kind.
            Call Grid_Verifica.Titolo(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.EmiliaRomagna))

            ' Each table is written only if its own check is required, even after the title has
            ' been written.
            Dim tmp As clVerifica = IstanzaVerifiche.Emilia_EtaU
            If tmp.VerificaRichiesta Then
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, "Efficienza dei sottosistemi di utilizzazione ηu")
            End If
            tmp = Nothing

            tmp = IstanzaVerifiche.Emilia_EtaGn
            If tmp.VerificaRichiesta Then
                Call ScriviTabella_Verifica(tmp.ElementiVerificati, "Efficienze media ηgn dei sottosistemi di generazione")
            End If
            tmp = Nothing
        End Sub

        ''' <summary>
        ''' Piemonte checks: transmittance by structure type and roof covering replacement, with the
        ''' same early exit when neither is required.
        ''' </summary>
        Protected Sub ScriviVerifiche_Piemonte()
            On Error Resume Next

            With IstanzaVerifiche
                If .Piemonte_Trasmittanza.VerificaRichiesta OrElse .Piemonte_Copertura.VerificaRichiesta Then
                Else
                    Exit Sub
                End If
            End With

            Call Grid_Verifica.Titolo(Tabelle_Verifiche_ToString(E_TABELLE_VERIFICHE.Piemonte))

            Dim tmp As clVerificaTrasmittanza = IstanzaVerifiche.Piemonte_Trasmittanza
            ' Transmittance reuses the national per-type writer on the Piemonte result.
            If tmp.VerificaRichiesta Then
                Call ScriviVerifica_TrasmittanzaPerTipologia(IstanzaVerifiche.Piemonte_Trasmittanza)
            End If
            tmp = Nothing

            ' A separately typed local, because the covering check is a clVerifica rather than a
            ' clVerificaTrasmittanza.
            Dim tmpCopertura As clVerifica = IstanzaVerifiche.Piemonte_Copertura
            If tmpCopertura.VerificaRichiesta Then
                Call ScriviTabella_Verifica(tmpCopertura.ElementiVerificati, "Sostituzione manto copertura")
            End If
            tmpCopertura = Nothing
        End Sub

        ''' <summary>
        ''' Builds the checklist table: one row per required section with its total and passed
        ''' counts, then the overall flag passed to ChiudiTabella_CheckList. Totali and Verificati
        ''' are reset for each row, while Verificato accumulates across all rows.
        ''' </summary>
        Private Sub ScriviVerifiche_CheckList_Legge90()
            On Error Resume Next
            Call ApriTabella_CheckList()

            ' Starts True, so when no section is required the table still closes as verified.
            Dim Verificato As Boolean = True
            Dim Totali As Integer = 0, Verificati As Integer = 0

            If IstanzeVerifiche Is Nothing Then
                ' No results: all seventeen section rows are written as 0 of 0, and the table
                ' closes as not verified.
                If IstanzaVerifiche Is Nothing Then
                    Verificato = False
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Condensa, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Inerzia_Termica, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Partizioni_Interne, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.HprimoT, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.ASoleEst, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Trasmissione_Solare, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Ep, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Caldaia, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, 0, 0)

                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Muffa, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs28, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs199, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.DGP162, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Milano, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.EmiliaRomagna, 0, 0)
                    Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Piemonte, 0, 0)
                Else
                    ' Single-set mode: sections that are not required get no row at all.
                    With IstanzaVerifiche
                        ' A grouped row sums its required parts; for example, surface condensation
                        ' with 10 checks all passed and interstitial with 4 checks, 3 passed, give
                        ' a row of 14 totals and 13 passed.
                        If .CondensaSuperficiale.VerificaRichiesta OrElse .CondensaInterstiziale.VerificaRichiesta Then
                            Totali = 0 : Verificati = 0
                            If .CondensaSuperficiale.VerificaRichiesta Then
                                Totali += .CondensaSuperficiale.NrVerifiche
                                Verificati += .CondensaSuperficiale.NrVerificati
                                Verificato = Verificato AndAlso .CondensaSuperficiale.Verificata
                            End If
                            If .CondensaInterstiziale.VerificaRichiesta Then
                                Totali += .CondensaInterstiziale.NrVerifiche
                                Verificati += .CondensaInterstiziale.NrVerificati
                                Verificato = Verificato AndAlso .CondensaInterstiziale.Verificata
                            End If
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Condensa, Totali, Verificati)
                        End If

                        ' Single-part rows copy the counts straight from their result.
                        If .InerziaTermica.VerificaRichiesta Then
                            Totali = .InerziaTermica.NrVerifiche : Verificati = .InerziaTermica.NrVerificati
                            Verificato = Verificato AndAlso .InerziaTermica.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Inerzia_Termica, Totali, Verificati)
                        End If

                        If .TrasmittanzaStrutture.VerificaRichiesta Then
                            Totali = .TrasmittanzaStrutture.NrVerifiche : Verificati = .TrasmittanzaStrutture.NrVerificati
                            Verificato = Verificato AndAlso .TrasmittanzaStrutture.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, Totali, Verificati)
                        End If

                        If .TrasmittanzaPartizioni.VerificaRichiesta Then
                            Totali = .TrasmittanzaPartizioni.NrVerifiche : Verificati = .TrasmittanzaPartizioni.NrVerificati
                            Verificato = Verificato AndAlso .TrasmittanzaPartizioni.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Partizioni_Interne, Totali, Verificati)
                        End If

                        If .HprimoT.VerificaRichiesta Then
                            Totali = .HprimoT.NrVerifiche : Verificati = .HprimoT.NrVerificati
                            Verificato = Verificato AndAlso .HprimoT.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.HprimoT, Totali, Verificati)
                        End If

                        If .ASolEst.VerificaRichiesta Then
                            Totali = .ASolEst.NrVerifiche : Verificati = .ASolEst.NrVerificati
                            Verificato = Verificato AndAlso .ASolEst.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.ASoleEst, Totali, Verificati)
                        End If

                        If .TrasmissioneSolare.VerificaRichiesta Then
                            Totali = .TrasmissioneSolare.NrVerifiche : Verificati = .TrasmissioneSolare.NrVerificati
                            Verificato = Verificato AndAlso .TrasmissioneSolare.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Trasmissione_Solare, Totali, Verificati)
                        End If

                        If .Ep.VerificaRichiesta Then
                            Totali = .Ep.NrVerifiche : Verificati = .Ep.NrVerificati
                            Verificato = Verificato AndAlso .Ep.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Ep, Totali, Verificati)
                        End If

                        ' Building-level generator counts come from RendimentoImpianto; the
                        ' per-installation fallback counts installations, not checks.
                        If .RendimentoImpianto.VerificaRichiesta Then
                            Totali = .RendimentoImpianto.NrVerifiche : Verificati = .RendimentoImpianto.NrVerificati
                            Verificato = Verificato AndAlso .RendimentoImpianto.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Caldaia, Totali, Verificati)
                        ElseIf IstanzaVerifiche.RendimentoImpiantoUI IsNot Nothing Then
                            Totali = 0 : Verificati = 0
                            For Each imp As clVerificaRendimentiImpianti In IstanzaVerifiche.RendimentoImpiantoUI
                                If imp.VerificaRichiesta Then
                                    Totali += 1
                                    ' An installation counts as one passed only when it passes as
                                    ' a whole; 3 required installations with one failing give 3
                                    ' totals and 2 passed.
                                    Verificati += IIf(imp.Verificata, 1, 0)
                                    Verificato = Verificato AndAlso imp.Verificata
                                End If
                            Next
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Caldaia, Totali, Verificati)
                        End If

                        ' Seasonal efficiency follows the same building-level or per-installation
                        ' rule as the generator row.
                        If .Eta.VerificaRichiesta Then
                            Totali = .Eta.NrVerifiche : Verificati = .Eta.NrVerificati
                            Verificato = Verificato AndAlso .Eta.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, Totali, Verificati)
                        ElseIf IstanzaVerifiche.EtaUI IsNot Nothing Then
                            Totali = 0 : Verificati = 0
                            ' If no installation is required, the row is still written, as 0 of 0.
                            For Each imp As clVerifica In IstanzaVerifiche.EtaUI
                                If imp.VerificaRichiesta Then
                                    Totali += 1
                                    Verificati += IIf(imp.Verificata, 1, 0)
                                    Verificato = Verificato AndAlso imp.Verificata
                                End If
                            Next
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, Totali, Verificati)
                        End If

                        If .Muffa.VerificaRichiesta Then
                            ' Required but without elements counts as one failed check, giving a
                            ' row of 1 total and 0 passed and closing the table as not verified.
                            If .Muffa.ElementiVerificati Is Nothing OrElse .Muffa.ElementiVerificati.Count = 0 Then
                                Totali = 1 : Verificati = 0
                                Verificato = False
                            Else
                                Totali = .Muffa.NrVerifiche : Verificati = .Muffa.NrVerificati
                                Verificato = Verificato AndAlso .Muffa.Verificata
                            End If
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Muffa, Totali, Verificati)
                        End If

                        If .Dlgs_28_QrW.VerificaRichiesta OrElse .Dlgs_28_QrGL.VerificaRichiesta OrElse .Dlgs_28_Phv.VerificaRichiesta OrElse .Dlgs_28_Epi.VerificaRichiesta Then
                            Totali = 0 : Verificati = 0
                            ' When Epi is required it alone is counted, matching the writer, where
                            ' a passing Epi cancels the other three; otherwise QrW, QrGL and Phv
                            ' are summed.
                            If .Dlgs_28_Epi.VerificaRichiesta Then
                                Totali += .Dlgs_28_Epi.NrVerifiche
                                Verificati += .Dlgs_28_Epi.NrVerificati
                                Verificato = Verificato AndAlso .Dlgs_28_Epi.Verificata
                            Else
                                If .Dlgs_28_QrW.VerificaRichiesta Then
                                    Totali += .Dlgs_28_QrW.NrVerifiche
                                    Verificati += .Dlgs_28_QrW.NrVerificati
                                    Verificato = Verificato AndAlso .Dlgs_28_QrW.Verificata
                                End If
                                If .Dlgs_28_QrGL.VerificaRichiesta Then
                                    Totali += .Dlgs_28_QrGL.NrVerifiche
                                    Verificati += .Dlgs_28_QrGL.NrVerificati
                                    Verificato = Verificato AndAlso .Dlgs_28_QrGL.Verificata
                                End If
                                If .Dlgs_28_Phv.VerificaRichiesta Then
                                    Totali += .Dlgs_28_Phv.NrVerifiche
                                    Verificati += .Dlgs_28_Phv.NrVerificati
                                    Verificato = Verificato AndAlso .Dlgs_28_Phv.Verificata
                                End If
                            End If
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs28, Totali, Verificati)
                        End If

                        If .Dlgs_199_QrW.VerificaRichiesta OrElse .Dlgs_199_QrGL.VerificaRichiesta OrElse .Dlgs_199_Phv.VerificaRichiesta OrElse .Dlgs_199_Epi.VerificaRichiesta Then
                            Totali = 0 : Verificati = 0
                            ' Same rule for D.Lgs 199: a required Epi replaces the three other
                            ' counts.
                            If .Dlgs_199_Epi.VerificaRichiesta Then
                                Totali += .Dlgs_199_Epi.NrVerifiche
                                Verificati += .Dlgs_199_Epi.NrVerificati
                                Verificato = Verificato AndAlso .Dlgs_199_Epi.Verificata
                            Else
                                If .Dlgs_199_QrW.VerificaRichiesta Then
                                    Totali += .Dlgs_199_QrW.NrVerifiche
                                    Verificati += .Dlgs_199_QrW.NrVerificati
                                    Verificato = Verificato AndAlso .Dlgs_199_QrW.Verificata
                                End If
                                If .Dlgs_199_QrGL.VerificaRichiesta Then
                                    Totali += .Dlgs_199_QrGL.NrVerifiche
                                    Verificati += .Dlgs_199_QrGL.NrVerificati
                                    Verificato = Verificato AndAlso .Dlgs_199_QrGL.Verificata
                                End If
                                If .Dlgs_199_Phv.VerificaRichiesta Then
                                    Totali += .Dlgs_199_Phv.NrVerifiche
                                    Verificati += .Dlgs_199_Phv.NrVerificati
                                    Verificato = Verificato AndAlso .Dlgs_199_Phv.Verificata
                                End If
                            End If
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs199, Totali, Verificati)
                        End If

                        ' DGP 162 counts come from its result as a whole, although the writer
                        ' feeds only the first element into the not-verified list.
                        If .DGP_162.VerificaRichiesta Then
                            Totali = .DGP_162.NrVerifiche : Verificati = .DGP_162.NrVerificati
                            Verificato = Verificato AndAlso .DGP_162.Verificata
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.DGP162, Totali, Verificati)
                        End If

                        ' Milan row sums whichever of its four checks are required.
                        If .Milano_Ep.VerificaRichiesta OrElse .Milano_Trasmittanza.VerificaRichiesta OrElse .Milano_Sfasamento.VerificaRichiesta OrElse .Milano_Attenuazione.VerificaRichiesta Then
                            Totali = 0 : Verificati = 0
                            If .Milano_Ep.VerificaRichiesta Then
                                Totali += .Milano_Ep.NrVerifiche
                                Verificati += .Milano_Ep.NrVerificati
                                Verificato = Verificato AndAlso .Milano_Ep.Verificata
                            End If
                            If .Milano_Trasmittanza.VerificaRichiesta Then
                                Totali += .Milano_Trasmittanza.NrVerifiche
                                Verificati += .Milano_Trasmittanza.NrVerificati
                                Verificato = Verificato AndAlso .Milano_Trasmittanza.Verificata
                            End If
                            If .Milano_Sfasamento.VerificaRichiesta Then
                                Totali += .Milano_Sfasamento.NrVerifiche
                                Verificati += .Milano_Sfasamento.NrVerificati
                                Verificato = Verificato AndAlso .Milano_Sfasamento.Verificata
                            End If
                            If .Milano_Attenuazione.VerificaRichiesta Then
                                Totali += .Milano_Attenuazione.NrVerifiche
                                Verificati += .Milano_Attenuazione.NrVerificati
                                Verificato = Verificato AndAlso .Milano_Attenuazione.Verificata
                            End If
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Milano, Totali, Verificati)
                        End If

                        ' Emilia-Romagna row sums the two efficiency checks that are required.
                        If .Emilia_EtaU.VerificaRichiesta OrElse .Emilia_EtaGn.VerificaRichiesta Then
                            Totali = 0 : Verificati = 0
                            If .Emilia_EtaU.VerificaRichiesta Then
                                Totali += .Emilia_EtaU.NrVerifiche
                                Verificati += .Emilia_EtaU.NrVerificati
                                Verificato = Verificato AndAlso .Emilia_EtaU.Verificata
                            End If
                            If .Emilia_EtaGn.VerificaRichiesta Then
                                Totali += .Emilia_EtaGn.NrVerifiche
                                Verificati += .Emilia_EtaGn.NrVerificati
                                Verificato = Verificato AndAlso .Emilia_EtaGn.Verificata
                            End If
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.EmiliaRomagna, Totali, Verificati)
                        End If

                        ' Piemonte row sums transmittance and covering when required.
                        If .Piemonte_Trasmittanza.VerificaRichiesta OrElse .Piemonte_Copertura.VerificaRichiesta Then
                            Totali = 0 : Verificati = 0
                            If .Piemonte_Trasmittanza.VerificaRichiesta Then
                                Totali += .Piemonte_Trasmittanza.NrVerifiche
                                Verificati += .Piemonte_Trasmittanza.NrVerificati
                                Verificato = Verificato AndAlso .Piemonte_Trasmittanza.Verificata
                            End If
                            If .Piemonte_Copertura.VerificaRichiesta Then
                                Totali += .Piemonte_Copertura.NrVerifiche
                                Verificati += .Piemonte_Copertura.NrVerificati
                                Verificato = Verificato AndAlso .Piemonte_Copertura.Verificata
                            End If
                            Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Piemonte, Totali, Verificati)
                        End If
                    End With
                End If
            Else
                ' List mode: a single row counts units, one check per unit; for example, 5 units
                ' with 3 verified give 5 totals and 3 passed, and the table closes as not
                ' verified.
                For Each Verifiche As clVerificheLegge90 In IstanzeVerifiche
                    Totali += 1
                    Verificati += IIf(Verifiche.Verificato, 1, 0)
                    Verificato = Verificato AndAlso Verifiche.Verificato
                Next
                ' The row reuses the Eta table kind, with the Unità_immobiliare resource passed as
                ' the extra argument.
                Call AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, Totali, Verificati, My.Resources.Unità_immobiliare)
            End If

            ' Closes the table with the flag accumulated over every counted row or unit.
            Call ChiudiTabella_CheckList(Verificato)
        End Sub

    End Class

End Namespace
