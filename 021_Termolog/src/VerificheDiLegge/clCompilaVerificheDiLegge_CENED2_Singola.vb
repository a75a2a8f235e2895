' Writes a report of the statutory checks for one chosen type into a verification grid, reusing
' the CENED2 writer it inherits from. Either entry point stores the chosen type in TipoVerifica,
' gets results into IstanzaVerifiche (computed from a certification GUID or passed in ready-made),
' then hands off to the base ScriviVerificheDiLegge(True). The overridden ScriviVerifiche writes a
' header, a one-row checklist built by ScriviVerifiche_CheckList_CENED2, the detail section for
' that type and the failed checks. TipoVerifica and IstanzaVerifiche are state shared by every
' member, so both must be set before anything is written or VerificaRichiesta is read.
Namespace VerificheDiLegge

  Public Class clCompilaVerificheDiLegge_CENED2_Singola
    Inherits clCompilaVerificheDiLegge_CENED2

    ''' <summary>
    ''' Selects which single check family the property, the checklist and the detail section act on;
    ''' set by both ScriviVerificheDiLegge overloads before any writing.
    ''' </summary>
    Dim TipoVerifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE

    Public Sub New(ByRef _Grid_Verifica As clGriglia_Verifiche)
      MyBase.New(_Grid_Verifica)
    End Sub

    ''' <summary>
    ''' True when at least one sub-check of the selected family is marked required, so for grouped
    ''' families (Condensa, Dlgs28, Milano) one required member is enough. Congruità, any type not
    ''' listed and missing results give False. Meaningful only after an overload has set
    ''' TipoVerifica and IstanzaVerifiche.
    ''' </summary>
    Public ReadOnly Property VerificaRichiesta As Boolean
      Get
        If IstanzaVerifiche Is Nothing Then Return False
        Select Case TipoVerifica
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Congruità '"Congruità"
            Return False
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa '"Condensa"
            Return IstanzaVerifiche.CondensaSuperficiale.VerificaRichiesta OrElse IstanzaVerifiche.CondensaInterstiziale.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica '"Inerzia_Termica"
            Return IstanzaVerifiche.InerziaTermica.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture '"Trasmittanza_Strutture"
            Return IstanzaVerifiche.TrasmittanzaStrutture.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne '"Trasmittanza_Partizioni"
            Return IstanzaVerifiche.TrasmittanzaPartizioni.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT '"H't"
            Return IstanzaVerifiche.HprimoT.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst '"ASoleEst"
            Return IstanzaVerifiche.ASolEst.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare '"Trasmissione_Solare"
            Return IstanzaVerifiche.TrasmissioneSolare.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep '"Ep"
            Return IstanzaVerifiche.Ep.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia '"Caldaia"
            Return IstanzaVerifiche.RendimentoImpianto.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta '"Eta"
            Return IstanzaVerifiche.Eta.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa '"Muffa"
            Return IstanzaVerifiche.Muffa.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28 '"Dlgs15","Dlgs28"
            ' All four Dlgs28 sub-checks count here, whereas the checklist counts only Epi when
            ' Epi is required and the other three otherwise.
            Return IstanzaVerifiche.Dlgs_28_QrW.VerificaRichiesta OrElse IstanzaVerifiche.Dlgs_28_QrGL.VerificaRichiesta _
                   OrElse IstanzaVerifiche.Dlgs_28_Phv.VerificaRichiesta OrElse IstanzaVerifiche.Dlgs_28_Epi.VerificaRichiesta
          Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano '"Milano"
            Return IstanzaVerifiche.Milano_Ep.VerificaRichiesta OrElse IstanzaVerifiche.Milano_Trasmittanza.VerificaRichiesta _
                   OrElse IstanzaVerifiche.Milano_Sfasamento.VerificaRichiesta OrElse IstanzaVerifiche.Milano_Attenuazione.VerificaRichiesta
        End Select
        Return False
      End Get
    End Property

