' Builds the CENED2 legal-verification report in a verification grid. Results come either from a
' caller through ScriviVerificheDiLegge, or from CalcolaVerifiche, which runs a lazily created
' calculator and keeps its output in IstanzaVerifiche. ScriviVerifiche then writes a header and a
' checklist summary. If results exist, it goes on to one detail section per check group, and each
' section is written only when its check reports VerificaRichiesta. Every writer runs under On
' Error Resume Next, so an error inside one section skips that section's remaining statements
' without stopping the sections after it.
Imports Termolog.Archivi


Namespace VerificheDiLegge
	Public Class clCompilaVerificheDiLegge_CENED2
		Inherits clCompilaVerificheDiLegge

		''' <summary>
		''' Created on the first CalcolaVerifiche call and reused afterwards, so the project, temp
		''' folder and building passed to its constructor are the ones current at that first call.
		''' </summary>
		Private IstanzaCalcolo As clCalcolaVerificheDiLegge_CENED2
		''' <summary>
		''' Shared by every writer below; Nothing means no results are available, which makes
		''' ScriviVerifiche write only the failing checklist and stop.
		''' </summary>
		Protected IstanzaVerifiche As clVerificheLeggeCENED2

		''' <summary>
		''' The grid is handed straight to the base constructor; this class keeps no other state of
		''' its own at construction.
		''' </summary>
		Public Sub New(ByRef _Grid_Verifica As clGriglia_Verifiche)
			MyBase.new(_Grid_Verifica)

        End Sub

        ''' <summary>
        ''' Takes results that were already computed. It stores them and their certification GUID
        ''' before calling the base overload with True, so anything that overload reaches sees these
        ''' values.
        ''' </summary>
        Public Overloads Sub ScriviVerificheDiLegge(ByVal Verifiche As clVerificheLeggeCENED2)
            IstanzaVerifiche = Verifiche
            GUID_Certificazione = IstanzaVerifiche.GUID_Certificazione

            ScriviVerificheDiLegge(True)

        End Sub
        Protected Overrides Sub CalcolaVerifiche(ByVal _GUID_Certificazione As String, Optional _GUID_Scenario As String = "")
            ' With On Error Resume Next, a failure in construction or calculation does not stop
            ' the method at once. At the end the stored results are cleared and the error is raised again.
            On Error Resume Next
            ' The calculator is built only when none exists yet. If construction fails,
            ' IstanzaCalcolo stays Nothing and the calls below fail as well, and the error check
            ' at the end picks that up.
            If IstanzaCalcolo Is Nothing Then
                IstanzaCalcolo = New clCalcolaVerificheDiLegge_CENED2(ProgettoCorrente, FolderTemp, Edificio)
            End If
            ' The flag argument is True exactly when no Progress object is set; Progress and Stato
            ' are passed through unchanged.
            IstanzaCalcolo.CalcolaVerificheDiLegge(_GUID_Certificazione, _GUID_Scenario, (Progress Is Nothing), Progress, Stato)
            ' The results are read back from the calculator even when an earlier step failed; the
            ' check below discards them in that case.
            IstanzaVerifiche = IstanzaCalcolo.VerificheLeggeCENED2
            If Err.Number <> 0 Then
                Dim Errore As Exception = Err.GetException()
                IstanzaVerifiche = Nothing
                On Error GoTo 0
                Throw Errore
            End If


        End Sub

		''' <summary>
		''' Writes the whole report in a fixed order: header, checklist, then the detail sections.
		''' The checklist comes before the Nothing test so a report without results still shows a
		''' summary with a failing outcome.
		''' </summary>
		Protected Overrides Sub ScriviVerifiche()
			On Error Resume Next

			Grid_Verifica.aggiungiRigaPiccola()
			Grid_Verifica.Titolo(My.Resources.Verifiche_di_legge_secondo & clDati.DECRETO_Da_Enum_a_String(clProgetto.eDECRETO.Legge90_LOMBARDIA, True) & " - " & NomeUI, "")
			' Builds the reference-limits line from the project's limit set, read through
			' LimitiENormative, followed by the year column returned for the current project.
			Grid_Verifica.Tabella_Commento(My.Resources.Valori_limite_di_riferimento & LimitiENormative.GETTesto_DaNomeXML(ProgettoCorrente.Limiti) & My.Resources._anno & clFileXML_ULimite_Legge90.Anno_PerColonnaLimiti(ProgettoCorrente))
			' Appends " - NZEB" only when the project is flagged as a nearly-zero-energy building.
			Grid_Verifica.Tabella_Commento(My.Resources.Tipo_di_intervento & clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(ProgettoCorrente.TipoIntervento_Legge90) & IIf(ProgettoCorrente.EdificioEnergiaQuasiZero, " - NZEB", ""))

			' The status is reset before the AvanzaStatus calls below, which advance it once per
			' detail step.
			ResetStatus(15)
			Grid_Verifica.Titolo(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & NomeUI, "")
            AvanzaStatus("")
            ScriviVerifiche_CheckList_CENED2()

            ' Every detail writer below dereferences IstanzaVerifiche, so the method stops here
            ' when no results exist.
            If IstanzaVerifiche Is Nothing Then
				Return
			End If

			AvanzaStatus(My.Resources.Condensa_superficiale_e_inters)
			ScriviVerifiche_Condensa()

			AvanzaStatus(My.Resources.Inerzia_termica)
			ScriviVerifiche_Inerzia()

			AvanzaStatus(My.Resources.Trasmittanza_strutture0)
			ScriviVerifica_TrasmittanzaPerTipologia(IstanzaVerifiche.TrasmittanzaStrutture)

			AvanzaStatus(My.Resources.Trasmittanza_partizioni_intern0)
			ScriviVerifica_TrasmittanzaPartizioni(IstanzaVerifiche.TrasmittanzaPartizioni)

            AvanzaStatus("H'T")
            ScriviVerifica_HprimoT(IstanzaVerifiche.HprimoT)


            AvanzaStatus(My.Resources.Area_solare_estiva_equivalente)
			ScriviVerifica_ASolEst_ASupUtile(IstanzaVerifiche.ASolEst)

			AvanzaStatus(My.Resources.Fattore_di_trasmissione_solare0)
			ScriviVerifica_Finestre_ggl_sh(IstanzaVerifiche.TrasmissioneSolare)

			AvanzaStatus("Ep")
			ScriviVerifiche_Ep()

			AvanzaStatus(My.Resources.Efficienza_del_generatore_di_c2)
			ScriviVerifica_RendimentoImpianto()

			AvanzaStatus("Eta")

			ScriviVerifiche_Eta()

			AvanzaStatus("Muffa")
			ScriviVerifiche_Muffa()

            AvanzaStatus("Dlgs28")
            ScriviVerifiche_Dlgs_28()

            AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)
            ScriviVerifiche_Milano()

            ' Runs after every section, so any RimuoviElementoNonVerificato calls made by
            ' ScriviVerifiche_Dlgs_28 have already happened by then.
            ScriviVerificheNegative()

        End Sub
        ''' <summary>
        ''' Writes both condensation tables when either one is required, so a project needing only
        ''' surface condensation still gets the interstitial writer called.
        ''' </summary>
        Protected Sub ScriviVerifiche_Condensa()
            On Error Resume Next
            With IstanzaVerifiche
                If .CondensaSuperficiale.VerificaRichiesta OrElse .CondensaInterstiziale.VerificaRichiesta Then
                    ScriviVerifica_CondensaSuperficiale(.CondensaSuperficiale)
                    ScriviVerifica_CondensaInterstiziale(.CondensaInterstiziale)

                End If
            End With

        End Sub
        ''' <summary>
        ''' Writes the thermal-inertia table only when that check is required; the two empty strings
        ''' leave the comment and subtitle blank.
        ''' </summary>
        Protected Sub ScriviVerifiche_Inerzia()
            On Error Resume Next
            With IstanzaVerifiche.InerziaTermica
                If .VerificaRichiesta Then
                    ScriviTabella_Verifica(.ElementiVerificati, My.Resources.VERIFICA_INERZIA_ELEMENTI_OPAC, "", "")
                End If
            End With

        End Sub
        ''' <summary>
        ''' Writes the three performance-index verifications in order. With no elements, it writes
        ''' the three titles with MessaggioCalcoloCompletoCENED2 in place of the tables. Otherwise
        ''' it expects at least three elements, at indices 0, 1 and 2, in the same order as those
        ''' titles.
        ''' </summary>
        Protected Sub ScriviVerifiche_Ep()
            On Error Resume Next
            With IstanzaVerifiche.Ep
                If .VerificaRichiesta Then
                    If .ElementiVerificati Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.INDICE_DI_PRESTAZIONE_TERMICA_, MessaggioCalcoloCompletoCENED2, False)
                        Grid_Verifica.Tabella_Titolo(My.Resources.INDICE_DI_PRESTAZIONE_TERMICA_0, MessaggioCalcoloCompletoCENED2, False)
                        Grid_Verifica.Tabella_Titolo(My.Resources.INDICE_DI_PRESTAZIONE_GLOBALE_, MessaggioCalcoloCompletoCENED2, False)
                    Else
                        ScriviVerifica_Ep(.ElementiVerificati(0))
                        ScriviVerifica_Ep(.ElementiVerificati(1))
                        ScriviVerifica_Ep(.ElementiVerificati(2))
                    End If
                End If
            End With

        End Sub
        ''' <summary>
        ''' Writes the plant-efficiency block under one title and a fixed comment. Heat-pump and
        ''' boiler elements are split into separate tables according to their Tag, and a
        ''' seasonal-efficiency table follows when required.
        ''' </summary>
        Protected Sub ScriviVerifica_RendimentoImpianto()
            On Error Resume Next
            Dim TitoloVerifica As String = "Rendimenti impianti"
            Dim commento As String = "In caso di sola sostituzione del generatore di calore, le verifiche di efficienza media stagionale non sono richieste e si intendono rispettate se l’efficienza dei nuovi generatori è superiore al limite normativo."
            With IstanzaVerifiche.RendimentoImpianto
                If .VerificaRichiesta Then
                    Grid_Verifica.Tabella_Titolo(TitoloVerifica, commento, False)

                    If .EfficienzaPdc.NrVerifiche > 0 Then
                        With .EfficienzaPdc.ElementiVerificati
                            ' Heat-pump elements are grouped by the numeric value of Tag: 0 goes
                            ' to the first table and 2 to the second. Elements tagged with any
                            ' other number appear in neither table.
                            ScriviTabella_Verifica(.Where(Function(x As clElementoVerificato) CInt(x.Tag) = 0).ToList, "", "", My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL)
                            ScriviTabella_Verifica(.Where(Function(x As clElementoVerificato) CInt(x.Tag) = 2).ToList, "", "", My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL0)

                        End With

                    End If
                    If .RendimentoCaldaia.NrVerifiche > 0 Then
                        With .RendimentoCaldaia.ElementiVerificati
                            ' Boiler elements are grouped by Tag text: "100" or "S" go to the
                            ' first table and "30" to the second. For example, an element tagged
                            ' "60" is not written.
                            ScriviTabella_Verifica(.Where(Function(x As clElementoVerificato) x.Tag = "100" OrElse x.Tag = "S").ToList, "", "", My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C1)
                            ScriviTabella_Verifica(.Where(Function(x As clElementoVerificato) x.Tag = "30").ToList, "", "", My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C0)

                        End With
                    End If

                    If .Eta.VerificaRichiesta Then
                        ScriviTabella_Verifica(.Eta.ElementiVerificati, "", "", My.Resources.EFFICIENZA_MEDIA_STAGIONALE)
                    End If

                End If

            End With

        End Sub
        ''' <summary>
        ''' Writes the seasonal-efficiency table, or just its title with the full-calculation
        ''' message when there are no elements.
        ''' </summary>
        Protected Sub ScriviVerifiche_Eta()
            On Error Resume Next
            With IstanzaVerifiche.Eta
                If .VerificaRichiesta Then
                    If .ElementiVerificati Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.EFFICIENZA_MEDIA_STAGIONALE, MessaggioCalcoloCompletoCENED2, False)
                    Else
                        Dim Commento As String = ""
                        ' The explanatory comment is attached only for a generator-only
                        ' replacement, or for the two maintenance intervention types when
                        ' boolSostituzione_Generatore is also set; in every other case it stays
                        ' empty.
                        If ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore OrElse (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.manutenzione_straordinaria_o_altro_intervento_su_parte_dell_involucro AndAlso ProgettoCorrente.boolSostituzione_Generatore) OrElse (ProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria AndAlso ProgettoCorrente.boolSostituzione_Generatore) Then
                            Commento = "In caso di sola sostituzione del generatore di calore, le verifiche di efficienza media stagionale non sono richieste e si intendono rispettate se l’efficienza dei nuovi generatori è superiore al limite normativo."
                        End If
                        ScriviTabella_Verifica(.ElementiVerificati, My.Resources.EFFICIENZA_MEDIA_STAGIONALE, Commento, "")
                    End If
                End If
            End With
        End Sub
        ''' <summary>
        ''' Delegates to ScriviVerifica_MuffaPonti with the whole Muffa result, but only when that
        ''' check is required.
        ''' </summary>
        Protected Sub ScriviVerifiche_Muffa()
            On Error Resume Next
            With IstanzaVerifiche.Muffa
                If .VerificaRichiesta Then
                    ScriviVerifica_MuffaPonti(IstanzaVerifiche.Muffa)
                End If
            End With
        End Sub
        ''' <summary>
        ''' Handles the four renewable-energy checks in turn. For each required check, a missing
        ''' element list or an empty first slot gets a title with the full-calculation message;
        ''' anything else gets a table.
        ''' </summary>
        Protected Sub ScriviVerifiche_Dlgs_28()
            On Error Resume Next
            With IstanzaVerifiche.Dlgs_28_QrW
                If .VerificaRichiesta Then
                    If .ElementiVerificati Is Nothing OrElse .ElementiVerificati(0) Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, MessaggioCalcoloCompletoCENED2, False)
                    Else
                        ScriviTabella_Verifica(.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_PER_LA_P, "", "")
                    End If
                End If
            End With
            With IstanzaVerifiche.Dlgs_28_QrGL
                If .VerificaRichiesta Then
                    If .ElementiVerificati Is Nothing OrElse .ElementiVerificati(0) Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, MessaggioCalcoloCompletoCENED2, False)
                    Else
                        ScriviTabella_Verifica(.ElementiVerificati, My.Resources.COPERTURA_PERCENTUALE_DEI_CONS, "", "")
                    End If
                End If
            End With
            With IstanzaVerifiche.Dlgs_28_Phv
                If .VerificaRichiesta Then
                    If .ElementiVerificati Is Nothing OrElse .ElementiVerificati(0) Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, MessaggioCalcoloCompletoCENED2, False)
                    Else
                        ScriviTabella_Verifica(.ElementiVerificati, My.Resources.POTENZA_MINIMA_INSTALLATA_PER_, "", "")
                    End If
                End If
            End With

            With IstanzaVerifiche.Dlgs_28_Epi
                If .VerificaRichiesta Then
                    If .ElementiVerificati Is Nothing OrElse .ElementiVerificati(0) Is Nothing Then
                        Grid_Verifica.Tabella_Titolo(My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, MessaggioCalcoloCompletoCENED2, False)
                    Else
                        ' Epi is the fallback check, so its table carries a comment saying it
                        ' applies when the other three cannot be met.
                        Dim Commento As String = "Verifica richiesta nei casi di impossibilità tecnica (da giustificare in relazione tecnica) a soddisfare le precedenti tre verifiche"
                        ScriviTabella_Verifica(.ElementiVerificati, My.Resources.VERIFICA_PRESTAZIONE_LIMITE_D_, Commento, "")
                        ' When Epi passes, RimuoviElementoNonVerificato(1) is called once for each
                        ' of the other three checks that was required and failed. For example, a
                        ' failed Phv and a failed QrW give two calls, while a passed QrGL adds
                        ' none.
                        If .Verificata Then
                            If IstanzaVerifiche.Dlgs_28_Phv.VerificaRichiesta AndAlso IstanzaVerifiche.Dlgs_28_Phv.Verificata = False Then
                                RimuoviElementoNonVerificato(1)
                            End If
                            If IstanzaVerifiche.Dlgs_28_QrGL.VerificaRichiesta AndAlso IstanzaVerifiche.Dlgs_28_QrGL.Verificata = False Then
                                RimuoviElementoNonVerificato(1)
                            End If
                            If IstanzaVerifiche.Dlgs_28_QrW.VerificaRichiesta AndAlso IstanzaVerifiche.Dlgs_28_QrW.Verificata = False Then
                                RimuoviElementoNonVerificato(1)
                            End If
                        End If

                    End If
                End If
            End With

        End Sub
        ''' <summary>
        ''' Writes the extra city-regulation block under one title, shown only when at least one of
        ''' its four checks is required; each check is then written on its own condition.
        ''' </summary>
        Protected Sub ScriviVerifiche_Milano()
            On Error Resume Next
            With IstanzaVerifiche
                If .Milano_Ep.VerificaRichiesta OrElse .Milano_Trasmittanza.VerificaRichiesta OrElse .Milano_Sfasamento.VerificaRichiesta OrElse .Milano_Attenuazione.VerificaRichiesta Then
                    Grid_Verifica.Titolo(My.Resources.VERIFICHE_AGGIUNTIVE_PER_IL_RE, "")
                    With .Milano_Ep
                        If .VerificaRichiesta Then
                            ' Only the first element of Milano_Ep is written, using the same
                            ' writer as the main Ep rows.
                            ScriviVerifica_Ep(.ElementiVerificati(0))
                        End If
                    End With
                    With .Milano_Trasmittanza
                        If .VerificaRichiesta Then
                            ScriviVerifica_TrasmittanzaMilano(IstanzaVerifiche.Milano_Trasmittanza)
                        End If
                    End With
                    With .Milano_Sfasamento
                        If .VerificaRichiesta Then
                            ScriviTabella_Verifica(.ElementiVerificati, My.Resources.SFASAMENTO_TERMICO_DELL_INVOLU, "", "")
                        End If
                    End With
                    With .Milano_Attenuazione
                        If .VerificaRichiesta Then
                            ScriviTabella_Verifica(.ElementiVerificati, My.Resources.FATTORE_DI_ATTENUAZIONE_DELL_I, "", "")
                        End If
                    End With

                End If
            End With
        End Sub


        ''' <summary>
        ''' Builds the checklist summary: one row per required check group with its check count and
        ''' pass count, plus an overall outcome. The outcome starts True and is ANDed with the
        ''' Verificata of every required check, so any failing check makes it False.
        ''' </summary>
        Private Sub ScriviVerifiche_CheckList_CENED2()
            On Error Resume Next

            ApriTabella_CheckList()

            Dim Esito As Boolean = True
            Dim NR_Verifiche As Integer = 0
            Dim NR_Verificati As Integer = 0
            ' With no results, every group gets a row with zero counts and the overall outcome is
            ' False, so the checklist never reads as passed when results are missing.
            If IstanzaVerifiche Is Nothing Then
                Esito = False
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Condensa, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Inerzia_Termica, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Partizioni_Interne, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.HprimoT, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.ASoleEst, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Trasmissione_Solare, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Ep, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Caldaia, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Muffa, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs28, 0, 0, "")
                AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Milano, 0, 0, "")
            Else
                With IstanzaVerifiche

                    ' The counts are reset and then summed over only the required parts. For
                    ' example, surface condensation 4 of 4 plus interstitial 3 of 2 gives a row of
                    ' 7 checks with 6 passed.
                    If .CondensaSuperficiale.VerificaRichiesta OrElse .CondensaInterstiziale.VerificaRichiesta Then
                        NR_Verifiche = 0
                        NR_Verificati = 0
                        If .CondensaSuperficiale.VerificaRichiesta Then
                            NR_Verifiche += .CondensaSuperficiale.NrVerifiche
                            NR_Verificati += .CondensaSuperficiale.NrVerificati
                            Esito = (Esito AndAlso .CondensaSuperficiale.Verificata)
                        End If
                        If .CondensaInterstiziale.VerificaRichiesta Then
                            NR_Verifiche += .CondensaInterstiziale.NrVerifiche
                            NR_Verificati += .CondensaInterstiziale.NrVerificati
                            Esito = (Esito AndAlso .CondensaInterstiziale.Verificata)
                        End If
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Condensa, NR_Verifiche, NR_Verificati, "")
                    End If
                    If .InerziaTermica.VerificaRichiesta Then
                        NR_Verifiche = .InerziaTermica.NrVerifiche
                        NR_Verificati = .InerziaTermica.NrVerificati
                        Esito = (Esito AndAlso .InerziaTermica.Verificata)
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Inerzia_Termica, NR_Verifiche, NR_Verificati, "")
                    End If

                    If .TrasmittanzaStrutture.VerificaRichiesta Then
                        NR_Verifiche = .TrasmittanzaStrutture.NrVerifiche
                        NR_Verificati = .TrasmittanzaStrutture.NrVerificati
                        Esito = (Esito AndAlso .TrasmittanzaStrutture.Verificata)
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Strutture, NR_Verifiche, NR_Verificati, "")
                    End If

                    If .TrasmittanzaPartizioni.VerificaRichiesta Then
                        NR_Verifiche = .TrasmittanzaPartizioni.NrVerifiche
                        NR_Verificati = .TrasmittanzaPartizioni.NrVerificati
                        Esito = (Esito AndAlso .TrasmittanzaPartizioni.Verificata)
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Partizioni_Interne, NR_Verifiche, NR_Verificati, "")
                    End If

                    If .HprimoT.VerificaRichiesta Then
                        NR_Verifiche = .HprimoT.NrVerifiche
                        NR_Verificati = .HprimoT.NrVerificati
                        Esito = (Esito AndAlso .HprimoT.Verificata)
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.HprimoT, NR_Verifiche, NR_Verificati, "")
                    End If

                    If .ASolEst.VerificaRichiesta Then
                        NR_Verifiche = .ASolEst.NrVerifiche
                        NR_Verificati = .ASolEst.NrVerificati
                        Esito = (Esito AndAlso .ASolEst.Verificata)
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.ASoleEst, NR_Verifiche, NR_Verificati, "")
                    End If

                    If .TrasmissioneSolare.VerificaRichiesta Then
                        NR_Verifiche = .TrasmissioneSolare.NrVerifiche
                        NR_Verificati = .TrasmissioneSolare.NrVerificati
                        Esito = (Esito AndAlso .TrasmissioneSolare.Verificata)
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Trasmissione_Solare, NR_Verifiche, NR_Verificati, "")
                    End If

                    If .Ep.VerificaRichiesta Then
                        NR_Verifiche = .Ep.NrVerifiche
                        NR_Verificati = .Ep.NrVerificati
                        Esito = (Esito AndAlso .Ep.Verificata)
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Ep, NR_Verifiche, NR_Verificati, "")
                    End If

                    If .RendimentoImpianto.VerificaRichiesta Then
                        NR_Verifiche = .RendimentoImpianto.NrVerifiche
                        NR_Verificati = .RendimentoImpianto.NrVerificati
                        Esito = (Esito AndAlso .RendimentoImpianto.Verificata)
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Caldaia, NR_Verifiche, NR_Verificati, "")
                    End If
                    If .Eta.VerificaRichiesta Then
                        NR_Verifiche = .Eta.NrVerifiche
                        NR_Verificati = .Eta.NrVerificati
                        Esito = (Esito AndAlso .Eta.Verificata)
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Eta, NR_Verifiche, NR_Verificati, "")
                    End If
                    If .Muffa.VerificaRichiesta Then
                        ' A required mould check with no elements is counted as 1 check with 0
                        ' passed. It sets the outcome to False outright rather than ANDing, which
                        ' has the same effect.
                        If .Muffa.ElementiVerificati Is Nothing OrElse .Muffa.ElementiVerificati.Count = 0 Then
                            NR_Verifiche = 1
                            NR_Verificati = 0
                            Esito = False
                        Else
                            NR_Verifiche = .Muffa.NrVerifiche
                            NR_Verificati = .Muffa.NrVerificati
                            Esito = (Esito AndAlso .Muffa.Verificata)
                        End If
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Muffa, NR_Verifiche, NR_Verificati, "")
                    End If
                    If .Dlgs_28_QrW.VerificaRichiesta OrElse .Dlgs_28_QrGL.VerificaRichiesta OrElse .Dlgs_28_Phv.VerificaRichiesta OrElse .Dlgs_28_Epi.VerificaRichiesta Then
                        NR_Verifiche = 0
                        NR_Verificati = 0
                        ' When Epi is required, only its counts and outcome are used, and the
                        ' other three renewable checks are ignored here. Otherwise the required
                        ' ones among QrW, QrGL and Phv are summed; for example, QrW 1 of 1 with
                        ' Phv 1 of 0 gives 2 checks, 1 passed, and a False outcome.
                        If .Dlgs_28_Epi.VerificaRichiesta Then
                            NR_Verifiche += .Dlgs_28_Epi.NrVerifiche
                            NR_Verificati += .Dlgs_28_Epi.NrVerificati
                            Esito = (Esito AndAlso .Dlgs_28_Epi.Verificata)
                        Else
                            If .Dlgs_28_QrW.VerificaRichiesta Then
                                NR_Verifiche += .Dlgs_28_QrW.NrVerifiche
                                NR_Verificati += .Dlgs_28_QrW.NrVerificati
                                Esito = (Esito AndAlso .Dlgs_28_QrW.Verificata)
                            End If
                            If .Dlgs_28_QrGL.VerificaRichiesta Then
                                NR_Verifiche += .Dlgs_28_QrGL.NrVerifiche
                                NR_Verificati += .Dlgs_28_QrGL.NrVerificati
                                Esito = (Esito AndAlso .Dlgs_28_QrGL.Verificata)
                            End If
                            If .Dlgs_28_Phv.VerificaRichiesta Then
                                NR_Verifiche += .Dlgs_28_Phv.NrVerifiche
                                NR_Verificati += .Dlgs_28_Phv.NrVerificati
                                Esito = (Esito AndAlso .Dlgs_28_Phv.Verificata)
                            End If

                        End If
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Dlgs28, NR_Verifiche, NR_Verificati, "")

                    End If
                    ' The four city-regulation checks are summed into a single row in the same way
                    ' as the condensation row.
                    If .Milano_Ep.VerificaRichiesta OrElse .Milano_Trasmittanza.VerificaRichiesta OrElse .Milano_Sfasamento.VerificaRichiesta OrElse .Milano_Attenuazione.VerificaRichiesta Then
                        NR_Verifiche = 0
                        NR_Verificati = 0
                        If .Milano_Ep.VerificaRichiesta Then
                            NR_Verifiche += .Milano_Ep.NrVerifiche
                            NR_Verificati += .Milano_Ep.NrVerificati
                            Esito = (Esito AndAlso .Milano_Ep.Verificata)
                        End If
                        If .Milano_Trasmittanza.VerificaRichiesta Then
                            NR_Verifiche += .Milano_Trasmittanza.NrVerifiche
                            NR_Verificati += .Milano_Trasmittanza.NrVerificati
                            Esito = (Esito AndAlso .Milano_Trasmittanza.Verificata)
                        End If
                        If .Milano_Sfasamento.VerificaRichiesta Then
                            NR_Verifiche += .Milano_Sfasamento.NrVerifiche
                            NR_Verificati += .Milano_Sfasamento.NrVerificati
                            Esito = (Esito AndAlso .Milano_Sfasamento.Verificata)
                        End If
                        If .Milano_Attenuazione.VerificaRichiesta Then
                            NR_Verifiche += .Milano_Attenuazione.NrVerifiche
                            NR_Verificati += .Milano_Attenuazione.NrVerificati
                            Esito = (Esito AndAlso .Milano_Attenuazione.Verificata)
                        End If
                        AggiungiRiga_CheckList(E_TABELLE_VERIFICHE.Milano, NR_Verifiche, NR_Verificati, "")
                    End If

                End With
            End If

            ' The overall outcome is passed when the table is closed, after every row has been
            ' added.
            ChiudiTabella_CheckList(Esito)

        End Sub

	End Class
End Namespace
