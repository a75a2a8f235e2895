''' <summary>
''' ctrIMPIANTO_Distribuzione_FabbEl
''' </summary>
Public Class ctrIMPIANTO_Distribuzione_FabbEl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

        'Aggancio listener cambiamenti Dati inseriti
        Me.dataListener = New RensaTra.Controlli.DataChangeListener()
        ' Modificato reads this listener's IsDataChanged flag, and New_Load and Registra reset it.
        Me.dataListener.RegistraControllo(Me)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtPA_SistemaDistribuzione, 1000000.0, Strumenti.Formattazione.DecimaliW, 0.0)

    End Sub

#Region " PUBLIC INTERFACE "
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Returns False, meaning no changes, when there is no listener.
            If dataListener Is Nothing Then
                Return False
            Else
                Return dataListener.IsDataChanged
            End If
        End Get
    End Property

    Public Property Funzionamento() As Integer
        Get
            ' The combo's items are filled by New_Load, so the value is 0 or 1 once loaded, or -1
            ' when nothing is selected. Setting an index outside -1 to Count-1 throws.
            Return Me.cmbTipoVelocita.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            Me.cmbTipoVelocita.SelectedIndex = value
        End Set
    End Property
    Public Property FunzionamentoVisibile() As Boolean
        Get
            Return Me.cmbTipoVelocita.Visible
        End Get
        Set(ByVal value As Boolean)
            ' The label and the combo are shown or hidden together, but the getter reads only the
            ' combo.
            Me.lblTipoVelocita.Visible = value
            Me.cmbTipoVelocita.Visible = value
        End Set
    End Property

    Public Property Potenza() As Double
        Get
            Return CDbl(Me.txtPA_SistemaDistribuzione.Value)
        End Get
        Set(ByVal value As Double)
            Me.txtPA_SistemaDistribuzione.Value = value
        End Set
    End Property

    ''' <summary>
    ''' These four values are held in memory and have no control behind them. They seed the
    ''' auxiliary-power dialog and receive its edited values.
    ''' </summary>
    Public Property Acqua As Boolean
    Public Property Portata As Double
    Public Property Prevalenza_Pressione As Double
    Public Property Eta As Double

    Public Sub New_Load(ByVal aVelocita As Boolean, ByVal _Funzionamento As Integer, ByVal _Potenza As Double)
        ' The items are cleared and refilled before the index is set, so the same index means
        ' different modes: with aVelocita True, index 1 is variable speed; with False, index 1 is
        ' intermittent or variable-flow operation.
        Me.cmbTipoVelocita.Items.Clear()
        If aVelocita Then
            Me.lblTipoVelocita.Text = "Tipo"
            Me.cmbTipoVelocita.Items.Add("Funzionamento a velocità costante")
            Me.cmbTipoVelocita.Items.Add("Funzionamento a velocità variabile")
        Else
            Me.lblTipoVelocita.Text = "Condizioni funzionamento"
            Me.cmbTipoVelocita.Items.Add("Funzionamento continuo a portata costante")
            Me.cmbTipoVelocita.Items.Add("Funzionamento intermittente a portata costante o continuo a portata variabile")
        End If
        Me.Funzionamento = _Funzionamento
        Me.Potenza = _Potenza
        'resetmodifiche mem
        Me.dataListener.ResetListener()
    End Sub

    Public Sub Registra()
        'resetmodifiche mem
        Me.dataListener.ResetListener()
    End Sub

#End Region

    Private Sub LinkLabelCalcolaPotAusiliari_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCalcolaPotAusiliari.LinkClicked
        ' If CDbl fails on dialog text, that assignment is skipped and the following ones still
        ' run.
        On Error Resume Next
        Using frm As New frmPotenzeAusiliari_Impianto(Me.Acqua, Strumenti.Programma.Sep_Dec())
            ' Format rounds for display, for example a Portata of 12.345 becomes "12.3", and Eta
            ' keeps three decimals.
            frm.txtV.Text = Format(Me.Portata, "0.0")
            frm.txtH.Text = Format(Me.Prevalenza_Pressione, "0.0")
            frm.txtEta.Text = Format(Me.Eta, "0.000")
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' All values are written back only when the dialog returns OK.
                Me.txtPA_SistemaDistribuzione.Value = frm.PotenzeAusiliari
                Me.Portata = CDbl(frm.txtV.Text)
                Me.Prevalenza_Pressione = CDbl(frm.txtH.Text)
                Me.Eta = CDbl(frm.txtEta.Text)
            End If
        End Using
    End Sub

End Class
