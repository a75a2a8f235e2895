''' <summary>
''' A user control that hosts CtrLeZone1 and reacts to its cancel and save requests by changing its
''' lock state and selection. It also re-raises CtrLeZone1's other events to the owner. Callers read
''' Modificato to learn whether there are pending changes. They call Registra to save without a
''' prompt, and listen for Aggiorna, Annulla and the forwarded events.
''' </summary>
Public Class ctrHOME_ImpiantoC

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' OptimizedDoubleBuffer works together with UserPaint and AllPaintingInWmPaint, and
        ' UpdateStyles applies all three at once to reduce flicker.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()

        Me.BackColor = Color.FromArgb(240, 240, 240)

    End Sub
    Public Event Aggiorna(ByVal mantieniSelezione As Boolean)
    Public Event Annulla()

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Pending-change state lives only in CtrLeZone1; this control keeps no copy of its
            ' own.
            Modificato = CtrLeZone1.Modificato
        End Get
    End Property
    Private Sub CtrLeZoneImpianto1_Annulla() Handles CtrLeZone1.Annulla
        ' Errors from any call below are swallowed, so this handler never throws back into
        ' CtrLeZone1.
        On Error Resume Next
        ' With pending changes, answering No leaves everything as it is and raises no Annulla.
        ' Without changes, it unlocks and reselects but neither calls MostraSelezione nor raises
        ' Annulla.
        If CtrLeZone1.Modificato Then
            If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                CtrLeZone1.VaiInLock(False, False)
                CtrLeZone1.Seleziona_Primo(ctrLeZone_Servizio_C.E_COSA_STO_FACENDO.E_IMPIANTO)
                CtrLeZone1.MostraSelezione()
                RaiseEvent Annulla()
            End If
        Else
            CtrLeZone1.VaiInLock(False, False)
            CtrLeZone1.Seleziona_Primo(ctrLeZone_Servizio_C.E_COSA_STO_FACENDO.E_IMPIANTO)
        End If

    End Sub
    Private Sub CtrLeZoneImpianto1_Registra() Handles CtrLeZone1.Registra
        'Provvede a salvare le modifiche fatte senza chiederlo
        On Error Resume Next
        ' Locks and raises Aggiorna(True), which asks the owner to keep its selection, only when
        ' RegistraModifiche reports success.
        If CtrLeZone1.RegistraModifiche Then
            CtrLeZone1.VaiInLock(True, False)
            RaiseEvent Aggiorna(True)
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the Registra handler for callers that need the outcome, but returns it instead of
    ''' raising Aggiorna.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If CtrLeZone1.RegistraModifiche Then
            CtrLeZone1.VaiInLock(True, False)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' These events pass on CtrLeZone1's events unchanged, keeping the original sender and
    ''' arguments.
    ''' </summary>
    Public Event NuovoSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event NuovoSITutto(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ModificaSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event EliminaSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OpzioniCalcoloSI(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub CtrLeZone_Servizio_H_EliminaSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone1.EliminaSI
        RaiseEvent EliminaSI(sender, e)

    End Sub
    Private Sub CtrLeZone_Servizio_H_NuovoSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone1.NuovoSI
        RaiseEvent NuovoSI(sender, e)

    End Sub
    Private Sub CtrLeZone_Servizio_H_NuovoSITutto(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone1.NuovoSITutto
        RaiseEvent NuovoSITutto(sender, e)

    End Sub
    Private Sub CtrLeZone_Servizio_H_OpzioniCalcoloSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone1.OpzioniCalcoloSI
        RaiseEvent OpzioniCalcoloSI(sender, e)

    End Sub
    Private Sub CtrLeZone_Servizio_H_ModificaSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone1.ModificaSI
        RaiseEvent ModificaSI(sender, e)

    End Sub

    Public Event GoToElement(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub ctrHOME_Servizio_H_GoToElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone1.GoToElement
        RaiseEvent GoToElement(sender, e)

    End Sub

End Class
