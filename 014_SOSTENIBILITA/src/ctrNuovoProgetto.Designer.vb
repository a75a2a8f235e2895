<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrNuovoProgetto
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitoloSinistra = New System.Windows.Forms.Label()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.chkNuovo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRiqualificazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnInizia = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lblTitoloSinistra
        '
        Me.lblTitoloSinistra.AutoSize = True
        Me.lblTitoloSinistra.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.lblTitoloSinistra.Location = New System.Drawing.Point(29, 14)
        Me.lblTitoloSinistra.Name = "lblTitoloSinistra"
        Me.lblTitoloSinistra.Size = New System.Drawing.Size(347, 32)
        Me.lblTitoloSinistra.TabIndex = 4
        Me.lblTitoloSinistra.Text = "Nuovo progetto di sostenibilità"
        '
        'Line2
        '
        Me.Line2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(35, 49)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(780, 14)
        Me.Line2.TabIndex = 6
        Me.Line2.Text = "Line2"
        '
        'chkNuovo
        '
        Me.chkNuovo.AutoSize = True
        '
        '
        '
        Me.chkNuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNuovo.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkNuovo.CheckSignSize = New System.Drawing.Size(20, 20)
        Me.chkNuovo.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.chkNuovo.Location = New System.Drawing.Point(44, 96)
        Me.chkNuovo.Name = "chkNuovo"
        Me.chkNuovo.Size = New System.Drawing.Size(250, 38)
        Me.chkNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkNuovo.TabIndex = 7
        Me.chkNuovo.Text = "Nuova costruzione"
        '
        'chkRiqualificazione
        '
        Me.chkRiqualificazione.AutoSize = True
        '
        '
        '
        Me.chkRiqualificazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiqualificazione.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkRiqualificazione.CheckSignSize = New System.Drawing.Size(20, 20)
        Me.chkRiqualificazione.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.chkRiqualificazione.Location = New System.Drawing.Point(44, 151)
        Me.chkRiqualificazione.Name = "chkRiqualificazione"
        Me.chkRiqualificazione.Size = New System.Drawing.Size(216, 38)
        Me.chkRiqualificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRiqualificazione.TabIndex = 7
        Me.chkRiqualificazione.Text = "Ristrutturazione"
        '
        'btnInizia
        '
        Me.btnInizia.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnInizia.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnInizia.Enabled = False
        Me.btnInizia.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.btnInizia.Location = New System.Drawing.Point(44, 227)
        Me.btnInizia.Name = "btnInizia"
        Me.btnInizia.Size = New System.Drawing.Size(142, 46)
        Me.btnInizia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnInizia.TabIndex = 8
        Me.btnInizia.Text = "Inizia"
        '
        'ctrNuovoProgetto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnInizia)
        Me.Controls.Add(Me.chkRiqualificazione)
        Me.Controls.Add(Me.chkNuovo)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.lblTitoloSinistra)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrNuovoProgetto"
        Me.Size = New System.Drawing.Size(872, 484)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitoloSinistra As System.Windows.Forms.Label
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents chkNuovo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRiqualificazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnInizia As DevComponents.DotNetBar.ButtonX

End Class