#Region "Verifiche di Legge"
    ''' <summary>
    ''' Computes the results for a certification (and optional scenario) and writes the report; the
    ''' progress bar and label are optional and stored for the status updates.
    ''' </summary>
    Public Overloads Sub ScriviVerificheDiLegge(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, _GUID_Certificazione As String, _
                                      Optional _GUID_Scenario As String = "", Optional progressBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, _
                                      Optional lblStato As System.Windows.Forms.Label = Nothing)
      ' With On Error Resume Next, a failure in the calculation does not stop the call. If it
      ' fails, IstanzaVerifiche is cleared and writing runs with no results.
      On Error Resume Next
      TipoVerifica = verifica
      GUID_Certificazione = _GUID_Certificazione
      Progress = progressBar
      Stato = lblStato
      ' Clears any earlier error code so the test after the calculation reflects only
      ' CalcolaVerifiche; a stale code would discard good results.
      Err.Clear()
      ' Expected to fill IstanzaVerifiche; on failure the results are dropped below, and the
      ' report then has only its header and an empty checklist.
      CalcolaVerifiche(_GUID_Certificazione, _GUID_Scenario)
      If Err.Number <> 0 Then IstanzaVerifiche = Nothing
      ScriviVerificheDiLegge(True)
    End Sub

    ''' <summary>
    ''' Writes the report from results already computed elsewhere. Verifiche must not be Nothing, as
    ''' its GUID_Certificazione is read at once and this overload has no error trap.
    ''' </summary>
    Public Overloads Sub ScriviVerificheDiLegge(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, Verifiche As clVerificheLeggeCENED2, _
                                      Optional progressBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, _
                                      Optional lblStato As System.Windows.Forms.Label = Nothing)
      TipoVerifica = verifica
      IstanzaVerifiche = Verifiche
      GUID_Certificazione = IstanzaVerifiche.GUID_Certificazione
      Progress = progressBar
      Stato = lblStato
      ScriviVerificheDiLegge(True)
    End Sub

    ''' <summary>
    ''' Error trap makes each failing grid call get skipped while the rest of the report is still
    ''' written.
    ''' </summary>
    Protected Overrides Sub ScriviVerifiche()
      On Error Resume Next
      Grid_Verifica.aggiungiRigaPiccola()
      Grid_Verifica.Titolo(My.Resources.Verifiche_di_legge_secondo & TERMOLOG.Archivi.clDati.DECRETO_Da_Enum_a_String(TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA, True) & " - " & NomeUI, "")
      Grid_Verifica.Tabella_Commento(My.Resources.Valori_limite_di_riferimento & TERMOLOG.Archivi.LimitiENormative.GETTesto_DaNomeXML(ProgettoCorrente.Limiti) & My.Resources._anno & TERMOLOG.Archivi.clFileXML_ULimite_Legge90.Anno_PerColonnaLimiti(ProgettoCorrente))
      ' The " - NZEB" suffix is appended only for nearly-zero-energy buildings.
      Grid_Verifica.Tabella_Commento(My.Resources.Tipo_di_intervento & TERMOLOG.Archivi.clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(ProgettoCorrente.TipoIntervento_Legge90) & IIf(ProgettoCorrente.EdificioEnergiaQuasiZero, " - NZEB", ""))
      ' Three status steps: one before the checklist, one for the detail section and one at the
      ' end. Congruità has no detail section, so it advances only twice.
      ResetStatus(3)
      Grid_Verifica.Titolo(My.Resources.DETTAGLIO_DELLE_VERIFICHE_DI_L & NomeUI, "")
      AvanzaStatus("")
      ' Written before the Nothing test so a checklist table appears even without results, with
      ' zero counts and marked not verified.
      ScriviVerifiche_CheckList_CENED2()
      ' Without results both the detail section and the list of failed checks are skipped.
      If IstanzaVerifiche Is Nothing Then Exit Sub
      'Dettaglio delle verifiche
      Select Case TipoVerifica
        ' Congruità has no detail section; only the header, checklist and failed checks are
        ' written.
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Congruità '"Congruità"
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa '"Condensa"
          AvanzaStatus(My.Resources.Condensa_superficiale_e_inters)
          ScriviVerifiche_Condensa()
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica '"Inerzia_Termica"
          AvanzaStatus(My.Resources.Inerzia_termica)
          ScriviVerifiche_Inerzia()
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture '"Trasmittanza_Strutture"
          AvanzaStatus(My.Resources.Trasmittanza_strutture0)
          ' Structures and partitions use their own writers, each given the matching result object
          ' directly.
          ScriviVerifica_TrasmittanzaPerTipologia(IstanzaVerifiche.TrasmittanzaStrutture)
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne '"Trasmittanza_Partizioni"
          AvanzaStatus(My.Resources.Trasmittanza_partizioni_intern0)
          ScriviVerifica_TrasmittanzaPartizioni(IstanzaVerifiche.TrasmittanzaPartizioni)
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT '"H't"
          AvanzaStatus("H'T")
          ScriviVerifica_HprimoT(IstanzaVerifiche.HprimoT)
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst '"ASoleEst"
          AvanzaStatus(My.Resources.Area_solare_estiva_equivalente)
          ScriviVerifica_ASolEst_ASupUtile(IstanzaVerifiche.ASolEst)
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare '"Trasmissione_Solare"
          AvanzaStatus(My.Resources.Fattore_di_trasmissione_solare0)
          ScriviVerifica_Finestre_ggl_sh(IstanzaVerifiche.TrasmissioneSolare)
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep '"Ep"
          AvanzaStatus("Ep")
          ScriviVerifiche_Ep()
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia '"Caldaia"
          AvanzaStatus(My.Resources.Efficienza_del_generatore_di_c2)
          ScriviVerifica_RendimentoImpianto()
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta '"Eta"
          AvanzaStatus("Eta")
          ScriviVerifiche_Eta()
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa '"Muffa"
          AvanzaStatus("Muffa")
          ScriviVerifiche_Muffa()
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28 '"Dlgs15","Dlgs28"
          AvanzaStatus("Dlgs28")
          ScriviVerifiche_Dlgs_28()
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano '"Milano"
          AvanzaStatus(My.Resources.Regolamento_edilizio_Milano)
          ScriviVerifiche_Milano()
      End Select
      AvanzaStatus("")
      ' Runs after the detail section so the failed checks close the report.
      ScriviVerificheNegative()
    End Sub

