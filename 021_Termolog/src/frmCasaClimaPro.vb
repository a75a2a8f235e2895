' Runs a ProCasaClima export as soon as this dialog is displayed and reports the outcome. Load
' resets the status label and progress bar and disables OK. Shown paints the form, then Esporta
' hands the progress bar and label to the exporter to update. Success fills the bar and enables
' OK, while failure clicks Cancel, closing with DialogResult.Cancel.
Partial Public Class frmCasaClimaPro
#Region "Costruttore"

    Public Sub New()
        InitializeComponent()
        
        Me.Text = "Esportazione ProCasaClima - Agenzia CasaClima® (KlimaHaus)"
    End Sub

#End Region

#Region "Metodi"
    Private Sub initForm()
        On Error Resume Next
       
        lblStato.TextAlign = ContentAlignment.MiddleCenter
        lblStato.Text = String.Empty

        ProgressBar1.ModalitaTesto = RensaTra.Controlli.LogicalProgress.TipoModalitaTesto.Testo
        ProgressBar1.Text = "Esportazione in corso.."
        OK_Button.Enabled = False
    End Sub
    Private Sub Esporta()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim oEsportatore As New CASACLIMA_PRO.clCASACLIMA_PRO
        ' Under Resume Next, an exception from Stampa skips the assignment, so bEsito stays False
        ' and the form cancels.
        Dim bEsito As Boolean = oEsportatore.Stampa(ProgressBar1, lblStato)
        If bEsito Then
            EsportazioneCompletata()
        Else
            'Se non è andato a buon fine annullo l'esportazione
            Cancel_Button.PerformClick()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub EsportazioneCompletata()
        lblStato.Text = String.Empty
        ProgressBar1.Text = "Esportazione completata"
        ' Forces the bar full even if the exporter stopped short of Maximum.
        ProgressBar1.Value = ProgressBar1.Maximum
        OK_Button.Enabled = True
    End Sub
#End Region

#Region "Eventi"
    Private Sub frmCasaClimaPro_Load(sender As Object, e As EventArgs) Handles Me.Load
        initForm()
    End Sub

    Private Sub frmCasaClimaPro_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Processes pending messages so the form is drawn before the blocking export starts.
        System.Windows.Forms.Application.DoEvents()
        Esporta()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lblStato_Click(sender As Object, e As EventArgs) Handles lblStato.Click

    End Sub
#End Region
End Class
