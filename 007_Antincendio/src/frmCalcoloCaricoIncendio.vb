' Shows the fire-load calculation wizard as a centred dialog with its button panel hidden. An
' existing calculation can be passed in to be edited. The wizard loads its data when the form is
' first shown, and its Cancel and Finish events set the dialog result and close the form.
Imports LOGICAL_Strumenti

Public Class frmCalcoloCaricoIncendio
    Inherits RensaTra.LogicalForm

    Public Sub New(Optional ByRef Analisi As TERMOLOG.Archivi.Antincendio.CaricoIncendio = Nothing)

        ' Chiamata richiesta da Progettazione Windows Form
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

        Me.Text = "Procedura per il calcolo del carico di incendio specifico di progetto"
        Me.panelBottoni.Visible = False

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Icon = clGlobal.Immagini.Programma_ICONA
        Me.ShowIcon = True

        Me.ctrWizard = New ctrCalcoloCaricoIncendio

        ' With no calculation passed in, the wizard keeps its own default.
        If Not Analisi Is Nothing Then Me.ctrWizard.Analisi = Analisi
        SettaControl(Me.ctrWizard)

        Me.panelControllo.Padding = New Padding(0)
    End Sub

    Private WithEvents ctrWizard As ctrCalcoloCaricoIncendio

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnShown(e As System.EventArgs)
        MyBase.OnShown(e)

        Me.ctrWizard.New_Load()
    End Sub

    Private Sub ctrWizard_Cancel(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctrWizard.Cancel
        ' If the wizard sets e.Cancel, the cancel is withdrawn and the form stays open with no
        ' result. Otherwise the form closes with DialogResult.Cancel.
        If e.Cancel Then
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub ctrWizard_Finish(sender As Object, e As System.EventArgs) Handles ctrWizard.Finish
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
