''' <summary>
''' Shows the progress of an auto-update download with one action button whose caption and behaviour
''' follow the download state. The host reports each stage by calling DownloadAvviato,
''' DownloadSospendi, DownloadRiprendi, DownloadCompletato or DownloadErrore. Each of these sets the
''' progress bar's text mode and calls SettaAzione, which records the action the button now offers
''' and relabels it, switching to the UI thread if needed. A click on the button or on the progress
''' bar then raises Sospendi, Riprendi or Installa for the host, or hides the control after an
''' error. DownloadSize and Downloaded read and write the progress bar's Maximum and Value directly.
''' </summary>
Public Class ctrDownloadAutoupdate
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        Me.BackColor = Color.FromArgb(250, 250, 250)

        lblAutoupdate.Text = My.Resources.E_disponibile_un_aggiornamento + My.Resources.String1
        Progress.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        ' Maximum stays 0 until the host assigns DownloadSize.
        Progress.Maximum = 0
        Progress.Value = 0
        Progress.LimiteTimer = 3600000
        btnAzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        btnAzione.Cursor = Cursors.Hand

    End Sub
    Public Event Sospendi As EventHandler
    Public Event Riprendi As EventHandler
    Public Event Installa As EventHandler

    ''' <summary>
    ''' Holds the action the next button click performs. It is written only by SettaAzione, so the
    ''' button caption and the click behaviour always change together.
    ''' </summary>
    Private Property AzionePermessa As AZIONE
    Private Enum AZIONE
        Sospendi
        Riprendi
        Installa
        Chiudi
    End Enum

    Public Property DownloadSize As Integer
        Get
            Return Progress.Maximum
        End Get
        Set(ByVal value As Integer)
            Progress.Maximum = value
        End Set
    End Property
    Public Property Downloaded As Integer
        Get
            Return Progress.Value
        End Get
        Set(ByVal value As Integer)
            Progress.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Control.Invoke needs a delegate, so SettaAzione can call itself again on the UI thread.
    ''' </summary>
    Private Delegate Sub SettaAzioneCallback(ByVal azione As AZIONE)
    Private Sub SettaAzione(ByVal azione As AZIONE)
        On Error Resume Next
        ' When the call comes from a non-UI thread, the method re-enters itself through Invoke
        ' with the enum packed in an object array. The Else branch therefore touches the button
        ' only on the thread that owns it.
        If Me.InvokeRequired Then
            Dim d As New SettaAzioneCallback(AddressOf SettaAzione)
            Me.Invoke(d, New Object() {azione})
        Else
            AzionePermessa = azione
            Select Case azione
                Case AZIONE.Sospendi
                    btnAzione.Text = My.Resources.String2
                Case AZIONE.Riprendi
                    btnAzione.Text = My.Resources.String3
                Case AZIONE.Installa
                    btnAzione.Text = My.Resources.String4
                Case AZIONE.Chiudi
                    btnAzione.Text = "Ok"
            End Select
            ' The wait cursor shows only while the download is running, which is the state where
            ' the offered action is to pause.
            Progress.UseWaitCursor = (azione = AZIONE.Sospendi)
        End If
    End Sub

    Public Sub DownloadAvviato()
        On Error Resume Next
        ' Resetting Value makes the percentage start again from zero for a new download.
        Progress.Value = 0
        Progress.ModalitaTesto = RensaTra.Controlli.LogicalProgress.TipoModalitaTesto.PercentualeBytes

        SettaAzione(AZIONE.Sospendi)
    End Sub
    Public Sub DownloadSospendi()
        On Error Resume Next
        Progress.ModalitaTesto = RensaTra.Controlli.LogicalProgress.TipoModalitaTesto.PreDefinito
        ' The mode is switched to PreDefinito first, so this fixed message replaces the byte
        ' percentage.
        Progress.Text = My.Resources.String5

        SettaAzione(AZIONE.Riprendi)
    End Sub
    Public Sub DownloadRiprendi()
        On Error Resume Next
        Progress.ModalitaTesto = RensaTra.Controlli.LogicalProgress.TipoModalitaTesto.PercentualeBytes

        SettaAzione(AZIONE.Sospendi)
    End Sub
    Public Sub DownloadCompletato()
        On Error Resume Next
        ' The bar is filled to Maximum so it reads as finished. DownloadErrore fills it the same
        ' way.
        Progress.Value = Progress.Maximum
        Progress.ModalitaTesto = RensaTra.Controlli.LogicalProgress.TipoModalitaTesto.PreDefinito
        Progress.Text = My.Resources.String6

        SettaAzione(AZIONE.Installa)
    End Sub
    Public Sub DownloadErrore()
        On Error Resume Next
        Progress.Value = Progress.Maximum
        Progress.ModalitaTesto = RensaTra.Controlli.LogicalProgress.TipoModalitaTesto.PreDefinito
        Progress.Text = My.Resources.String7

        SettaAzione(AZIONE.Chiudi)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ' A silver separator is drawn on the edge that faces the rest of the form: the top edge
        ' when docked at the bottom, the bottom edge when docked at the top. Height - 1 keeps that
        ' line inside the client area.
        If Me.Dock = DockStyle.Bottom Then
            e.Graphics.DrawLine(Pens.Silver, 0, 0, Me.Width, 0)
        End If
        If Me.Dock = DockStyle.Top Then
            e.Graphics.DrawLine(Pens.Silver, 0, Me.Height - 1, Me.Width, Me.Height - 1)
        End If
    End Sub

    Private Sub btnAzione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAzione.Click
        On Error Resume Next
        ' For pause and resume, the event is raised before the control changes its own state, so
        ' the host acts first. Installa only notifies the host, and Chiudi just hides the control.
        Select Case AzionePermessa
            Case AZIONE.Sospendi
                RaiseEvent Sospendi(Me, EventArgs.Empty)
                DownloadSospendi()
            Case AZIONE.Riprendi
                RaiseEvent Riprendi(Me, EventArgs.Empty)
                DownloadRiprendi()
            Case AZIONE.Installa
                RaiseEvent Installa(Me, EventArgs.Empty)
            Case AZIONE.Chiudi
                Me.Visible = False
        End Select
    End Sub
    Private Sub Progress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Progress.Click
        ' A click on the progress bar behaves exactly like a click on the action button.
        btnAzione.PerformClick()
    End Sub

    Private Sub LinkNovità_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkNovità.LinkClicked
        Autoupdate.MostraNovita()
    End Sub

    Private Sub LinkProblemi_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkProblemi.LinkClicked
        On Error Resume Next
        ' Opens the help page with the default shell handler. Any failure is ignored because of On
        ' Error Resume Next.
        System.Diagnostics.Process.Start("https://www.produttore.example/faq.aspx?faq=1738")
    End Sub
End Class
