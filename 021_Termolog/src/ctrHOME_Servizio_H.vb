''' <summary>
''' Wraps a child zone control, forwards its events to the hosting form, and turns its save and
''' cancel requests into host notifications. After a successful save or a cancel, the child is put
''' back in lock mode with its first item selected, so editing ends in a fixed state. The host can
''' also save directly through Registra, which does not raise Aggiorna. Modificato exposes the
''' child's unsaved-changes flag so the host can check it before leaving.
''' </summary>
Public Class ctrHOME_Servizio_H
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        UpdateStyles()
        BackColor = Color.FromArgb(240, 240, 240)

    End Sub

    Public Event Aggiorna(ByVal mantieniSelezione As Boolean)
    Public Event Annulla()

    Public ReadOnly Property Modificato() As Boolean
        Get
            Return CtrLeZone_Servizio_H.Modificato
        End Get
    End Property
    Private Sub CtrLeZone_Servizio_H_Annulla() Handles CtrLeZone_Servizio_H.Annulla
        ' With errors ignored, a failing call is skipped and the remaining steps still run.
        On Error Resume Next
        ' Unsaved edits need confirmation first. Answering No leaves the child editable with its
        ' edits intact and raises nothing.
        If CtrLeZone_Servizio_H.Modificato Then
            If MsgBox(My.Resources.Resources.Abbandonare_le_modifiche, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Resources.Attenzione) = MsgBoxResult.Yes Then
                Call CtrLeZone_Servizio_H.VaiInLock()
                Call CtrLeZone_Servizio_H.Seleziona_Primo(ctrLeZone_Servizio_H.E_COSA_STO_FACENDO.E_SISTEMAIMPIANTISTICO)
                Call CtrLeZone_Servizio_H.MostraSelezione()
                RaiseEvent Annulla()
            End If
        Else
            ' With nothing to discard, the child is locked and reset, but the selection is not
            ' shown again and Annulla is not raised.
            Call CtrLeZone_Servizio_H.VaiInLock()
            Call CtrLeZone_Servizio_H.Seleziona_Primo(ctrLeZone_Servizio_H.E_COSA_STO_FACENDO.E_SISTEMAIMPIANTISTICO)
        End If
    End Sub

    Private Sub CtrLeZone_Servizio_H_Registra() Handles CtrLeZone_Servizio_H.Registra
        On Error Resume Next
        ' A failed save does nothing here, so the child stays in edit mode.
        If CtrLeZone_Servizio_H.RegistraModifiche Then
            Call CtrLeZone_Servizio_H.VaiInLock()
            ' Passing True asks the host to keep its current selection while it refreshes.
            RaiseEvent Aggiorna(True)
        Else
        End If
    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next
        Dim salvato As Boolean = False
        ' If RegistraModifiche throws, execution resumes on the next line with salvato still
        ' False, so the function returns False.
        salvato = CtrLeZone_Servizio_H.RegistraModifiche
        If salvato Then
            Call CtrLeZone_Servizio_H.VaiInLock()
            Return True
        Else
            Return False
        End If
    End Function
    Public Event NuovoSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event NuovoSITutto(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ModificaSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event EliminaSI(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OpzioniCalcoloSI(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Each handler from here down re-raises the child's event with the same sender and arguments,
    ''' so the host subscribes here instead of to the child.
    ''' </summary>
    Private Sub CtrLeZone_Servizio_H_EliminaSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_H.EliminaSI
        RaiseEvent EliminaSI(sender, e)
    End Sub
    Private Sub CtrLeZone_Servizio_H_NuovoSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_H.NuovoSI
        RaiseEvent NuovoSI(sender, e)
    End Sub
    Private Sub CtrLeZone_Servizio_H_NuovoSITutto(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_H.NuovoSITutto
        RaiseEvent NuovoSITutto(sender, e)
    End Sub
    Private Sub CtrLeZone_Servizio_H_OpzioniCalcoloSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_H.OpzioniCalcoloSI
        RaiseEvent OpzioniCalcoloSI(sender, e)
    End Sub
    Private Sub CtrLeZone_Servizio_H_ModificaSI(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_H.ModificaSI
        RaiseEvent ModificaSI(sender, e)
    End Sub
    Public Event GoToElement(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub ctrHOME_Servizio_H_GoToElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrLeZone_Servizio_H.GoToElement
        RaiseEvent GoToElement(sender, e)
    End Sub
End Class
