' Writes the legal-compliance report for one selected verification table into a
' clGriglia_Verifiche grid, from either a single clVerificheLegge90 result or a list of them
' covering several units. Each of the three ScriviVerificheDiLegge overloads stores the table
' type, the data source, the certification GUID and the progress controls, then calls the
' inherited ScriviVerificheDiLegge(True). The overridden ScriviVerifiche writes the header rows
' and then either one pass of checklist, detail and failure tables, or one aggregate checklist
' followed by a detail pass per list element and a failure table naming the units that failed.
' IstanzaVerifiche and IstanzeVerifiche are shared state: the instance and list overloads set one
' and clear the other, and the writing loops point IstanzaVerifiche at each list element in turn.
' VerificaRichiesta tells callers whether the selected table has any required sub-check.
Imports DevComponents.DotNetBar.Controls

Imports TERMOLOG.VerificheDiLegge

Namespace VerificheDiLegge
    Public Class clCompilaVerificheDiLegge_90_Singola : Inherits clCompilaVerificheDiLegge_90

        ''' <summary>
        ''' Table selected by the last ScriviVerificheDiLegge call. Every Select Case in this class
        ''' branches on it, and until one of those calls sets it, it holds the enum's default value.
        ''' </summary>
        Dim TipoVerifica As E_TABELLE_VERIFICHE

        Public Sub New(ByRef _Grid_Verifica As clGriglia_Verifiche)
            MyBase.New(_Grid_Verifica)
        End Sub


        ''' <summary>
        ''' True when at least one sub-check of the selected table is flagged as required, either on
        ''' the single instance or on any element of the list. The list branches return on the first
        ''' required element and otherwise fall through to the final False.
        ''' </summary>
        Public ReadOnly Property VerificaRichiesta As Boolean
            Get
                ' This returns False at once only when both IstanzaVerifiche and
                ' IstanzeVerifiche are Nothing. The list overload clears it, and only the write loops
                ' assign it afterwards, leaving it at the last element.
                If IstanzaVerifiche Is Nothing AndAlso IstanzeVerifiche Is Nothing Then Return False
                'è da verificare...
                Select Case TipoVerifica
                    ' Congruità never counts as required, whatever the data holds, so it never
                    ' gets a detail table through this test.
                    Case E_TABELLE_VERIFICHE.Congruità
                        Return False
                    Case E_TABELLE_VERIFICHE.Condensa
                        ' When both fields are set, the list is tested and IstanzaVerifiche is
                        ' ignored. One required sub-check in any element is enough.
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.CondensaSuperficiale.VerificaRichiesta OrElse
                                    x.CondensaInterstiziale.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.CondensaSuperficiale.VerificaRichiesta OrElse
                                    IstanzaVerifiche.CondensaInterstiziale.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.Inerzia_Termica
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.InerziaTermica.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.InerziaTermica.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.Strutture
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.TrasmittanzaStrutture.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.TrasmittanzaStrutture.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.Partizioni_Interne
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.TrasmittanzaPartizioni.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.TrasmittanzaPartizioni.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.HprimoT
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.HprimoT.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.HprimoT.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.ASoleEst
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.ASolEst.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.ASolEst.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.Trasmissione_Solare
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.TrasmissioneSolare.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.TrasmissioneSolare.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.Ep
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.Ep.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.Ep.VerificaRichiesta
                        End If
                    ' Required if the overall RendimentoImpianto check or any entry of
                    ' RendimentoImpiantoUI is required. A Nothing RendimentoImpiantoUI just skips
                    ' that scan. Unlike the simpler cases, a single instance with nothing required
                    ' falls through to the final False instead of returning directly.
                    Case E_TABELLE_VERIFICHE.Caldaia
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.RendimentoImpianto.VerificaRichiesta Then Return True
                                If x.RendimentoImpiantoUI IsNot Nothing Then
                                    For Each y In x.RendimentoImpiantoUI
                                        If y.VerificaRichiesta Then Return True
                                    Next
                                End If
                            Next
                        Else
                            If IstanzaVerifiche.RendimentoImpianto.VerificaRichiesta Then Return True
                            If IstanzaVerifiche.RendimentoImpiantoUI IsNot Nothing Then
                                For Each x In IstanzaVerifiche.RendimentoImpiantoUI
                                    If x.VerificaRichiesta Then Return True
                                Next
                            End If
                        End If
                    ' Same two-level test as Caldaia, on Eta and the EtaUI entries.
                    Case E_TABELLE_VERIFICHE.Eta
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.Eta.VerificaRichiesta Then Return True
                                If x.EtaUI IsNot Nothing Then
                                    For Each y In x.EtaUI
                                        If y.VerificaRichiesta Then Return True
                                    Next
                                End If
                            Next
                        Else
                            If IstanzaVerifiche.Eta.VerificaRichiesta Then Return True
                            If IstanzaVerifiche.EtaUI IsNot Nothing Then
                                For Each x In IstanzaVerifiche.EtaUI
                                    If x.VerificaRichiesta Then Return True
                                Next
                            End If
                        End If
                    Case E_TABELLE_VERIFICHE.Muffa
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.Muffa.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.Muffa.VerificaRichiesta
                        End If
                    ' All four sub-checks count here, Epi included, while the checklist counts
                    ' only Epi whenever Epi is required.
                    Case E_TABELLE_VERIFICHE.Dlgs28
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.Dlgs_28_QrW.VerificaRichiesta OrElse
                                    x.Dlgs_28_QrGL.VerificaRichiesta OrElse
                                    x.Dlgs_28_Phv.VerificaRichiesta OrElse
                                    x.Dlgs_28_Epi.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.Dlgs_28_QrW.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Dlgs_28_QrGL.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Dlgs_28_Phv.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Dlgs_28_Epi.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.Dlgs199
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.Dlgs_199_QrW.VerificaRichiesta OrElse
                                    x.Dlgs_199_QrGL.VerificaRichiesta OrElse
                                    x.Dlgs_199_Phv.VerificaRichiesta OrElse
                                    x.Dlgs_199_Epi.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.Dlgs_199_QrW.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Dlgs_199_QrGL.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Dlgs_199_Phv.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Dlgs_199_Epi.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.DGP162
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.DGP_162.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.DGP_162.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.Milano
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.Milano_Ep.VerificaRichiesta OrElse
                                    x.Milano_Trasmittanza.VerificaRichiesta OrElse
                                    x.Milano_Sfasamento.VerificaRichiesta OrElse
                                    x.Milano_Attenuazione.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.Milano_Ep.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Milano_Trasmittanza.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Milano_Sfasamento.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Milano_Attenuazione.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.EmiliaRomagna
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.Emilia_EtaU.VerificaRichiesta OrElse
                                    x.Emilia_EtaGn.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.Emilia_EtaU.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Emilia_EtaGn.VerificaRichiesta
                        End If
                    Case E_TABELLE_VERIFICHE.Piemonte
                        If IstanzeVerifiche IsNot Nothing Then
                            For Each x As clVerificheLegge90 In IstanzeVerifiche
                                If x.Piemonte_Trasmittanza.VerificaRichiesta OrElse
                                        x.Piemonte_Copertura.VerificaRichiesta Then Return True
                            Next
                        Else
                            Return IstanzaVerifiche.Piemonte_Trasmittanza.VerificaRichiesta OrElse
                                    IstanzaVerifiche.Piemonte_Copertura.VerificaRichiesta
                        End If
                End Select
                ' Reached for values no Case handles, for a list where no element has a required
                ' sub-check, and for single Caldaia or Eta instances with nothing required.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Computes the checks for a certification, optionally for a scenario, through
        ''' CalcolaVerifiche, then writes them. Unlike the other two overloads, it does not set or
        ''' clear IstanzaVerifiche or IstanzeVerifiche itself.
        ''' </summary>
        Public Overloads Sub ScriviVerificheDiLegge(verifica As E_TABELLE_VERIFICHE, _GUID_Certificazione As String, Optional ByVal _GUID_Scenario As String = "", Optional progressBar As ProgressBarX = Nothing, Optional lblStato As Label = Nothing)
            ' With Resume Next, an error raised inside CalcolaVerifiche does not stop the write
            ' call that follows.
            On Error Resume Next
            TipoVerifica = verifica
            GUID_Certificazione = _GUID_Certificazione
            Progress = progressBar
            Stato = lblStato
            CalcolaVerifiche(_GUID_Certificazione, _GUID_Scenario)
            ScriviVerificheDiLegge(True)
        End Sub

        ''' <summary>
        ''' Writes an already computed single result. Verifiche must not be Nothing: its
        ''' GUID_Certificazione is read straight away, and this overload has no error trap.
        ''' </summary>
        Public Overloads Sub ScriviVerificheDiLegge(verifica As E_TABELLE_VERIFICHE, Verifiche As clVerificheLegge90, Optional progressBar As ProgressBarX = Nothing, Optional lblStato As Label = Nothing)
            TipoVerifica = verifica
            ' Clearing the list sends every IstanzeVerifiche test in this class down the
            ' single-instance path.
            IstanzeVerifiche = Nothing
            IstanzaVerifiche = Verifiche
            GUID_Certificazione = IstanzaVerifiche.GUID_Certificazione
            Progress = progressBar
            Stato = lblStato
            ScriviVerificheDiLegge(True)
        End Sub
        ''' <summary>
        ''' Writes results for several units at once. The GUID starts as the building's and is
        ''' replaced per element while writing.
        ''' </summary>
        Public Overloads Sub ScriviVerificheDiLegge(verifica As E_TABELLE_VERIFICHE, Verifiche As List(Of clVerificheLegge90), Optional progressBar As ProgressBarX = Nothing, Optional lblStato As Label = Nothing)
            TipoVerifica = verifica
            IstanzeVerifiche = Verifiche
            ' Clearing the single instance makes the list branches run. The checklist and detail
            ' loops then assign it to each element in turn.
            IstanzaVerifiche = Nothing
            ' ScriviVerifiche compares each element's GUID with this same Edificio.GUID to pick
            ' out the whole-building entry.
            GUID_Certificazione = Edificio.GUID
            Progress = progressBar
            Stato = lblStato
            ScriviVerificheDiLegge(True)
        End Sub

        ''' <summary>
        ''' Writes the report header, then branches on whether a list is set. For a list it writes
        ''' one aggregate checklist, a detail pass per element, and a failure table that names units
        ''' rather than individual errors.
        ''' </summary>
        Protected Overrides Sub ScriviVerifiche()
            On Error Resume Next

            Grid_Verifica.aggiungiRigaPiccola()
            Grid_Verifica.Titolo(My.Resources.Verifiche_di_legge_secondo & TERMOLOG.Archivi.clDati.DECRETO_Da_Enum_a_String(ProgettoCorrente.Decreto, ProgettoCorrente.IsVerificatoMotoreCENED2) & " - " & NomeUI, "")
            ' The limits line joins the text for ProgettoCorrente.Limiti with the year chosen for
            ' the limits column.
            Grid_Verifica.Tabella_Commento(My.Resources.Valori_limite_di_riferimento & TERMOLOG.Archivi.LimitiENormative.GETTesto_DaNomeXML(ProgettoCorrente.Limiti) & My.Resources._anno & TERMOLOG.Archivi.clFileXML_ULimite_Legge90.Anno_PerColonnaLimiti(ProgettoCorrente))
            ' The " - NZEB" suffix is appended only when EdificioEnergiaQuasiZero is set;
            ' otherwise nothing is appended.
            Grid_Verifica.Tabella_Commento(My.Resources.Tipo_di_intervento & TERMOLOG.Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(ProgettoCorrente.TipoIntervento_Legge90) & IIf(ProgettoCorrente.EdificioEnergiaQuasiZero, " - NZEB", ""))
            If IstanzeVerifiche Is Nothing Then
                ' Passing True makes the single pass write its own checklist, detail and failure
                ' table.
                ScriviVerifiche(True)
            Else
                ' The aggregate checklist is written once, before any detail. It walks the list
                ' itself and leaves IstanzaVerifiche at the last element, which is why the loop
                ' below reassigns it for each element.
                ScriviVerifiche_CheckList_Legge90()

                ' Labels of the elements whose detail pass reported errors, in list order. They
                ' become the rows of the final failure table.
                Dim l_edificio As New List(Of String)

                For Each x As clVerificheLegge90 In IstanzeVerifiche
                    ' Cleared before each element so that the Count test below sees only this
                    ' element's errors.
                    errori_verifiche.Clear()
                    IstanzaVerifiche = x
                    ' Updated so that both the detail writer and the label lookup refer to this
                    ' element.
                    GUID_Certificazione = x.GUID_Certificazione
                    ' False means no per-element checklist or failure table, and for Strutture and
                    ' HprimoT no checklist details either.
                    ScriviVerifiche(False)
                    If errori_verifiche.Count > 0 Then
                        ' An element whose GUID equals Edificio.GUID is labelled "Intero
                        ' Edificio". Any other element is labelled with the string Me.Item returns
                        ' for its GUID.
                        If Edificio.GUID = GUID_Certificazione Then
                            l_edificio.Add("Intero Edificio")
                        Else
                            l_edificio.Add(Me.Item(GUID_Certificazione))
                        End If
                    End If
                Next
                ' The last element's individual errors are dropped, so the failure table is built
                ' only from the labels added next.
                errori_verifiche.Clear()

                For Each x As String In l_edificio
                    AggiungiElementoNonVerificato(x)
                Next
                ' A single failure table is written for the whole list.
                ScriviVerificheNegative()
            End If
        End Sub

        ''' <summary>
        ''' Writes the detail table for TipoVerifica from IstanzaVerifiche. With checklist True it
        ''' also writes the checklist before the detail and the failure table after it, as the
        ''' single-instance path needs. The list path passes False and writes those tables itself.
        ''' </summary>
        Private Overloads Sub ScriviVerifiche(checklist As Boolean)
            On Error Resume Next
            ' Each path that writes a table makes three AvanzaStatus calls: empty, table name,
            ' empty. Congruità makes only the two empty ones.
            ResetStatus(3)
            Grid_Verifica.Titolo(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & NomeUI, "")

            AvanzaStatus("")

            If checklist Then
                ScriviVerifiche_CheckList_Legge90()
            End If

            ' With no instance, the checklist (if requested) has already been written, but no
            ' detail and no failure table follow.
            If IstanzaVerifiche Is Nothing Then Exit Sub

            Select Case TipoVerifica
                ' Congruità writes nothing beyond the title and the checklist.
                Case E_TABELLE_VERIFICHE.Congruità
                    'Non si fa nulla...
                Case E_TABELLE_VERIFICHE.Condensa
                    'è da verificare...ma va fatta manualmente...
                    'la ricerca delle strutture di contorno all'unità/ambiente riscaldato non è automatizzabile.
                    AvanzaStatus(My.Resources.Condensa_superficiale_e_inters)
                    ScriviVerifiche_Condensa()
                Case E_TABELLE_VERIFICHE.Inerzia_Termica
                    'è da verificare...
                    AvanzaStatus(My.Resources.Inerzia_termica)
                    ScriviVerifiche_Inerzia()
                Case E_TABELLE_VERIFICHE.Strutture
                    AvanzaStatus(My.Resources.Trasmittanza_strutture0)
                    ScriviVerifica_TrasmittanzaPerTipologia(IstanzaVerifiche.TrasmittanzaStrutture)
                    ' Checklist details are added only in the single-instance pass, right after
                    ' the transmittance detail. HprimoT below does the same.
                    If checklist Then Grid_Verifica.Tabella_CheckList_AggiungiDettagli()
                Case E_TABELLE_VERIFICHE.Partizioni_Interne
                    AvanzaStatus(My.Resources.Trasmittanza_partizioni_intern0)
                    ScriviVerifica_TrasmittanzaPartizioni(IstanzaVerifiche.TrasmittanzaPartizioni)
                Case E_TABELLE_VERIFICHE.HprimoT
                    'è da verificare...
                    AvanzaStatus("H'T")
                    ScriviVerifica_HprimoT(IstanzaVerifiche.HprimoT)
                    If checklist Then Grid_Verifica.Tabella_CheckList_AggiungiDettagli()
                Case E_TABELLE_VERIFICHE.ASoleEst
                    AvanzaStatus(My.Resources.Area_solare_estiva_equivalente)
                    ScriviVerifica_ASolEst_ASupUtile(IstanzaVerifiche.ASolEst)
                Case E_TABELLE_VERIFICHE.Trasmissione_Solare
                    'è da verificare...
                    AvanzaStatus(My.Resources.Fattore_di_trasmissione_solare0)
                    ScriviVerifica_Finestre_ggl_sh(IstanzaVerifiche.TrasmissioneSolare)
                Case E_TABELLE_VERIFICHE.Ep
                    'è da verificare...
                    AvanzaStatus("Ep")
                    ScriviVerifiche_Ep()
                Case E_TABELLE_VERIFICHE.Caldaia
                    'è da verificare...
                    AvanzaStatus(My.Resources.Efficienza_del_generatore_di_c2)
                    ScriviVerifica_RendimentoImpianto()
                Case E_TABELLE_VERIFICHE.Eta
                    'è da verificare...
                    AvanzaStatus("Eta")
                    ScriviVerifiche_Eta()
                Case E_TABELLE_VERIFICHE.Muffa
                    'è da verificare...
                    AvanzaStatus("Muffa")
                    ScriviVerifiche_Muffa()

                Case E_TABELLE_VERIFICHE.Dlgs28
                    'è da verificare...
                    AvanzaStatus("Dlgs 28")
                    ScriviVerifiche_Dlgs_28()
                Case E_TABELLE_VERIFICHE.Dlgs199
                    'è da verificare...
                    AvanzaStatus("Dlgs 199")
                    ScriviVerifiche_Dlgs_199()
                Case E_TABELLE_VERIFICHE.DGP162
                    'è da verificare...
                    AvanzaStatus("DGP 162")
                    ScriviVerifiche_DGP_162()
                Case E_TABELLE_VERIFICHE.Milano
                    'è da verificare...
                    AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)
                    ScriviVerifiche_Milano()
                Case E_TABELLE_VERIFICHE.EmiliaRomagna
                    'è da verificare...
                    AvanzaStatus("Emilia Romagna")
                    ScriviVerifiche_Emilia()
                Case E_TABELLE_VERIFICHE.Piemonte
                    'è da verificare...
                    AvanzaStatus("Piemonte")
                    ScriviVerifiche_Piemonte()
            End Select

            AvanzaStatus("")
            If checklist Then
                ' Failure table for the single-instance path only. The list path writes its own,
                ' built from unit labels.
                ScriviVerificheNegative()
            End If
        End Sub

        ''' <summary>
        ''' Opens the checklist table, adds one summary row for TipoVerifica and closes the table
        ''' with the overall outcome. For one instance the row holds sub-check counts. For a list it
        ''' counts elements: one check per element, and one pass per element whose required
        ''' sub-checks all passed. Example: three elements where only the second fails give a row of
        ''' 3 checks and 2 verified, and the table closes as not verified.
        ''' </summary>
        Private Sub ScriviVerifiche_CheckList_Legge90()
            On Error Resume Next

            ApriTabella_CheckList()

            ' In the list case this flag is shared across iterations. Cases that never assign it,
            ' such as Congruità, leave it False, so no element counts as passed.
            Dim verificato As Boolean = False
            Dim nrVerifiche As Integer = 0
            Dim nrVerificati As Integer = 0

            If IstanzeVerifiche Is Nothing Then
                ScriviVerifiche_CheckList_Legge90(verificato, nrVerifiche, nrVerificati)
            Else
                For Each x As clVerificheLegge90 In IstanzeVerifiche
                    IstanzaVerifiche = x
                    ' Fresh counters for each element, because several cases add to them rather
                    ' than assign. Their values are not used after the call.
                    Dim nv As Integer = 0
                    Dim nvi As Integer = 0
                    ScriviVerifiche_CheckList_Legge90(verificato, nv, nvi)
                    ' Counts elements, not the sub-checks inside them.
                    nrVerifiche += 1
                    nrVerificati += IIf(verificato, 1, 0)
                Next
                ' An empty list gives 0 = 0, so the table closes as verified with counts 0 and 0.
                verificato = nrVerifiche = nrVerificati
            End If

            AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
            ChiudiTabella_CheckList(verificato)
        End Sub
        ''' <summary>
        ''' Copies the counts and outcome for TipoVerifica from IstanzaVerifiche into the ByRef
        ''' arguments. Callers must pass zeroed counters, because the multi-part cases add to them.
        ''' When IstanzaVerifiche is Nothing, or for Congruità, the arguments are left as passed.
        ''' </summary>
        Private Sub ScriviVerifiche_CheckList_Legge90(ByRef verificato As Boolean, ByRef nrVerifiche As Integer, ByRef nrVerificati As Integer)
            On Error Resume Next

            Select Case TipoVerifica
                Case E_TABELLE_VERIFICHE.Congruità
                    'Non si fa nulla...
                Case E_TABELLE_VERIFICHE.Condensa
                    ' The surface and interstitial checks are summed, counting only those flagged
                    ' as required, and every required one must pass. With neither required, the
                    ' result is 0 of 0 and verified.
                    If IstanzaVerifiche IsNot Nothing Then
                        verificato = True
                        With IstanzaVerifiche.CondensaSuperficiale
                            If .VerificaRichiesta = True Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With
                        With IstanzaVerifiche.CondensaInterstiziale
                            If .VerificaRichiesta = True Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With
                    End If
                Case E_TABELLE_VERIFICHE.Inerzia_Termica
                    If IstanzaVerifiche IsNot Nothing Then
                        ' Single-part checks copy NrVerifiche, NrVerificati and Verificata
                        ' straight from their sub-check object.
                        nrVerifiche = IstanzaVerifiche.InerziaTermica.NrVerifiche
                        nrVerificati = IstanzaVerifiche.InerziaTermica.NrVerificati
                        verificato = IstanzaVerifiche.InerziaTermica.Verificata
                    End If
                Case E_TABELLE_VERIFICHE.Strutture
                    If IstanzaVerifiche IsNot Nothing Then
                        nrVerifiche = IstanzaVerifiche.TrasmittanzaStrutture.NrVerifiche
                        nrVerificati = IstanzaVerifiche.TrasmittanzaStrutture.NrVerificati
                        verificato = IstanzaVerifiche.TrasmittanzaStrutture.Verificata
                    End If
                Case E_TABELLE_VERIFICHE.Partizioni_Interne
                    If IstanzaVerifiche IsNot Nothing Then
                        nrVerifiche = IstanzaVerifiche.TrasmittanzaPartizioni.NrVerifiche
                        nrVerificati = IstanzaVerifiche.TrasmittanzaPartizioni.NrVerificati
                        verificato = IstanzaVerifiche.TrasmittanzaPartizioni.Verificata
                    End If
                Case E_TABELLE_VERIFICHE.HprimoT
                    If IstanzaVerifiche IsNot Nothing Then
                        nrVerifiche = IstanzaVerifiche.HprimoT.NrVerifiche
                        nrVerificati = IstanzaVerifiche.HprimoT.NrVerificati
                        verificato = IstanzaVerifiche.HprimoT.Verificata
                    End If
                Case E_TABELLE_VERIFICHE.ASoleEst
                    If IstanzaVerifiche IsNot Nothing Then
                        nrVerifiche = IstanzaVerifiche.ASolEst.NrVerifiche
                        nrVerificati = IstanzaVerifiche.ASolEst.NrVerificati
                        verificato = IstanzaVerifiche.ASolEst.Verificata
                    End If
                Case E_TABELLE_VERIFICHE.Trasmissione_Solare
                    If IstanzaVerifiche IsNot Nothing Then
                        nrVerifiche = IstanzaVerifiche.TrasmissioneSolare.NrVerifiche
                        nrVerificati = IstanzaVerifiche.TrasmissioneSolare.NrVerificati
                        verificato = IstanzaVerifiche.TrasmissioneSolare.Verificata
                    End If
                Case E_TABELLE_VERIFICHE.Ep
                    If IstanzaVerifiche IsNot Nothing Then
                        nrVerifiche = IstanzaVerifiche.Ep.NrVerifiche
                        nrVerificati = IstanzaVerifiche.Ep.NrVerificati
                        verificato = IstanzaVerifiche.Ep.Verificata
                    End If
                Case E_TABELLE_VERIFICHE.Caldaia
                    If IstanzaVerifiche IsNot Nothing Then
                        ' When the overall RendimentoImpianto check is required, it replaces the
                        ' RendimentoImpiantoUI entries and counts as exactly one check. Otherwise
                        ' each required entry counts as one. Example: three required entries that
                        ' pass, fail and pass give 3 checks, 2 verified, not verified. With
                        ' nothing required, the result is 0 of 0 and verified.
                        verificato = True
                        If IstanzaVerifiche.RendimentoImpianto.VerificaRichiesta Then
                            nrVerifiche = 1
                            nrVerificati = IIf(IstanzaVerifiche.RendimentoImpianto.Verificata, 1, 0)
                            verificato = IstanzaVerifiche.RendimentoImpianto.Verificata
                        ElseIf IstanzaVerifiche.RendimentoImpiantoUI IsNot Nothing Then
                            verificato = True
                            For Each x In IstanzaVerifiche.RendimentoImpiantoUI
                                If x.VerificaRichiesta Then
                                    nrVerifiche += 1
                                    nrVerificati += IIf(x.Verificata, 1, 0)
                                    verificato = verificato AndAlso x.Verificata
                                End If
                            Next
                        End If
                    End If
                Case E_TABELLE_VERIFICHE.Eta
                    If IstanzaVerifiche IsNot Nothing Then
                        ' Same rule as Caldaia: Eta, when required, counts as a single check;
                        ' otherwise each required EtaUI entry counts as one.
                        verificato = True
                        If IstanzaVerifiche.Eta.VerificaRichiesta Then
                            nrVerifiche = 1
                            nrVerificati = IIf(IstanzaVerifiche.Eta.Verificata, 1, 0)
                            verificato = IstanzaVerifiche.Eta.Verificata
                        ElseIf IstanzaVerifiche.EtaUI IsNot Nothing Then
                            verificato = True
                            For Each x In IstanzaVerifiche.EtaUI
                                If x.VerificaRichiesta Then
                                    nrVerifiche += 1
                                    nrVerificati += IIf(x.Verificata, 1, 0)
                                    verificato = verificato AndAlso x.Verificata
                                End If
                            Next
                        End If
                    End If
                Case E_TABELLE_VERIFICHE.Muffa
                    If IstanzaVerifiche IsNot Nothing Then
                        ' Having no verified elements, whether the collection is Nothing or empty,
                        ' is reported as one failed check (1 check, 0 verified) rather than as
                        ' nothing to check.
                        If IstanzaVerifiche.Muffa.ElementiVerificati Is Nothing OrElse IstanzaVerifiche.Muffa.ElementiVerificati.Count = 0 Then
                            nrVerifiche = 1
                            nrVerificati = 0
                            verificato = False
                        Else
                            nrVerifiche = IstanzaVerifiche.Muffa.NrVerifiche
                            nrVerificati = IstanzaVerifiche.Muffa.NrVerificati
                            verificato = IstanzaVerifiche.Muffa.Verificata
                        End If
                    End If
                Case E_TABELLE_VERIFICHE.Dlgs28
                    If IstanzaVerifiche IsNot Nothing Then
                        verificato = True
                        ' When Epi is required, it alone is counted, and QrW, QrGL and Phv are
                        ' ignored even if they are flagged as required. Otherwise those three are
                        ' summed, and every required one must pass.
                        If IstanzaVerifiche.Dlgs_28_Epi.VerificaRichiesta Then
                            nrVerifiche += IstanzaVerifiche.Dlgs_28_Epi.NrVerifiche
                            nrVerificati += IstanzaVerifiche.Dlgs_28_Epi.NrVerificati
                            verificato = verificato AndAlso IstanzaVerifiche.Dlgs_28_Epi.Verificata
                        Else
                            With IstanzaVerifiche.Dlgs_28_QrW
                                If .VerificaRichiesta Then
                                    nrVerifiche += .NrVerifiche
                                    nrVerificati += .NrVerificati
                                    verificato = verificato AndAlso .Verificata
                                End If
                            End With
                            With IstanzaVerifiche.Dlgs_28_QrGL
                                If .VerificaRichiesta Then
                                    nrVerifiche += .NrVerifiche
                                    nrVerificati += .NrVerificati
                                    verificato = verificato AndAlso .Verificata
                                End If
                            End With
                            With IstanzaVerifiche.Dlgs_28_Phv
                                If .VerificaRichiesta Then
                                    nrVerifiche += .NrVerifiche
                                    nrVerificati += .NrVerificati
                                    verificato = verificato AndAlso .Verificata
                                End If
                            End With
                        End If
                    End If
                Case E_TABELLE_VERIFICHE.Dlgs199
                    If IstanzaVerifiche IsNot Nothing Then
                        verificato = True
                        ' Same precedence as Dlgs28: a required Dlgs_199_Epi hides the other three
                        ' sub-checks.
                        If IstanzaVerifiche.Dlgs_199_Epi.VerificaRichiesta Then
                            nrVerifiche += IstanzaVerifiche.Dlgs_199_Epi.NrVerifiche
                            nrVerificati += IstanzaVerifiche.Dlgs_199_Epi.NrVerificati
                            verificato = verificato AndAlso IstanzaVerifiche.Dlgs_199_Epi.Verificata
                        Else
                            With IstanzaVerifiche.Dlgs_199_QrW
                                If .VerificaRichiesta Then
                                    nrVerifiche += .NrVerifiche
                                    nrVerificati += .NrVerificati
                                    verificato = verificato AndAlso .Verificata
                                End If
                            End With
                            With IstanzaVerifiche.Dlgs_199_QrGL
                                If .VerificaRichiesta Then
                                    nrVerifiche += .NrVerifiche
                                    nrVerificati += .NrVerificati
                                    verificato = verificato AndAlso .Verificata
                                End If
                            End With
                            With IstanzaVerifiche.Dlgs_199_Phv
                                If .VerificaRichiesta Then
                                    nrVerifiche += .NrVerifiche
                                    nrVerificati += .NrVerificati
                                    verificato = verificato AndAlso .Verificata
                                End If
                            End With
                        End If
                    End If
                Case E_TABELLE_VERIFICHE.DGP162
                    If IstanzaVerifiche IsNot Nothing Then
                        ' Single-part check, copied as is.
                        nrVerifiche = IstanzaVerifiche.DGP_162.NrVerifiche
                        nrVerificati = IstanzaVerifiche.DGP_162.NrVerificati
                        verificato = IstanzaVerifiche.DGP_162.Verificata
                    End If
                Case E_TABELLE_VERIFICHE.Milano
                    If IstanzaVerifiche IsNot Nothing Then
                        ' The four sub-checks are summed when required. Example: Ep at 1 of 1
                        ' passed and Trasmittanza at 4 of 5 failed, with the others not required,
                        ' give 6 checks, 5 verified, not verified.
                        verificato = True
                        With IstanzaVerifiche.Milano_Ep
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With
                        With IstanzaVerifiche.Milano_Trasmittanza
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With
                        With IstanzaVerifiche.Milano_Sfasamento
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With
                        With IstanzaVerifiche.Milano_Attenuazione
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With
                    End If
                Case E_TABELLE_VERIFICHE.EmiliaRomagna
                    If IstanzaVerifiche IsNot Nothing Then
                        ' The two sub-checks are summed when required, and every required one must
                        ' pass.
                        verificato = True
                        With IstanzaVerifiche.Emilia_EtaU
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With
                        With IstanzaVerifiche.Emilia_EtaGn
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With
                    End If
                Case E_TABELLE_VERIFICHE.Piemonte
                    If IstanzaVerifiche IsNot Nothing Then
                        ' The transmittance and roof sub-checks are summed when required. With
                        ' neither required, the result is 0 of 0 and verified.
                        verificato = True
                        With IstanzaVerifiche.Piemonte_Trasmittanza
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With

                        With IstanzaVerifiche.Piemonte_Copertura
                            If .VerificaRichiesta Then
                                nrVerifiche += .NrVerifiche
                                nrVerificati += .NrVerificati
                                verificato = verificato AndAlso .Verificata
                            End If
                        End With
                    End If
            End Select
        End Sub

    End Class

End Namespace
