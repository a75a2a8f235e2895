' A toggle control that enables or disables a registered set of controls: while it is checked
' (locked) every registered control is disabled, and unchecking re-enables them. AggiungiControllo
' skips null and already registered controls and applies the current lock state at once, so
' controls can be added before or after toggling. Each change of the checked state runs SetLock
' over the list, then raises LockChanged. Modalità only chooses the icon pair shown for the two
' states and does not alter the locking.
Namespace Controlli
<System.ComponentModel.ToolboxItem(True)>
Public Class LogicalLock

#Region "Eventi"
    Public Event LockChanged(ByVal sender As Object, ByVal lock As Boolean)
#End Region

#Region "Proprietà"
    ''' <summary>
    ''' Locked is another view of the checked state, so setting it goes through CheckedChanged and
    ''' the same lock logic as a click.
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            Return Me.Checked
        End Get
        Set(value As Boolean)
            Me.Checked = value
        End Set
    End Property
#End Region

#Region "Modalità"
    Public Enum Modalita
        Lucchetto
        Calcolatrice
        LucchettoAperto
    End Enum
#End Region

#Region "Campi"
    Private _controlliRegistrati As New List(Of Control) 'La lista dei controlli soggetti al lock.
    Private _modalita As Modalita = Modalita.Calcolatrice
#End Region

#Region "Proprietà"
    <System.ComponentModel.Category("Aspetto")> _
   <System.ComponentModel.Browsable(True)> _
   <System.ComponentModel.Description("Indica la modalità di utilizzo del lock.")> _
   <System.ComponentModel.DefaultValue(Modalita.Calcolatrice)> _
    Public Property Modalità As Modalita
        Set(value As Modalita)
            _modalita = value
            Select Case _modalita
                Case Modalita.Lucchetto
                    Me.CheckBoxImageChecked = My.Resources.Resources.lock_16
                    Me.CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
                ' Swaps the Lucchetto icons, so the open padlock shows while locked.
                Case Modalita.LucchettoAperto
                    Me.CheckBoxImageChecked = My.Resources.Resources.unlock_16
                    Me.CheckBoxImageUnChecked = My.Resources.Resources.lock_16
                Case Modalita.Calcolatrice
                    Me.CheckBoxImageChecked = My.Resources.Resources.calcola_si_16
                    Me.CheckBoxImageUnChecked = My.Resources.Resources.calcola_no_16
            End Select
        End Set
        Get
            Return _modalita
        End Get
    End Property
#End Region

#Region "Metodi"
    Public Sub AggiungiControllo(ByVal Controllo As Control)
        If Controllo Is Nothing Then
            Trace.WriteLine(String.Format("[{0}] Tentativo di aggiungere un controllo nullo a LogicalLock.", Date.Now))
            Exit Sub
        End If

        If _controlliRegistrati.Contains(Controllo) Then
            Exit Sub
        End If

        _controlliRegistrati.Add(Controllo)
        ' For example, registering a control while Locked is True leaves it disabled immediately.
        Controllo.Enabled = Not Me.Locked
    End Sub
    Public Sub AggiungiControlli(ByVal Controlli As List(Of Control))
        If Controlli Is Nothing Then
            Trace.WriteLine(String.Format("[{0}] Tentativo di aggiungere controlli nulli a LogicalLock.", Date.Now))
            Exit Sub
        End If
        ' Null entries are skipped, with a trace message, by AggiungiControllo.
        For Each c In Controlli
            AggiungiControllo(c)
        Next
    End Sub
#End Region

#Region "Set Lock"
    Private Sub SetLock(ByVal lock As Boolean)
        'Non voglio eccezioni anche se usassi il c.Enabled = Not @lock senza try... Catch.
        On Error Resume Next
        For Each c As Control In _controlliRegistrati
            c.Enabled = Not [lock]
        Next
    End Sub
#End Region

#Region "Eventi"
    Private Sub LogicalLock_CheckedChanged(sender As Object, e As EventArgs) Handles MyBase.CheckedChanged
        ' Controls are updated before LockChanged is raised, so handlers see them already in the
        ' new state.
        SetLock(Me.Locked)
        RaiseEvent LockChanged(Me, Me.Locked)
    End Sub

    Private Sub LogicalLock_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        ' Hover highlight, cleared to transparent on MouseLeave.
        Me.BackColor = Color.FromArgb(198, 219, 200)
    End Sub

    Private Sub LogicalLock_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        Me.BackColor = Color.Transparent
    End Sub
#End Region

End Class
End Namespace
