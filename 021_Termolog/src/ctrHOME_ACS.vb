''' <summary>
''' Hosts the zone/service child control CtrLeZone_Servizio_W1, re-raises its events to the form
''' above and settles its cancel and save requests. On cancel with pending edits the user must
''' confirm. If they confirm, the child is unlocked, reset to its first service and Annulla is
''' raised. On save, a successful RegistraModifiche locks the child again and raises Aggiorna. The
''' public Registra does the same save for outside callers but only returns the outcome.
''' </summary>
Public Class ctrHOME_ACS
    Public Event Aggiorna(ByVal mantieniSelezione As Boolean)
    Public Event Annulla()

    ''' <summary>
    ''' Reads the child's flag on each call, so the host can check for pending edits without
    ''' reaching into the child.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            Return CtrLeZone_Servizio_W1.Modificato
        End Get
    End Property


    Public Sub New()
        ' Chiamata richiesta dalla Progettazione del modulo Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
    End Sub

    Private Sub CtrLeZone1_Annulla() Handles CtrLeZone_Servizio_W1.Annulla
        ' With On Error Resume Next a failing step is skipped and the next one still runs, so a
        ' partly failed reset still continues.
        On Error Resume Next
        If CtrLeZone_Servizio_W1.Modificato Then
            If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                CtrLeZone_Servizio_W1.VaiInLock(False, False)
                CtrLeZone_Servizio_W1.Seleziona_Primo(ctrLeZone_Servizio_W.E_COSA_STO_FACENDO.E_SERVIZI)
                CtrLeZone_Servizio_W1.MostraSelezione()
                RaiseEvent Annulla()
            End If
        Else
            ' With no pending edits there is no prompt and Annulla is not raised, and the first
            ' item is reselected in E_IMPIANTO mode rather than E_SERVIZI.
            CtrLeZone_Servizio_W1.VaiInLock(False, False)
            CtrLeZone_Servizio_W1.Seleziona_Primo(ctrLeZone_Servizio_W.E_COSA_STO_FACENDO.E_IMPIANTO)
        End If
    End Sub

    Private Sub CtrLeZone1_Registra() Handles CtrLeZone_Servizio_W1.Registra
        On Error Resume Next
        ' If RegistraModifiche throws, the error is swallowed and salvato keeps its default False,
        ' so nothing is locked and Aggiorna is not raised.
        Dim salvato As Boolean = CtrLeZone_Servizio_W1.RegistraModifiche()
        If salvato Then
            CtrLeZone_Servizio_W1.VaiInLock(True, False)
            ' True asks listeners to keep the current selection while they refresh.
            RaiseEvent Aggiorna(True)
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Unlike the handler above, no Aggiorna is raised, so the caller decides whether to refresh
    ''' from the returned value.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        Dim salvato As Boolean = CtrLeZone_Servizio_W1.RegistraModifiche()
        If salvato Then
            CtrLeZone_Servizio_W1.VaiInLock(True, False)

        Else
            Return False
        End If
        Return True
    End Function

    Public Event NuovoSI(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event NuovoSITutto(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event ModificaSI(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event EliminaSI(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event AccendiSpegniSI(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event OpzioniCalcoloSI(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Each SI handler passes on the child's original sender and args, so subscribers see the
    ''' child, not this control, as sender.
    ''' </summary>
    Private Sub CtrLeZone_Servizio_H_AccendiSpegniSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_W1.AccendiSpegniSI
        RaiseEvent AccendiSpegniSI(sender, e)
    End Sub
    Private Sub CtrLeZone_Servizio_H_EliminaSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_W1.EliminaSI
        RaiseEvent EliminaSI(sender, e)
    End Sub
    Private Sub CtrLeZone_Servizio_H_NuovoSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_W1.NuovoSI
        RaiseEvent NuovoSI(sender, e)
    End Sub
    Private Sub CtrLeZone_Servizio_H_NuovoSITutto(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_W1.NuovoSITutto
        RaiseEvent NuovoSITutto(sender, e)
    End Sub
    Private Sub CtrLeZone_Servizio_H_OpzioniCalcoloSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_W1.OpzioniCalcoloSI
        RaiseEvent OpzioniCalcoloSI(sender, e)
    End Sub
    Private Sub CtrLeZone_Servizio_H_ModificaSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_W1.ModificaSI
        RaiseEvent ModificaSI(sender, e)
    End Sub
    Public Event GoToElement(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub ctrHOME_Servizio_H_GoToElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_W1.GoToElement
        RaiseEvent GoToElement(sender, e)
    End Sub

End Class
