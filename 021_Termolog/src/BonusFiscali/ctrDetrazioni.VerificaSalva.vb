' Runs the tax-deduction checks for three groups (project, window areas, and the Emilia-Romagna
' and Piemonte regional checks), each by filling a grid on CtrVerifiche through a
' clCompilaVerificheDiLegge_Detrazioni importer and then recording a status and an error list in
' clDetrazioni. Each check routine keeps the same order: BeginUpdate and InitGrid, import with Err
' cleared, hide row 1 and EndUpdate, set the status and errors, show the status with Verifica, and
' save with Verifica_Salva. Verifica_Progetto also runs one set of per-law check tables, using
' CENED2 when that instance exists and the L90 instances otherwise. All three routines use On
' Error Resume Next, so a failing line is skipped and execution continues.
Imports DevComponents.DotNetBar
Imports RensaTra.Classi
Imports TERMOLOG.Strumenti
Imports Termolog.VerificheDiLegge
Imports TERMOLOG.VerificheDiLegge.clCompilaVerificheDiLegge
Imports Termolog.BonusFiscali.clBonusFiscali

Namespace BonusFiscali
Partial Public Class ctrDetrazioni
    Inherits System.Windows.Forms.UserControl


#Region "Proprieta"



#End Region

#Region "Verifiche"

    Private Sub Verifica_Progetto()
        ' Under Resume Next, errors in the grid calls or in the CENED2/L90 calls are skipped
        ' silently. Only errors raised between the Err.Clear and the Err.Number read below affect
        ' the status.
        On Error Resume Next

        ' Receives the importer's reported errors and is stored in VerificheNegative once the
        ' import is done.
        Dim errori_termini As New List(Of RensaTra.Classi.clErrore)

        ' BeginUpdate is paired with the EndUpdate further down. Resume Next ensures that
        ' EndUpdate is still reached when the import raises an error.
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Progetto).Grid.BeginUpdate()
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Progetto).InitGrid()

        'inserisco il progetto
        Err.Clear()
        ' The importer writes its rows into the grid passed to its constructor, so the grid and
        ' the check key must name the same VERIFICHE_DETRAZIONE value.
        Dim importatore As New Termolog.VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Progetto))
        Call importatore.ScriviVerificheDiLegge(VERIFICHE_DETRAZIONE.Progetto, Me.IstanzaVerifiche, Me.StepProgress.Progress, Me.StepProgress.LabelStato)
        errori_termini.AddRange(importatore.errori_verifiche)
        ' Err.Number is read after AddRange, so an error from the constructor, from
        ' ScriviVerificheDiLegge or from AddRange also counts. For example, an import that raises
        ' an error while reporting 0 errors still gives importazione_fallita = True and a
        ' NonVerificato status.
        Dim importazione_fallita As Boolean = (Err.Number <> 0)

        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Progetto).Grid.HideRows(1) = True
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Progetto).Grid.EndUpdate()

        ' The status is Verificato only when the import completed and reported no errors at all.
        ' One error of any kind marks the whole check NonVerificato.
        Me.clDetrazioni.StatoVerifiche(VERIFICHE_DETRAZIONE.Progetto) = IIf(errori_termini.Count = 0 AndAlso Not importazione_fallita, STATO_VERIFICA.Verificato, STATO_VERIFICA.NonVerificato)
        Me.clDetrazioni.VerificheNegative(VERIFICHE_DETRAZIONE.Progetto) = errori_termini

        ' Verifica reads the status back from clDetrazioni, so the grid shows exactly the value
        ' just stored.
        Verifica(VERIFICHE_DETRAZIONE.Progetto, Me.clDetrazioni.StatoVerifiche(VERIFICHE_DETRAZIONE.Progetto))
        ' Saving happens only when SuperBonusProgettista is set (see Verifica_Salva). The status
        ' display above happens either way.
        Verifica_Salva(VERIFICHE_DETRAZIONE.Progetto)

        ' The CENED2 branch runs 14 tables. The L90 branch runs 18, adding Dlgs199, DGP162,
        ' EmiliaRomagna and Piemonte, so these four are never checked when a CENED2 instance is
        ' present.
        If Me.IstanzaVerifiche.IstanzaVerificheCENED2 IsNot Nothing Then
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Congruità)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Condensa)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Inerzia_Termica)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Strutture)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Partizioni_Interne)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.HprimoT)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.ASoleEst)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Trasmissione_Solare)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Ep)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Caldaia)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Eta)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Muffa)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Dlgs28)
            Verifica_Progetto_CENED2(Me.CtrVerifiche, Me.IstanzaVerifiche.IstanzaVerificheCENED2, E_TABELLE_VERIFICHE.Milano)
        Else
            ' Maps GUID_Certificazione to an L90 instance. If neither instance exists, every L90
            ' call below receives an empty dictionary.
            Dim dct As New Dictionary(Of String, Termolog.VerificheDiLegge.clVerificheLegge90)
            If Me.IstanzaVerifiche.IstanzaVerifiche90 IsNot Nothing Then
                dct.Add(Me.IstanzaVerifiche.IstanzaVerifiche90.GUID_Certificazione, Me.IstanzaVerifiche.IstanzaVerifiche90)
            End If
            If Me.IstanzaVerifiche.IstanzaVerificheUI90 IsNot Nothing Then
                ' This replaces dct entirely, so when both instances exist the IstanzaVerifiche90
                ' entry is kept only if the UI list also contains it. Duplicate GUIDs make
                ' ToDictionary throw, and under Resume Next the assignment is skipped, leaving dct
                ' as it was.
                dct = Me.IstanzaVerifiche.IstanzaVerificheUI90.ToDictionary(Function(x) x.GUID_Certificazione, Function(v) v)
            End If
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Congruità)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Condensa)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Inerzia_Termica)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Strutture)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Partizioni_Interne)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.HprimoT)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.ASoleEst)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Trasmissione_Solare)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Ep)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Caldaia)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Eta)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Muffa)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Dlgs28)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Dlgs199)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.DGP162)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.EmiliaRomagna)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Piemonte)
            Verifica_Progetto_L90(Me.CtrVerifiche, dct, E_TABELLE_VERIFICHE.Milano)
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as Verifica_Progetto for the window-area grid, but runs no per-law
    ''' check tables.
    ''' </summary>
    Private Sub Verifica_AreaSerramenti()
        On Error Resume Next

        Dim errori_area_serramenti As New List(Of RensaTra.Classi.clErrore)

        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.AreaSerramenti).Grid.BeginUpdate()
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.AreaSerramenti).InitGrid()

        Err.Clear()
        Dim importatore_aree_serramenti As New clCompilaVerificheDiLegge_Detrazioni(Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.AreaSerramenti))
        Call importatore_aree_serramenti.ScriviVerificheDiLegge(VERIFICHE_DETRAZIONE.AreaSerramenti, Me.IstanzaVerifiche, Me.StepProgress.Progress, Me.StepProgress.LabelStato)
        errori_area_serramenti.AddRange(importatore_aree_serramenti.errori_verifiche)
        ' As in the project check, any error from construction through AddRange marks the import
        ' as failed.
        Dim importazione_fallita As Boolean = (Err.Number <> 0)

        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.AreaSerramenti).Grid.HideRows(1) = True
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.AreaSerramenti).Grid.EndUpdate()

        ' The status is Verificato only with 0 reported errors and no raised error. For example, 2
        ' reported errors give NonVerificato.
        Me.clDetrazioni.StatoVerifiche(VERIFICHE_DETRAZIONE.AreaSerramenti) = IIf(errori_area_serramenti.Count = 0 AndAlso Not importazione_fallita, STATO_VERIFICA.Verificato, STATO_VERIFICA.NonVerificato)
        Me.clDetrazioni.VerificheNegative(VERIFICHE_DETRAZIONE.AreaSerramenti) = errori_area_serramenti

        Verifica(VERIFICHE_DETRAZIONE.AreaSerramenti, Me.clDetrazioni.StatoVerifiche(VERIFICHE_DETRAZIONE.AreaSerramenti))
        Verifica_Salva(VERIFICHE_DETRAZIONE.AreaSerramenti)

    End Sub

    ''' <summary>
    ''' Handles two regional grids in one pass. Each has its own error list and failure flag, so one
    ''' region's result never affects the other's status.
    ''' </summary>
    Private Sub Verifica_Regionali()
        On Error Resume Next

        Dim errori_emilia_romagna As New List(Of RensaTra.Classi.clErrore)
        Dim errori_piemonte As New List(Of RensaTra.Classi.clErrore)

        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.EmiliaRomagna).Grid.BeginUpdate()
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.EmiliaRomagna).InitGrid()

        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Piemonte).Grid.BeginUpdate()
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Piemonte).InitGrid()

        'inserisco le regionali
        Err.Clear()
        Dim importatore_emilia_romagna As New clCompilaVerificheDiLegge_Detrazioni(Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.EmiliaRomagna))
        Call importatore_emilia_romagna.ScriviVerificheDiLegge(VERIFICHE_DETRAZIONE.EmiliaRomagna, Me.IstanzaVerifiche, Me.StepProgress.Progress, Me.StepProgress.LabelStato)
        errori_emilia_romagna.AddRange(importatore_emilia_romagna.errori_verifiche)
        Dim importazione_emilia_romagna_fallita As Boolean = (Err.Number <> 0)

        ' Clearing Err again here keeps an Emilia-Romagna error from being counted as a Piemonte
        ' failure.
        Err.Clear()
        Dim importatore_piemonte As New clCompilaVerificheDiLegge_Detrazioni(Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Piemonte))
        Call importatore_piemonte.ScriviVerificheDiLegge(VERIFICHE_DETRAZIONE.Piemonte, Me.IstanzaVerifiche, Me.StepProgress.Progress, Me.StepProgress.LabelStato)
        errori_piemonte.AddRange(importatore_piemonte.errori_verifiche)
        Dim importazione_piemonte_fallita As Boolean = (Err.Number <> 0)

        ' Both grids stay in update mode until both imports finish, and are then closed in the
        ' same order they were opened.
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.EmiliaRomagna).Grid.HideRows(1) = True
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.EmiliaRomagna).Grid.EndUpdate()

        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Piemonte).Grid.HideRows(1) = True
        Me.CtrVerifiche.Griglia_Detrazione(VERIFICHE_DETRAZIONE.Piemonte).Grid.EndUpdate()

        Me.clDetrazioni.StatoVerifiche(VERIFICHE_DETRAZIONE.EmiliaRomagna) = IIf(errori_emilia_romagna.Count = 0 AndAlso Not importazione_emilia_romagna_fallita, STATO_VERIFICA.Verificato, STATO_VERIFICA.NonVerificato)
        Me.clDetrazioni.VerificheNegative(VERIFICHE_DETRAZIONE.EmiliaRomagna) = errori_emilia_romagna

        Verifica(VERIFICHE_DETRAZIONE.EmiliaRomagna, Me.clDetrazioni.StatoVerifiche(VERIFICHE_DETRAZIONE.EmiliaRomagna))

        ' Uses the same rule as Emilia-Romagna, computed only from the Piemonte list and flag.
        Me.clDetrazioni.StatoVerifiche(VERIFICHE_DETRAZIONE.Piemonte) = IIf(errori_piemonte.Count = 0 AndAlso Not importazione_piemonte_fallita, STATO_VERIFICA.Verificato, STATO_VERIFICA.NonVerificato)
        Me.clDetrazioni.VerificheNegative(VERIFICHE_DETRAZIONE.Piemonte) = errori_piemonte

        Verifica(VERIFICHE_DETRAZIONE.Piemonte, Me.clDetrazioni.StatoVerifiche(VERIFICHE_DETRAZIONE.Piemonte))

        ' Both grids are saved only after both statuses have been stored and shown.
        Verifica_Salva(VERIFICHE_DETRAZIONE.EmiliaRomagna)
        Verifica_Salva(VERIFICHE_DETRAZIONE.Piemonte)

    End Sub

#End Region

#Region "Verifica GrigliaDetrazione"

    ''' <summary>
    ''' Forwards to CtrVerifiche.Verifica, passing an empty note when none is given. None of the
    ''' three check routines pass a note.
    ''' </summary>
    Private Sub Verifica(verifica As VERIFICHE_DETRAZIONE, stato As TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA, Optional ByVal note As String = "")
        Me.CtrVerifiche.Verifica(verifica, stato, note)
    End Sub

    ''' <summary>
    ''' Grid saving depends on the global prog.SuperBonusProgettista flag. When it is false the
    ''' grids are filled and statuses are shown, but nothing is saved.
    ''' </summary>
    Private Sub Verifica_Salva(verifica As VERIFICHE_DETRAZIONE)
        If Not TERMOLOG.Archivi.ClGlobal.prog.SuperBonusProgettista Then
            Exit Sub
        End If

        Me.CtrVerifiche.SalvaGriglia(verifica)
    End Sub


#End Region

End Class
End Namespace
