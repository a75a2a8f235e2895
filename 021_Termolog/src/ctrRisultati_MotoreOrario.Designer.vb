<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_MotoreOrario
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_MotoreOrario))
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.btnAnnullaCalcolo = New System.Windows.Forms.Button()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStato = New System.Windows.Forms.Label()
        Me.PanelCalcolo = New System.Windows.Forms.Panel()
        Me.CtrMotoreOrario_Calcolo1 = New Termolog.ctrMotoreOrario_Calcolo()
        Me.PanelProgress.SuspendLayout()
        Me.PanelCalcolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelProgress
        '
        resources.ApplyResources(Me.PanelProgress, "PanelProgress")
        Me.PanelProgress.BackColor = System.Drawing.Color.White
        Me.PanelProgress.Controls.Add(Me.btnAnnullaCalcolo)
        Me.PanelProgress.Controls.Add(Me.lblTitolo)
        Me.PanelProgress.Controls.Add(Me.ProgressBar1)
        Me.PanelProgress.Controls.Add(Me.lblStato)
        Me.PanelProgress.Name = "PanelProgress"
        '
        'btnAnnullaCalcolo
        '
        Me.btnAnnullaCalcolo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnAnnullaCalcolo, "btnAnnullaCalcolo")
        Me.btnAnnullaCalcolo.Name = "btnAnnullaCalcolo"
        Me.btnAnnullaCalcolo.UseVisualStyleBackColor = False
        '
        'lblTitolo
        '
        Me.lblTitolo.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'lblStato
        '
        Me.lblStato.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStato, "lblStato")
        Me.lblStato.Name = "lblStato"
        '
        'PanelCalcolo
        '
        Me.PanelCalcolo.Controls.Add(Me.PanelProgress)
        resources.ApplyResources(Me.PanelCalcolo, "PanelCalcolo")
        Me.PanelCalcolo.Name = "PanelCalcolo"
        '
        'CtrMotoreOrario_Calcolo1
        '
        Me.CtrMotoreOrario_Calcolo1.BackColor = System.Drawing.Color.White
        Me.CtrMotoreOrario_Calcolo1.CalibrazioneModello_Visibile = True
        Me.CtrMotoreOrario_Calcolo1.ctrFirma1 = Nothing
        resources.ApplyResources(Me.CtrMotoreOrario_Calcolo1, "CtrMotoreOrario_Calcolo1")
        Me.CtrMotoreOrario_Calcolo1.IgnoraEventiMotore = False
        Me.CtrMotoreOrario_Calcolo1.MotoreOrario = Nothing
        Me.CtrMotoreOrario_Calcolo1.Name = "CtrMotoreOrario_Calcolo1"
        Me.CtrMotoreOrario_Calcolo1.Ready = False
        Me.CtrMotoreOrario_Calcolo1.UltimaSonda = ""
        Me.CtrMotoreOrario_Calcolo1.UltimaZona = ""
        '
        'ctrRisultati_MotoreOrario
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelCalcolo)
        Me.Controls.Add(Me.CtrMotoreOrario_Calcolo1)
        Me.Name = "ctrRisultati_MotoreOrario"
        Me.PanelProgress.ResumeLayout(False)
        Me.PanelCalcolo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrMotoreOrario_Calcolo1 As Termolog.ctrMotoreOrario_Calcolo
    Friend WithEvents PanelProgress As System.Windows.Forms.Panel
    Friend WithEvents btnAnnullaCalcolo As System.Windows.Forms.Button
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStato As System.Windows.Forms.Label
    Friend WithEvents PanelCalcolo As System.Windows.Forms.Panel
End Class