#End Region

#Region "Scrivi singole verifiche"

    ''' <summary>
    ''' Builds a one-row checklist for the selected family: sums checks done and checks passed and
    ''' ANDs the pass flags of the sub-checks taken into account, then closes the table with the
    ''' overall flag.
    ''' </summary>
    Private Sub ScriviVerifiche_CheckList_CENED2()
      On Error Resume Next
      ApriTabella_CheckList()
      ' Defaults apply when IstanzaVerifiche is Nothing or the type is Congruità: counts 0/0 and
      ' the table closed as not verified.
      Dim Verificata As Boolean = False
      Dim nrVerifiche As Integer = 0
      Dim nrVerificati As Integer = 0
      Select Case TipoVerifica
        ' No row is added for Congruità, but the table is still opened and closed as not verified.
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Congruità '"Congruità"
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa '"Condensa"
          If (IstanzaVerifiche IsNot Nothing) Then
            ' Starts True so it stays True only if every required sub-check passes. If neither
            ' condensation check is required, the row shows 0/0 and the table still closes as
            ' verified.
            Verificata = True
            With IstanzaVerifiche.CondensaSuperficiale
              If .VerificaRichiesta Then
                ' Example: surface condensation required with 4 checks, 3 passed and not verified;
                ' interstitial with 2 checks, 2 passed. The row shows 6 checks, 5 passed, and the
                ' flag is False.
                nrVerifiche += .NrVerifiche
                nrVerificati += .NrVerificati
                Verificata = Verificata AndAlso .Verificata
              End If
            End With
            With IstanzaVerifiche.CondensaInterstiziale
              If .VerificaRichiesta Then
                nrVerifiche += .NrVerifiche
                nrVerificati += .NrVerificati
                Verificata = Verificata AndAlso .Verificata
              End If
            End With
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica '"Inerzia_Termica"
          If (IstanzaVerifiche IsNot Nothing) Then
            ' Single-result families copy counts and flag straight from their result object,
            ' whether or not it is marked required.
            nrVerifiche = IstanzaVerifiche.InerziaTermica.NrVerifiche
            nrVerificati = IstanzaVerifiche.InerziaTermica.NrVerificati
            Verificata = IstanzaVerifiche.InerziaTermica.Verificata
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture '"Trasmittanza_Strutture"
          If (IstanzaVerifiche IsNot Nothing) Then
            nrVerifiche = IstanzaVerifiche.TrasmittanzaStrutture.NrVerifiche
            nrVerificati = IstanzaVerifiche.TrasmittanzaStrutture.NrVerificati
            Verificata = IstanzaVerifiche.TrasmittanzaStrutture.Verificata
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne '"Trasmittanza_Partizioni"
          If (IstanzaVerifiche IsNot Nothing) Then
            nrVerifiche = IstanzaVerifiche.TrasmittanzaPartizioni.NrVerifiche
            nrVerificati = IstanzaVerifiche.TrasmittanzaPartizioni.NrVerificati
            Verificata = IstanzaVerifiche.TrasmittanzaPartizioni.Verificata
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT '"H't"
          If (IstanzaVerifiche IsNot Nothing) Then
            nrVerifiche = IstanzaVerifiche.HprimoT.NrVerifiche
            nrVerificati = IstanzaVerifiche.HprimoT.NrVerificati
            Verificata = IstanzaVerifiche.HprimoT.Verificata
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst '"ASoleEst"
          If (IstanzaVerifiche IsNot Nothing) Then
            nrVerifiche = IstanzaVerifiche.ASolEst.NrVerifiche
            nrVerificati = IstanzaVerifiche.ASolEst.NrVerificati
            Verificata = IstanzaVerifiche.ASolEst.Verificata
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare '"Trasmissione_Solare"
          If (IstanzaVerifiche IsNot Nothing) Then
            nrVerifiche = IstanzaVerifiche.TrasmissioneSolare.NrVerifiche
            nrVerificati = IstanzaVerifiche.TrasmissioneSolare.NrVerificati
            Verificata = IstanzaVerifiche.TrasmissioneSolare.Verificata
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep '"Ep"
          If (IstanzaVerifiche IsNot Nothing) Then
            nrVerifiche = IstanzaVerifiche.Ep.NrVerifiche
            nrVerificati = IstanzaVerifiche.Ep.NrVerificati
            Verificata = IstanzaVerifiche.Ep.Verificata
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia '"Caldaia"
          If (IstanzaVerifiche IsNot Nothing) Then
            nrVerifiche = IstanzaVerifiche.RendimentoImpianto.NrVerifiche
            nrVerificati = IstanzaVerifiche.RendimentoImpianto.NrVerificati
            Verificata = IstanzaVerifiche.RendimentoImpianto.Verificata
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta '"Eta"
          If (IstanzaVerifiche IsNot Nothing) Then
            nrVerifiche = IstanzaVerifiche.Eta.NrVerifiche
            nrVerificati = IstanzaVerifiche.Eta.NrVerificati
            Verificata = IstanzaVerifiche.Eta.Verificata
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa '"Muffa"
          If (IstanzaVerifiche IsNot Nothing) Then
            ' No checked elements (Nothing or empty) is reported as one check with none passed and
            ' a failed flag, so mould never shows as verified without data.
            If IstanzaVerifiche.Muffa.ElementiVerificati Is Nothing OrElse IstanzaVerifiche.Muffa.ElementiVerificati.Count = 0 Then
              nrVerifiche = 1
              nrVerificati = 0
              Verificata = False
            Else
              nrVerifiche = IstanzaVerifiche.Muffa.NrVerifiche
              nrVerificati = IstanzaVerifiche.Muffa.NrVerificati
              Verificata = IstanzaVerifiche.Muffa.Verificata
            End If
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28 '"Dlgs15","Dlgs28"
          If (IstanzaVerifiche IsNot Nothing) Then
            Verificata = True
            ' When Epi is required it alone sets the counts and the flag, and QrW, QrGL and Phv
            ' are ignored even if required. Example: Epi with 1 check passed gives 1/1, verified.
            If IstanzaVerifiche.Dlgs_28_Epi.VerificaRichiesta Then
              nrVerifiche += IstanzaVerifiche.Dlgs_28_Epi.NrVerifiche
              nrVerificati += IstanzaVerifiche.Dlgs_28_Epi.NrVerificati
              Verificata = Verificata AndAlso IstanzaVerifiche.Dlgs_28_Epi.Verificata
            Else
              ' Without Epi, each required renewable-share check adds its counts and must pass for
              ' the flag to stay True.
              With IstanzaVerifiche.Dlgs_28_QrW
                If .VerificaRichiesta Then
                  nrVerifiche += .NrVerifiche
                  nrVerificati += .NrVerificati
                  Verificata = Verificata AndAlso .Verificata
                End If
              End With
              With IstanzaVerifiche.Dlgs_28_QrGL
                If .VerificaRichiesta Then
                  nrVerifiche += .NrVerifiche
                  nrVerificati += .NrVerificati
                  Verificata = Verificata AndAlso .Verificata
                End If
              End With
              With IstanzaVerifiche.Dlgs_28_Phv
                If .VerificaRichiesta Then
                  nrVerifiche += .NrVerifiche
                  nrVerificati += .NrVerificati
                  Verificata = Verificata AndAlso .Verificata
                End If
              End With
            End If
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
        Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano '"Milano"
          If (IstanzaVerifiche IsNot Nothing) Then
            ' All four Milano checks are combined the same way: only those marked required count,
            ' and all of them must pass.
            Verificata = True
            With IstanzaVerifiche.Milano_Ep
              If .VerificaRichiesta Then
                nrVerifiche += .NrVerifiche
                nrVerificati += .NrVerificati
                Verificata = Verificata AndAlso .Verificata
              End If
            End With
            With IstanzaVerifiche.Milano_Trasmittanza
              If .VerificaRichiesta Then
                nrVerifiche += .NrVerifiche
                nrVerificati += .NrVerificati
                Verificata = Verificata AndAlso .Verificata
              End If
            End With
            With IstanzaVerifiche.Milano_Sfasamento
              If .VerificaRichiesta Then
                nrVerifiche += .NrVerifiche
                nrVerificati += .NrVerificati
                Verificata = Verificata AndAlso .Verificata
              End If
            End With
            With IstanzaVerifiche.Milano_Attenuazione
              If .VerificaRichiesta Then
                nrVerifiche += .NrVerifiche
                nrVerificati += .NrVerificati
                Verificata = Verificata AndAlso .Verificata
              End If
            End With
          End If
          AggiungiRiga_CheckList(TipoVerifica, nrVerifiche, nrVerificati, "")
      End Select
      ' The overall flag of the selected family closes the table; for Congruità or missing results
      ' it is False.
      ChiudiTabella_CheckList(Verificata)
    End Sub

#End Region

  End Class

End Namespace
