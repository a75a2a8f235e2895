''' <summary>
''' Shows a progress dialog for long work run on the UI thread. The caller sets Maximum and steps
''' the bar with Avanza, which can also update the status text. The Value and Stato setters repaint
''' at once, since the message loop may be blocked. The optional cancel button asks for
''' confirmation, then sets Annullato and raises Annulla, which the caller must poll or handle.
''' </summary>
Public Class frmStatusX

    Public Event Annulla()

    Public Annullato As Boolean

    Public Sub New(Optional stato_visibile As Boolean = True, Optional annulla_visibile As Boolean = False)
        InitializeComponent()
        ' Value is reset before Maximum, so both start at zero.
        Value = 0
        Maximum = 0
        ProgressBar1.ModalitaTesto = Controlli.LogicalProgress.TipoModalitaTesto.Percentuale
        Stato = String.Empty
        StatoVisibile = stato_visibile
        AnnullaVisibile = annulla_visibile
    End Sub

    Public Property Value() As Integer
        Get
            Return ProgressBar1.Value
        End Get
        Set(value As Integer)
            ProgressBar1.Value = value
            ' Forces a repaint because the caller's loop may not yield for normal painting.
            Me.Refresh()
        End Set
    End Property

    Public Property Maximum() As Integer
        Get
            Return ProgressBar1.Maximum
        End Get
        Set(value As Integer)
            ProgressBar1.Maximum = value
        End Set
    End Property

    Public Property AnnullaVisibile() As Boolean
        Get
            Return btnAnnulla.Visible
        End Get
        Set(value As Boolean)
            btnAnnulla.Visible = value
            ' The form gets 20 extra pixels of height to make room for the button.
            Height = IIf(value, 130, 110)
            Me.Refresh()
        End Set
    End Property

    Public Property StatoVisibile() As Boolean
        Get
            Return lblStato.Visible
        End Get
        Set(value As Boolean)
            lblStato.Visible = value
        End Set
    End Property

    Public Property Stato() As String
        Get
            Return lblStato.Text
        End Get
        Set(value As String)
            lblStato.Text = value
            Me.Refresh()
        End Set
    End Property

    Public Sub Avanza(Optional valore As Integer = 1)
        ' Adds the step to the current value; Avanza() moves the bar by one.
        Value = Value + valore
    End Sub

    Public Sub Avanza(stato As String, Optional valore As Integer = 1)
        ' The text is set before stepping, so both show in the same update.
        Me.Stato = stato
        Avanza(valore)
    End Sub

    Public Function GetLabelStato() As Controlli.LogicalLabel
        Return lblStato
    End Function

    Public Function GetButtonAnnulla() As System.Windows.Forms.Button
        Return btnAnnulla
    End Function

    Public Function GetProgressBar() As Controlli.LogicalProgress
        Return ProgressBar1
    End Function

    Public Sub RendiMarquee()
        ProgressBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        ProgressBar1.MarqueeAnimationSpeed = 100
        ProgressBar1.Refresh()
        Me.Refresh()
        ' DoEvents pumps pending messages so the marquee starts drawing while the caller keeps
        ' working.
        Application.DoEvents()
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ' Answering No leaves Annullato and the status text unchanged.
        If MsgBox(My.Resources.Annullo_l_operazione0, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione0) = MsgBoxResult.No Then Exit Sub
        Annullato = True
        Stato = My.Resources.Annulla
        RaiseEvent Annulla()
    End Sub

    Private Sub frmStatusX_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If StatoVisibile Then lblStato.Refresh()
        ProgressBar1.Refresh()
        ' The button is centred in the width minus 16. For example, with Width 300, button width
        ' 75 and margins 3+3: 142 − 40.5 = 101.5, and CInt rounds that to 102.
        If AnnullaVisibile Then btnAnnulla.Left = CInt((Width - 16) / 2 - (btnAnnulla.Width + btnAnnulla.Margin.Left + btnAnnulla.Margin.Right) / 2)
    End Sub

    ''' <summary>The bar itself, for callers that set its text mode or hand it to a long task.</summary>
    Public ReadOnly Property ProgressBar As Controlli.LogicalProgress
        Get
            Return ProgressBar1
        End Get
    End Property

End Class
