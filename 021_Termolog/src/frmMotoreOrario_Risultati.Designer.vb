<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotoreOrario_Risultati
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelButtons = New System.Windows.Forms.Panel()
        Me.btnRisultatiSonda = New DevComponents.DotNetBar.ButtonX()
        Me.btnRisultatiGenerali = New DevComponents.DotNetBar.ButtonX()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelButtons
        '
        Me.PanelButtons.Controls.Add(Me.btnRisultatiSonda)
        Me.PanelButtons.Controls.Add(Me.btnRisultatiGenerali)
        Me.PanelButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelButtons.Location = New System.Drawing.Point(0, 0)
        Me.PanelButtons.Name = "PanelButtons"
        Me.PanelButtons.Size = New System.Drawing.Size(1162, 41)
        Me.PanelButtons.TabIndex = 0
        '
        'btnRisultatiSonda
        '
        Me.btnRisultatiSonda.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRisultatiSonda.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRisultatiSonda.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRisultatiSonda.FocusCuesEnabled = False
        Me.btnRisultatiSonda.Location = New System.Drawing.Point(586, 0)
        Me.btnRisultatiSonda.Name = "btnRisultatiSonda"
        Me.btnRisultatiSonda.Size = New System.Drawing.Size(108, 41)
        Me.btnRisultatiSonda.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnRisultatiSonda.TabIndex = 5
        Me.btnRisultatiSonda.Text = "Sonda"
        Me.btnRisultatiSonda.Tooltip = "Visualizza i risultati numerici della sonda"
        '
        'btnRisultatiGenerali
        '
        Me.btnRisultatiGenerali.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRisultatiGenerali.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRisultatiGenerali.Checked = True
        Me.btnRisultatiGenerali.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRisultatiGenerali.FocusCuesEnabled = False
        Me.btnRisultatiGenerali.Location = New System.Drawing.Point(465, 0)
        Me.btnRisultatiGenerali.Name = "btnRisultatiGenerali"
        Me.btnRisultatiGenerali.Size = New System.Drawing.Size(108, 41)
        Me.btnRisultatiGenerali.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnRisultatiGenerali.TabIndex = 4
        Me.btnRisultatiGenerali.Text = "Risultati"
        Me.btnRisultatiGenerali.Tooltip = "Visualizza tutti i risultati del calcolo"
        '
        'PanelMain
        '
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 47)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(1162, 559)
        Me.PanelMain.TabIndex = 1
        Me.PanelMain.Visible = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 41)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1162, 6)
        Me.Line1.TabIndex = 0
        Me.Line1.Text = "Line1"
        '
        'frmMotoreOrario_Risultati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1162, 606)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.PanelButtons)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("WindowState", My.MySettings.Default, "dinamico_form_risultati", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "frmMotoreOrario_Risultati"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Risultati di calcolo"
        Me.WindowState = My.MySettings.Default.dinamico_form_risultati
        Me.PanelButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelButtons As Panel
    Friend WithEvents PanelMain As Panel
    Friend WithEvents btnRisultatiSonda As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRisultatiGenerali As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
End Class
