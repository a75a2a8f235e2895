' Runs the tax-deduction checks of this control, one group of checks per method, and loads the
' verification instances saved with the project. Each group method follows the same path: it
' suspends painting and resets the check grids, fills each grid through a new
' clCompilaVerificheDiLegge_Detrazioni fed with IstanzaVerifiche and the StepProgress bar and
' label, and collects that compiler's errori_verifiche. It then hides grid row 1, resumes
' painting, and writes the state and failed-check list into clDetrazioni. Next it calls Verifica
' with the stored state and finally Verifica_Salva for each check. Every method uses On Error
' Resume Next, so a failing statement is skipped and the following steps still run.
Imports Logical
Imports RensaTra.Classi 'modificato Dicembre 2021
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Data
Imports Syncfusion.Drawing
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi.Impianto.GruppoTermico.Generatore
Imports TERMOLOG.Archivi.Impianto.GruppoTermico
Imports Syncfusion.Windows.Forms.Tools
Imports RensaTra.Classi.Detrazioni
Imports TERMOLOG.ArchiviUI.ANSYS
Imports TERMOLOG.CENED20
Imports Syncfusion.Grid
Imports TERMOLOG.Archivi.Immobile.Ambiente
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Impianto.GruppoTermico.SistemaTrasporto
Imports TERMOLOG.Archivi.Impianto.GruppoTermico.SistemaDistribuzione

Namespace BonusFiscali
Partial Public Class ctrDetrazioni

    Inherits System.Windows.Forms.UserControl

    'dichiarazioni che accoppiano l'interfaccia grafica al progetto: da qui passo tutte le informazioni della classe

    'Dichiarazioni utili per le verifiche

