' Wraps the inner zone control CtrLeZone_Servizio_T1, passes the "new item" and BACS commands down
' to it, and raises its own events when the inner control reports changes. Saving always calls
' RegistraModifiche first and calls VaiInLock only when that returns True. After a save from the
' inner control, the host is told to refresh while keeping the current selection. Cancelling asks
' for confirmation only when there are unsaved modifications.
Partial Public Class ctrHOME_Servizio_T

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()

    End Sub

    Public Event Selezionata_Cambiata()
    Public Event Aggiorna(ByVal mantieniSelezione As Boolean)
    Public Event Annulla()

    Public ReadOnly Property Modificato() As Boolean
        Get
            Return Me.CtrLeZone_Servizio_T1.Modificato
        End Get
    End Property

    Private Sub CtrLeZone_Servizio_T_Annulla() Handles CtrLeZone_Servizio_T1.Annulla
        ' Any failing call below is skipped and the next statement still runs.
        On Error Resume Next
        If Me.CtrLeZone_Servizio_T1.Modificato Then
            If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                Me.CtrLeZone_Servizio_T1.VaiInLock()
                Me.CtrLeZone_Servizio_T1.Seleziona_Primo()
                Me.CtrLeZone_Servizio_T1.MostraSelezione()
                RaiseEvent Annulla()
            End If
        Else
            ' With nothing modified there is no prompt and no Annulla event, and unlike the
            ' confirmed path MostraSelezione is not called.
            Me.CtrLeZone_Servizio_T1.VaiInLock()
            Me.CtrLeZone_Servizio_T1.Seleziona_Primo()
        End If
    End Sub

    Private Sub CtrLeZone_Servizio_T_Registra() Handles CtrLeZone_Servizio_T1.Registra
        On Error Resume Next
        ' Aggiorna(True) is raised only when the save succeeded, and the lock always comes before
        ' it.
        If Me.CtrLeZone_Servizio_T1.RegistraModifiche Then
            Me.CtrLeZone_Servizio_T1.VaiInLock()
            RaiseEvent Aggiorna(True)
        Else
        End If
    End Sub

    Private Sub CtrLeZone_Servizio_T_Selezionata_Cambiata() Handles CtrLeZone_Servizio_T1.Selezionata_Cambiata
        RaiseEvent Selezionata_Cambiata()
    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next
        Dim registrato As Boolean = False
        ' If RegistraModifiche throws, Resume Next leaves registrato at False, so the function
        ' reports failure.
        registrato = Me.CtrLeZone_Servizio_T1.RegistraModifiche
        If registrato Then
            Me.CtrLeZone_Servizio_T1.VaiInLock()
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub Nuovo_Ascensore()
        Me.CtrLeZone_Servizio_T1.Nuovo_Ascensore()
    End Sub

    Public Sub Nuovo_Montacarico()
        Me.CtrLeZone_Servizio_T1.Nuovo_Montacarico()
    End Sub

    Public Sub Nuovo_Montascale()
        Me.CtrLeZone_Servizio_T1.Nuovo_Montascale()
    End Sub

    Public Sub Nuova_ScalaMobile()
        Me.CtrLeZone_Servizio_T1.Nuova_Scala()
    End Sub


    Public Sub Calcola_BACS()
        ' The BACS calculation runs only after a successful save, which has already locked the
        ' inner control.
        If Registra() Then

            Me.CtrLeZone_Servizio_T1.Mostra_BACS_Calcolo_E_Calcola()
        End If
    End Sub

End Class
