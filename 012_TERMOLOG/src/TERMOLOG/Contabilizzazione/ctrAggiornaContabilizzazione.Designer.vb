Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAggiornaContabilizzazione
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNomeFileContab = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelAggiorna = New System.Windows.Forms.Panel()
        Me.chkAggiornaMillesimi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAggiornaFabb = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAggiornaComb = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAggiornaGen = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelAggiorna.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(20, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(632, 43)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Seleziona un file di CONTABILIZZAZIONE che vuoi aggiornare. Se il file che selezio" &
    "ni è stato calcolato con la vecchia normativa, l'aggiornamento alla nuova sarà a" &
    "utomatico"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomeFileContab
        '
        Me.txtNomeFileContab.BackColor = System.Drawing.Color.White
        Me.txtNomeFileContab.Border.Class = "TextBoxBorder"
        Me.txtNomeFileContab.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNomeFileContab.ButtonCustom.Visible = True
        Me.txtNomeFileContab.ButtonCustom2.Visible = True
        Me.txtNomeFileContab.DisabledBackColor = System.Drawing.Color.White
        Me.txtNomeFileContab.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNomeFileContab.ForeColor = System.Drawing.Color.Black
        Me.txtNomeFileContab.Location = New System.Drawing.Point(24, 74)
        Me.txtNomeFileContab.Name = "txtNomeFileContab"
        Me.txtNomeFileContab.PreventEnterBeep = True
        Me.txtNomeFileContab.ReadOnly = True
        Me.txtNomeFileContab.Size = New System.Drawing.Size(540, 25)
        Me.txtNomeFileContab.TabIndex = 58
        Me.txtNomeFileContab.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNomeFileContab.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNomeFileContab.WatermarkText = "seleziona un file..."
        '
        'PanelAggiorna
        '
        Me.PanelAggiorna.AutoSize = True
        Me.PanelAggiorna.Controls.Add(Me.chkAggiornaMillesimi)
        Me.PanelAggiorna.Controls.Add(Me.chkAggiornaFabb)
        Me.PanelAggiorna.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelAggiorna.Location = New System.Drawing.Point(24, 116)
        Me.PanelAggiorna.Name = "PanelAggiorna"
        Me.PanelAggiorna.Size = New System.Drawing.Size(700, 93)
        Me.PanelAggiorna.TabIndex = 60
        '
        'chkAggiornaMillesimi
        '
        Me.chkAggiornaMillesimi.AutoSize = True
        '
        '
        '
        Me.chkAggiornaMillesimi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAggiornaMillesimi.Checked = True
        Me.chkAggiornaMillesimi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAggiornaMillesimi.CheckValue = "Y"
        Me.chkAggiornaMillesimi.Location = New System.Drawing.Point(3, 45)
        Me.chkAggiornaMillesimi.Name = "chkAggiornaMillesimi"
        Me.chkAggiornaMillesimi.Size = New System.Drawing.Size(489, 20)
        Me.chkAggiornaMillesimi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAggiornaMillesimi.TabIndex = 4
        Me.chkAggiornaMillesimi.Text = "<b>Millesimi di climatizzazione</b>: aggiorna i dati calcolati nello stato origina" &
    "le (A2)"
        '
        'chkAggiornaFabb
        '
        '
        '
        '
        Me.chkAggiornaFabb.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAggiornaFabb.Checked = True
        Me.chkAggiornaFabb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAggiornaFabb.CheckValue = "Y"
        Me.chkAggiornaFabb.Location = New System.Drawing.Point(3, 3)
        Me.chkAggiornaFabb.Name = "chkAggiornaFabb"
        Me.chkAggiornaFabb.Size = New System.Drawing.Size(676, 36)
        Me.chkAggiornaFabb.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAggiornaFabb.TabIndex = 2
        Me.chkAggiornaFabb.Text = "<b>Fattore d'uso</b>: aggiorna i dati dei fabbisogni dell'edificio calcolati in mo" &
    "dalità diagnosi (A3) nello stato di fatto.<br/>NB: verranno aggiornati anche i ge" &
    "neratori"
        '
        'chkAggiornaComb
        '
        Me.chkAggiornaComb.AutoSize = True
        '
        '
        '
        Me.chkAggiornaComb.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAggiornaComb.Checked = True
        Me.chkAggiornaComb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAggiornaComb.CheckValue = "Y"
        Me.chkAggiornaComb.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAggiornaComb.Location = New System.Drawing.Point(27, 251)
        Me.chkAggiornaComb.Name = "chkAggiornaComb"
        Me.chkAggiornaComb.Size = New System.Drawing.Size(257, 20)
        Me.chkAggiornaComb.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAggiornaComb.TabIndex = 4
        Me.chkAggiornaComb.Text = "aggiorna solo i consumi di combustibile"
        Me.chkAggiornaComb.Visible = False
        '
        'chkAggiornaGen
        '
        Me.chkAggiornaGen.AutoSize = True
        '
        '
        '
        Me.chkAggiornaGen.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAggiornaGen.Checked = True
        Me.chkAggiornaGen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAggiornaGen.CheckValue = "Y"
        Me.chkAggiornaGen.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAggiornaGen.Location = New System.Drawing.Point(27, 225)
        Me.chkAggiornaGen.Name = "chkAggiornaGen"
        Me.chkAggiornaGen.Size = New System.Drawing.Size(324, 20)
        Me.chkAggiornaGen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAggiornaGen.TabIndex = 3
        Me.chkAggiornaGen.Text = "aggiorna solo l’energia utile in uscita dai generatori"
        Me.chkAggiornaGen.Visible = False
        '
        'ctrAggiornaContabilizzazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelAggiorna)
        Me.Controls.Add(Me.chkAggiornaComb)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkAggiornaGen)
        Me.Controls.Add(Me.txtNomeFileContab)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrAggiornaContabilizzazione"
        Me.Size = New System.Drawing.Size(916, 397)
        Me.PanelAggiorna.ResumeLayout(False)
        Me.PanelAggiorna.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As Label
    Friend WithEvents txtNomeFileContab As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelAggiorna As Panel
    Friend WithEvents chkAggiornaMillesimi As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAggiornaComb As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAggiornaGen As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAggiornaFabb As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
End Namespace