#Region "Gestione Verifiche"
    ''' <summary>
    ''' Fills the verification instances for the current project and then refreshes the Law 90 view.
    ''' If the project was checked with the CENED 2 engine, a single instance is loaded from the
    ''' last GUID. Otherwise a dictionary keyed by GUID is rebuilt from saved data.
    ''' </summary>
    Private Sub Verifica_CaricaEsistentiProgetto()
        On Error Resume Next
        ' Because errors resume at the next statement, the reset to the default cursor at the end
        ' is reached even when a load step fails.
        Cursor = Cursors.WaitCursor
        ' Only one of the two instance fields is rebuilt here; the other keeps whatever it held
        ' before the call.
        If clglobal.prog.IsVerificatoMotoreCENED2 Then
            Dim xx As String = ClCENED_Plus_2_0.GetLastGUID
            IstanzaVerificheCENED2 = VerificheDiLegge.clVerificheLeggeCENED2.DeSerialize(xx, "")
        Else
            ' A new dictionary replaces the previous one, so entries from an earlier load or an
            ' earlier building layout never remain.
            IstanzaVerifiche90 = New Dictionary(Of String, VerificheDiLegge.clVerificheLegge90)
            If clglobal.edificio.CENTRALIZZATO_Riscaldamento Then
                ' With centralized heating there is exactly one entry, keyed by the building GUID.
                IstanzaVerifiche90.Add(clglobal.edificio.GUID, VerificheDiLegge.clVerificheLegge90.DeSerialize(clglobal.edificio.GUID, ""))
            Else
                ' Without centralized heating there is one entry per dwelling unit, keyed by the
                ' unit GUID. No units leaves the dictionary empty. A repeated GUID makes Add
                ' throw, the error is skipped, and the first entry for that GUID is kept.
                For Each uni As Edificio.UnitàImmobiliare In clglobal.edificio.UnitàImmobiliari
                    IstanzaVerifiche90.Add(uni.GUID, VerificheDiLegge.clVerificheLegge90.DeSerialize(uni.GUID, ""))
                Next
            End If
        End If
        ' Runs in both branches, after the instances are in place, and is followed by selecting
        ' the first check in CtrVerifiche90.
        Verifica_Progetto_L90()
        CtrVerifiche90.SelectPrimaVerifica()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the congruity check and the opaque-element check. Unlike the other group methods, it
    ''' marks both as verified whatever errors were found, and it passes an intervention type to
    ''' Verifica only when congruità_INTERVENTO exists.
    ''' </summary>
    Private Sub Verifica_Congruità()
        On Error Resume Next

        Dim errori_nc As New List(Of clErrore)
        Dim errori_na As New List(Of clErrore)

        'PREPARO LA GRIGLIA DI VERIFICA
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Grid.BeginUpdate()
        ' InitGrid runs after BeginUpdate so the reset and the rows written below are painted
        ' once, at EndUpdate.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).InitGrid()

        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Grid.BeginUpdate()
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).InitGrid()

        'ESEGUO VERIFICHE

        'congruità
        Dim vd As New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità))
        ' The compiler writes its rows into the grid it was built with. Its errori_verifiche is
        ' read right after, before vd is replaced by the next compiler.
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_nc.AddRange(vd.errori_verifiche)

        'trasmittanza pareti opache
        vd = New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a))
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        ' Errors from the second grid go to their own list, so each check keeps its own failed
        ' items.
        errori_na.AddRange(vd.errori_verifiche)

        'SALVO ANCHE L'ESITO DELLA VERIFICA SE SODDISFATTA.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Grid.HideRows(1) = True
        ' EndUpdate pairs with the BeginUpdate above. Since errors resume, it is reached even if
        ' filling the grid failed, so painting is not left suspended.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Grid.EndUpdate()
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Grid.EndUpdate()


        ' The state is set to Verificato without looking at errori_nc; failures are recorded only
        ' in VerificheNegative. For example, with 2 errors the state is still Verificato and the
        ' list holds 2 entries.
        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità) = clBonusFiscali.STATO_VERIFICA.Verificato
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità) = errori_nc

        ' When congruità_INTERVENTO is Nothing, Verifica is not called for this check, but its
        ' state, error list and Verifica_Salva call still happen.
        If Not clDetrazioni.congruità_INTERVENTO Is Nothing Then 'poiché il fraintendimento sta sul tipo dell'intervento
            Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità), clDetrazioni.congruità_INTERVENTO.GetTipoIntervento)
        End If

        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a) = clBonusFiscali.STATO_VERIFICA.Verificato
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a) = errori_na

        If Not clDetrazioni.congruità_INTERVENTO Is Nothing Then
            ' The opaque-element check uses GetTipoInterventoOpache, while the congruity check
            ' above uses GetTipoIntervento.
            Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a), clDetrazioni.congruità_INTERVENTO.GetTipoInterventoOpache)
        End If

        ' Saving comes last, after both checks have their state and error lists stored in
        ' clDetrazioni.
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità)
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a)



    End Sub

    ''' <summary>
    ''' Runs three checks on the building envelope: insulation transmittance, solar factor and
    ''' Ucredil. Each check gets its own grid, compiler and error list, and its state is derived
    ''' from that list.
    ''' </summary>
    Private Sub Verifica_Strutture()
        On Error Resume Next

        Dim errori_tr_ish As New List(Of clErrore)
        Dim errori_ggl_sh As New List(Of clErrore)
        Dim errori_ucr As New List(Of clErrore)

        'PREPARO LA GRIGLIA DI VERIFICA
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Grid.BeginUpdate()
        ' All three grids are reset before any check is written, so their painting stays suspended
        ' until the EndUpdate calls below.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).InitGrid()

        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Grid.BeginUpdate()
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).InitGrid()

        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Grid.BeginUpdate()
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).InitGrid()

        'trasmittanza isolamento termico
        Dim vd As New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture))
        ' IstanzaVerifiche is the same data source for all three checks; only the check kind and
        ' the target grid change.
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_tr_ish.AddRange(vd.errori_verifiche)

        'fattore solare
        vd = New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh))
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_ggl_sh.AddRange(vd.errori_verifiche)

        'ucredil
        vd = New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil))
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_ucr.AddRange(vd.errori_verifiche)

        'SALVO ANCHE L'ESITO DELLA VERIFICA SE SODDISFATTA.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Grid.HideRows(1) = True
        ' Row 1 is hidden before EndUpdate, so the repaint already leaves it out.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Grid.EndUpdate()

        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Grid.EndUpdate()

        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Grid.EndUpdate()

        ' IIf evaluates both branches and returns Object, so CInt converts the chosen
        ' STATO_VERIFICA back to Integer. An empty error list gives Verificato, and one or more
        ' errors, or no check results to write, give NonVerificato.
        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture) = CInt(IIf(errori_tr_ish.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture) = errori_tr_ish
        ' Verifica receives the state just stored in clDetrazioni, so the assignment must come
        ' before this call. An empty string is passed as the third argument, unlike in the
        ' congruity checks.
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture), "")

        ' Same rule as above. For example, one solar-factor error gives Count = 1 and
        ' NonVerificato, while zero errors with IstanzaVerifiche set gives Verificato.
        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh) = CInt(IIf(errori_ggl_sh.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh) = errori_ggl_sh
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh), "")

        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil) = CInt(IIf(errori_ucr.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))

        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil) = errori_ucr
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil), "")

        ' The three saves run only after all three states and error lists are stored.
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture)
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh)
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil)
    End Sub

    ''' <summary>
    ''' Runs the surface and interstitial condensation checks, each with its own grid and error
    ''' list. The state of each check is derived independently of the other.
    ''' </summary>
    Private Sub Verifica_Condensa()
        On Error Resume Next

        Dim errori_sup As New List(Of clErrore)
        Dim errori_int As New List(Of clErrore)

        'PREPARO LA GRIGLIA DI VERIFICA
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Grid.BeginUpdate()
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).InitGrid()

        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Grid.BeginUpdate()
        ' Both grids are reset before either check is written, and both stay suspended until their
        ' EndUpdate below.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).InitGrid()

        'condensa superficiale
        Dim vd As New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup))
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_sup.AddRange(vd.errori_verifiche)

        'condensa interstiziale
        vd = New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int))
        ' The interstitial check uses a new compiler bound to its own grid, so its rows never land
        ' in the surface grid.
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_int.AddRange(vd.errori_verifiche)


        'SALVO ANCHE L'ESITO DELLA VERIFICA SE SODDISFATTA.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Grid.EndUpdate()

        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Grid.EndUpdate()


        ' For example, 0 surface errors with IstanzaVerifiche set gives Verificato. If
        ' IstanzaVerifiche is Nothing, the state is NonVerificato even with 0 errors.
        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup) = CInt(IIf(errori_sup.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup) = errori_sup
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup), "")

        ' The interstitial state is computed only from errori_int. A surface failure does not
        ' change it, so the two checks can have different states.
        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int) = CInt(IIf(errori_int.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int) = errori_int
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int), "")

        ' Each check is saved separately, after both states and error lists are in clDetrazioni.
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup)
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int)
    End Sub

    ''' <summary>
    ''' Runs the generator check and the plant-systems check, each with its own grid and error list.
    ''' The outcome of each is decided as in the other group methods.
    ''' </summary>
    Private Sub Verifica_Generatore()
        On Error Resume Next

        Dim errori_stg As New List(Of clErrore)
        Dim errori_sist As New List(Of clErrore)

        'PREPARO LA GRIGLIA DI VERIFICA
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Grid.BeginUpdate()
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).InitGrid()

        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Grid.BeginUpdate()
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).InitGrid()

        'scadaacqua
        Dim vd As New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore))
        ' The generator check fills its grid from IstanzaVerifiche and advances the shared
        ' StepProgress bar and label.
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_stg.AddRange(vd.errori_verifiche)

        'terzo conto energia
        vd = New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp))
        ' The plant-systems check reuses the variable vd with a new compiler bound to the
        ' SistemiImp grid. errori_stg was already copied, so replacing vd does not affect it.
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_sist.AddRange(vd.errori_verifiche)

        'SALVO ANCHE L'ESITO DELLA VERIFICA SE SODDISFATTA.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Grid.EndUpdate()

        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Grid.EndUpdate()


        ' For example, 3 generator errors give Count = 3 and NonVerificato. The list of 3 is
        ' stored next line and passed on through clDetrazioni.
        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore) = CInt(IIf(errori_stg.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore) = errori_stg
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore), "")

        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp) = CInt(IIf(errori_sist.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp) = errori_sist
        ' Verifica reads the plant-systems state back from clDetrazioni, so it sees the value
        ' written two lines above.
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp), "")

        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore)
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp)
    End Sub

    ''' <summary>
    ''' Runs the single deduction check. It resets and fills one grid, derives the state from its
    ''' errors and stores the state and the error list before Verifica and Verifica_Salva.
    ''' </summary>
    Private Sub Verifica_Detrazioni()
        On Error Resume Next

        Dim errori_detr As New List(Of clErrore)

        'PREPARO LA GRIGLIA DI VERIFICA
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Grid.BeginUpdate()
        ' Resetting after BeginUpdate lets the grid repaint only once, at EndUpdate.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).InitGrid()

        'detrazioni
        Dim vd As New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni))
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_detr.AddRange(vd.errori_verifiche)

        'SALVO ANCHE L'ESITO DELLA VERIFICA SE SODDISFATTA.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Grid.EndUpdate()

        ' Verificato only when errori_detr is empty and IstanzaVerifiche exists. Any collected
        ' error, or a missing instance, gives NonVerificato.
        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni) = CInt(IIf(errori_detr.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni) = errori_detr
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni), "")
        ' Saving runs after Verifica, so both use the same state and error list stored for
        ' Detrazioni.
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni)

    End Sub

    ''' <summary>
    ''' Runs the mould check on its own grid, in the same sequence as the other single-check
    ''' methods.
    ''' </summary>
    Private Sub Verifica_Muffa()
        On Error Resume Next

        Dim errori_mf As New List(Of clErrore)

        'PREPARO LA GRIGLIA DI VERIFICA
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Grid.BeginUpdate()
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).InitGrid()

        'muffa
        Dim vd As New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa))
        ' IstanzaVerifiche and the StepProgress controls are shared with every other check in this
        ' control.
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_mf.AddRange(vd.errori_verifiche)

        'SALVO ANCHE L'ESITO DELLA VERIFICA SE SODDISFATTA.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Grid.EndUpdate()


        ' For example, 0 mould errors and an existing IstanzaVerifiche give Verificato, and 1
        ' error gives NonVerificato.
        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa) = CInt(IIf(errori_mf.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa) = errori_mf
        ' The empty string is the same third argument used by the other non-congruity checks.
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa), "")


        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa)
    End Sub
    ''' <summary>
    ''' Runs the HprimoT check on its own grid and stores its state and failed items like the other
    ''' single-check methods.
    ''' </summary>
    Private Sub Verifica_HprimoT()
        On Error Resume Next

        Dim errori_hpt As New List(Of clErrore)  'errori cappotto

        'PREPARO LA GRIGLIA DI VERIFICA
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Grid.BeginUpdate()
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).InitGrid()

        'trasmittanza cappotto
        Dim vd As New VerificheDiLegge.clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT))
        ' Its errors come from this compiler's errori_verifiche, read right after the call.
        vd.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, IstanzaVerifiche, StepProgress.Progress, StepProgress.LabelStato)
        errori_hpt.AddRange(vd.errori_verifiche)

        'SALVO ANCHE L'ESITO DELLA VERIFICA SE SODDISFATTA.
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Grid.HideRows(1) = True
        CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Grid.EndUpdate()


        ' For example, 2 HprimoT errors give NonVerificato. With no errors, the state depends only
        ' on IstanzaVerifiche not being Nothing.
        clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT) = CInt(IIf(errori_hpt.Count = 0 AndAlso IstanzaVerifiche IsNot Nothing, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))
        clDetrazioni.VerificheNegative(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT) = errori_hpt
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, clDetrazioni.StatoVerifiche(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT), "")


        ' Saving is the last step, after the state, the error list and the Verifica call for
        ' HprimoT.
        Verifica_Salva(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT)
    End Sub
#End Region



End Class
End Namespace
