''' <summary>
''' Hosts a CtrPreformCompensi control, which it loads at form Load with the type, diagnosis flag
''' and unit name given to the constructor. When the control raises avviaCompensi, the form passes
''' those values on through its own event and then closes; the control's annulla closes it without
''' raising anything.
''' </summary>
Public Class frmPreformCompensi
    Inherits RensaTra.LogicalForm
    Private cosa As ctrPreformCompensi.PreformCompensi_COSA
    Private diagnosi As Boolean
    Private nomeUnità As String

    Public Sub New(cosa As ctrPreformCompensi.PreformCompensi_COSA, diagnosi As Boolean, nomeUnità As String)
        Me.InitializeComponent()
        Me.cosa = cosa
        Me.diagnosi = diagnosi
        Me.nomeUnità = nomeUnità
    End Sub

    Public Event avviaCompensi(superficie As Single, costoMQ As Single, selezione As String, salvaFile As Boolean, nomeUnità As String)

    Private Sub init()
        Me.CtrPreformCompensi1.new_load(cosa, diagnosi, nomeUnità)
        AddHandler Me.CtrPreformCompensi1.avviaCompensi, AddressOf avviaCompensi_evento
        AddHandler Me.CtrPreformCompensi1.annulla, AddressOf annulla
        Me.Text = "Calcolo compenso - " & nomeUnità
    End Sub

    Private Sub avviaCompensi_evento(superficie As Single, costoMQ As Single, selezione As String, salvaFile As Boolean, nomeUnità As String)
        ' The form is hidden before raising the event, so it is not visible while subscribers
        ' handle the calculation.
        Me.Opacity = 0
        ' The unit name forwarded comes from the control's event, not from the field.
        RaiseEvent avviaCompensi(superficie, costoMQ, selezione, salvaFile, nomeUnità)
        Me.Close()
    End Sub

    Private Sub annulla()
        Me.Close()
    End Sub

    Private Sub frmPreformCompensi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.init()
    End Sub

End Class
