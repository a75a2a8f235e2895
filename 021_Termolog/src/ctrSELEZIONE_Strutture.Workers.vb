' Loads four structure collections (clCollezioneOpache, clCollezioneFinestre,
' clCollezionePontiTermici, clCollezionePrecalcolate) from the archive database, filtered by the
' search box text and SoloPreferite. They load either on four BackgroundWorkers or one after
' another on the calling thread. Each finished load sets its finito flag and calls Finito, which
' builds the tree and its tooltip only once all four flags are True. A search started while a
' worker is busy sets that worker's restart flag, so its completion handler runs it again. A
' separate helper reports whether a structure is referenced by dispersion collections or by the
' global building.
Imports TERMOLOG.Archivi.Elementi

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

#Region "Unita'"


    ''' <summary>
    ''' The first True wins: the given dispersioni, then dispersioniNON, then the building lookup
    ''' for the structure type. Because errors are skipped, a failing call (for example on a Nothing
    ''' collection) leaves the result as it was, so the default is False.
    ''' </summary>
    Private Function StrutturaUsataRelazione(ByVal IDstru As Integer, ByVal tipoStru As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA, ByVal dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300, ByVal dispersioniNON As Archivi.Edificio.clCollezioneDispersioni_11300) As Boolean
        On Error Resume Next
        StrutturaUsataRelazione = dispersioni.StrutturaDisperde(IDstru, tipoStru)
        If StrutturaUsataRelazione = False Then StrutturaUsataRelazione = dispersioniNON.StrutturaDisperde(IDstru, tipoStru)
        If (StrutturaUsataRelazione = False) Then
            ' Structure types not listed here keep the False result.
            Select Case tipoStru
                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    StrutturaUsataRelazione = Archivi.ClGlobal.edificio.StruturaFinestraUsata(IDstru)

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    StrutturaUsataRelazione = Archivi.ClGlobal.edificio.StruturaPonteUsata(IDstru)

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA

                    StrutturaUsataRelazione = Archivi.ClGlobal.edificio.StrutturaOpacaUsata(IDstru)
                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    StrutturaUsataRelazione = Archivi.ClGlobal.edificio.StruturaPrecalcolataUsata(IDstru)

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    StrutturaUsataRelazione = Archivi.ClGlobal.edificio.StruturaTerrenoUsata(IDstru)

            End Select
        End If
    End Function

#End Region

#Region "ArchivoGenerale"

    ' Set when a search starts while the worker is still busy; its completion starts it again.
    Private riavviaOpache, riavviaSerr, riavviaPonti, riavviaPrecal As Boolean

    ''' <summary>
    ''' The node name is both the tree key and the key added to pDizioPercorsi. If that Add raises
    ''' an error, it is skipped and MostraStrutture_CreaCartelle still receives the node.
    ''' </summary>
    Private Function MostraStrutture_AddNodo(ByVal testo As String, ByVal chiave As String, ByVal immagine As Image) As DevComponents.AdvTree.Node
        On Error Resume Next
        MostraStrutture_AddNodo = New DevComponents.AdvTree.Node
        MostraStrutture_AddNodo.Style = pStyleNorm
        MostraStrutture_AddNodo.Text = testo
        MostraStrutture_AddNodo.Name = chiave
        MostraStrutture_AddNodo.Image = immagine
        ' Checkbox visibility is copied from the toggle's state when the node is created. Later
        ' toggles do not update nodes that already exist.
        MostraStrutture_AddNodo.CheckBoxVisible = btnCheck_Archivio.Checked
        pDizioPercorsi.Add(MostraStrutture_AddNodo.Name, MostraStrutture_AddNodo.Name)
        MostraStrutture_CreaCartelle(MostraStrutture_AddNodo)
    End Function


    ''' <summary>
    ''' Reads the search text and SoloPreferite when the run starts, so a restarted run uses the
    ''' latest text. Replaces the shared elencoOpache field rather than filling the old instance.
    ''' </summary>
    Private Sub WorkerOpache_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles WorkerOpache.DoWork
        elencoOpache = New clCollezioneOpache()
        elencoOpache.RetrieveFromDBFast(Strumenti.Programma.Nome_db, 1000, 10, txtCercaGenerale.Text, SoloPreferite)
    End Sub

    ''' <summary>
    ''' The restart check comes first, so results from a stale run are dropped without setting
    ''' finitoOpache. A later run then supplies the collection that Finito uses.
    ''' </summary>
    Private Sub WorkerOpache_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerOpache.RunWorkerCompleted
        If riavviaOpache Then
            riavviaOpache = False
            WorkerOpache.RunWorkerAsync()
            Exit Sub
        End If
        ' On error the flag stays False, so Finito cannot build the tree in this round.
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        finitoOpache = True
        Finito()
    End Sub

    Private Sub WorkerSerr_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles WorkerSerr.DoWork
        elencoSerr = New clCollezioneFinestre("")
        ' The positional arguments differ from the other loaders; keep them identical to the
        ' synchronous branch below.
        elencoSerr.RetrieveFromDB(Strumenti.Programma.Nome_db, Archivi.ClGlobal.prog, 10, txtCercaGenerale.Text, SoloPreferite, False)
    End Sub

    Private Sub WorkerSerr_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerSerr.RunWorkerCompleted
        ' Same restart, error and flag pattern as the opaque worker, applied to elencoSerr.
        If riavviaSerr Then
            riavviaSerr = False
            WorkerSerr.RunWorkerAsync()
            Exit Sub
        End If
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        finitoSerr = True
        Finito()
    End Sub


    Private Sub WorkerPonti_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles WorkerPonti.DoWork
        elencoPonti = New clCollezionePontiTermici
        elencoPonti.RetrieveFromDB(Strumenti.Programma.Nome_db, 8, txtCercaGenerale.Text, SoloPreferite, False, False)
    End Sub

    Private Sub WorkerPonti_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerPonti.RunWorkerCompleted
        ' Same pattern for elencoPonti.
        If riavviaPonti Then
            riavviaPonti = False
            WorkerPonti.RunWorkerAsync()
            Exit Sub
        End If
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        finitoPonti = True
        Finito()
    End Sub

    Private Sub WorkerPrecal_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles WorkerPrecal.DoWork
        elencoPrecal = New clCollezionePrecalcolate
        elencoPrecal.RetrieveFromDB(Strumenti.Programma.Nome_db, Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, 10, txtCercaGenerale.Text, SoloPreferite, False)
    End Sub

    Private Sub WorkerPrecal_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerPrecal.RunWorkerCompleted
        ' Same pattern for elencoPrecal.
        If riavviaPrecal Then
            riavviaPrecal = False
            WorkerPrecal.RunWorkerAsync()
            Exit Sub
        End If
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        finitoPrecal = True
        Finito()
    End Sub

    Private Sub MostraStrutture_ArchivioGenerale(ByVal async As Boolean)

        On Error Resume Next
        ' Flags are cleared before any load starts, so Finito cannot combine a new round with
        ' collections left over from the previous one.
        finitoOpache = False
        finitoSerr = False
        finitoPonti = False
        finitoPrecal = False
        ' DoWork never reads CancellationPending, so a cancelled run still completes its load. The
        ' restart flags below decide what happens afterwards.
        If WorkerOpache.IsBusy Then
            WorkerOpache.WorkerSupportsCancellation = True
            WorkerOpache.CancelAsync()
        End If
        If WorkerSerr.IsBusy Then
            WorkerSerr.WorkerSupportsCancellation = True
            WorkerSerr.CancelAsync()
        End If
        If WorkerPonti.IsBusy Then
            WorkerPonti.WorkerSupportsCancellation = True
            WorkerPonti.CancelAsync()
        End If
        If WorkerPrecal.IsBusy Then
            WorkerPrecal.WorkerSupportsCancellation = True
            WorkerPrecal.CancelAsync()
        End If

        If async Then
            ' Example: a keystroke arrives while the opaque load is running. riavviaOpache is set,
            ' and when the old run completes its handler clears the flag and starts again with the
            ' current text. Only that second run sets finitoOpache.
            If WorkerOpache.IsBusy Then riavviaOpache = True Else WorkerOpache.RunWorkerAsync()
            If WorkerSerr.IsBusy Then riavviaSerr = True Else WorkerSerr.RunWorkerAsync()
            If WorkerPonti.IsBusy Then riavviaPonti = True Else WorkerPonti.RunWorkerAsync()
            If WorkerPrecal.IsBusy Then riavviaPrecal = True Else WorkerPrecal.RunWorkerAsync()
        Else
            ' Loads run one after another on the calling thread, then Finito runs once with every
            ' flag set if none of them failed.
            Err.Clear()
            elencoOpache = New clCollezioneOpache()
            elencoOpache.RetrieveFromDBFast(Strumenti.Programma.Nome_db, 1000, 10, txtCercaGenerale.Text, SoloPreferite)
            finitoOpache = True

            elencoSerr = New clCollezioneFinestre("")
            elencoSerr.RetrieveFromDB(Strumenti.Programma.Nome_db, Archivi.ClGlobal.prog, 10, txtCercaGenerale.Text, SoloPreferite, False)
            finitoSerr = True

            elencoPonti = New clCollezionePontiTermici
            elencoPonti.RetrieveFromDB(Strumenti.Programma.Nome_db, 8, txtCercaGenerale.Text, SoloPreferite, False, False)
            finitoPonti = True

            elencoPrecal = New clCollezionePrecalcolate
            elencoPrecal.RetrieveFromDB(Strumenti.Programma.Nome_db, Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, 10, txtCercaGenerale.Text, SoloPreferite, False)
            finitoPrecal = True

            ' Errors are skipped, so each flag is set even when its load failed. This single check
            ' catches an error from any of the four loads, and clearing finitoOpache alone keeps
            ' Finito from building the tree.
            If Err.Number <> 0 Then
                finitoOpache = False
                MsgBox(Err.Description, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Finito()
        End If


    End Sub

    ''' <summary>
    ''' Stores the tree and PreservaAperture in fields because Finito later runs from completion
    ''' handlers that have no parameters. async defaults to True.
    ''' </summary>
    Private Sub MostraStrutture_ArchivioGenerale(ByRef Albero As DevComponents.AdvTree.AdvTree, ByVal PreservaAperture As Boolean, Optional ByVal async As Boolean = True)
        pAlbero = Albero
        pPreservaAperture = PreservaAperture
        MostraStrutture_ArchivioGenerale(async)
    End Sub

    ''' <summary>
    ''' Called after each load finishes, so only the last of the four to finish builds the tree and
    ''' sets the tooltip. Whichever order the workers complete in, it builds only once per round.
    ''' </summary>
    Private Sub Finito()
        If Me.finitoOpache AndAlso Me.finitoSerr AndAlso Me.finitoPonti AndAlso Me.finitoPrecal Then
            MostraStrutture_ArchivioGenerale2(pAlbero, pPreservaAperture)
            Dim sti As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
            sti.BackColor = Color.WhiteSmoke

            sti.Header.Font = Strumenti.Programma.fontNuovoPiccoloBold
            sti.Header.Text = My.Resources.SELEZIONE_STRUTTURE

            sti.Body.Font = Strumenti.Programma.fontNuovoPiccolo
            sti.Body.Text = My.Resources.Seleziona_e_trascina_a_destra_

            sti.Footer.Font = Strumenti.Programma.fontNuovoPiccolo
            sti.Footer.Text = ""

            ' The tooltip is attached to trvStruA, not to the pAlbero tree just built, and it is
            ' set again on every completed round.
            Me.SuperToolTip1.SetToolTip(Me.trvStruA, sti)
        End If


    End Sub
#End Region
End Class
