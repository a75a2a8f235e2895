Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardFotovoltaico_Passo1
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
    'Non modificare nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizardFotovoltaico_Passo1))
        Me.btnProgetto_Riqualificazione = New DevComponents.DotNetBar.ButtonX()
        Me.btnProgetto_NZEB = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtComune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnGridConnected = New DevComponents.DotNetBar.ButtonX()
        Me.btnStorage = New DevComponents.DotNetBar.ButtonX()
        Me.btnStandAlone = New DevComponents.DotNetBar.ButtonX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnProgetto_Comunita = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        'btnProgetto_Riqualificazione
        Me.btnProgetto_Riqualificazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnProgetto_Riqualificazione.AutoCheckOnClick = True
        Me.btnProgetto_Riqualificazione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnProgetto_Riqualificazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnProgetto_Riqualificazione.FocusCuesEnabled = False
        Me.btnProgetto_Riqualificazione.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProgetto_Riqualificazione.Image = CType(resources.GetObject("btnProgetto_Riqualificazione.Image"), System.Drawing.Image)
        Me.btnProgetto_Riqualificazione.Location = New System.Drawing.Point(69, 184)
        Me.btnProgetto_Riqualificazione.Name = "btnProgetto_Riqualificazione"
        Me.btnProgetto_Riqualificazione.Size = New System.Drawing.Size(577, 44)
        Me.btnProgetto_Riqualificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnProgetto_Riqualificazione.TabIndex = 8
        Me.btnProgetto_Riqualificazione.Text = "Fotovoltaico per riqualificazione con bonus fiscali"
        Me.btnProgetto_Riqualificazione.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        'btnProgetto_NZEB
        Me.btnProgetto_NZEB.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnProgetto_NZEB.AutoCheckOnClick = True
        Me.btnProgetto_NZEB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnProgetto_NZEB.Checked = True
        Me.btnProgetto_NZEB.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnProgetto_NZEB.FocusCuesEnabled = False
        Me.btnProgetto_NZEB.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnProgetto_NZEB.Image = Global.My.Resources.Resources.area_36
        Me.btnProgetto_NZEB.Location = New System.Drawing.Point(69, 134)
        Me.btnProgetto_NZEB.Name = "btnProgetto_NZEB"
        Me.btnProgetto_NZEB.Size = New System.Drawing.Size(577, 44)
        Me.btnProgetto_NZEB.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnProgetto_NZEB.TabIndex = 7
        Me.btnProgetto_NZEB.Text = "Fotovoltaico per edifici di nuova costruzione: <i>NZEB - Demolizione e ricostruzio" & _
    "ne</i>"
        Me.btnProgetto_NZEB.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(42, 109)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 19)
        Me.Label1.TabIndex = 720
        Me.Label1.Text = "Cosa vuoi fare?"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(42, 288)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 19)
        Me.Label2.TabIndex = 720
        Me.Label2.Text = "Tipo di impianto"
        'txtComune
        Me.txtComune.BackColor = System.Drawing.Color.White
        Me.txtComune.Border.Class = "TextBoxBorder"
        Me.txtComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtComune.DisabledBackColor = System.Drawing.Color.White
        Me.txtComune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtComune.ForeColor = System.Drawing.Color.Black
        Me.txtComune.Location = New System.Drawing.Point(69, 56)
        Me.txtComune.Name = "txtComune"
        Me.txtComune.PreventEnterBeep = True
        Me.txtComune.Size = New System.Drawing.Size(577, 33)
        Me.txtComune.TabIndex = 721
        Me.txtComune.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtComune.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtComune.WatermarkImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.txtComune.WatermarkText = "località"
        'btnGridConnected
        Me.btnGridConnected.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnGridConnected.AutoCheckOnClick = True
        Me.btnGridConnected.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGridConnected.Checked = True
        Me.btnGridConnected.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnGridConnected.FocusCuesEnabled = False
        Me.btnGridConnected.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGridConnected.Image = Global.My.Resources.Resources.rettangolare_24
        Me.btnGridConnected.Location = New System.Drawing.Point(69, 314)
        Me.btnGridConnected.Name = "btnGridConnected"
        Me.btnGridConnected.Size = New System.Drawing.Size(351, 44)
        Me.btnGridConnected.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnGridConnected.TabIndex = 9
        Me.btnGridConnected.Text = "Grid connected: connesso alla rete senza accumulo"
        Me.btnGridConnected.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        'btnStorage
        Me.btnStorage.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStorage.AutoCheckOnClick = True
        Me.btnStorage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnStorage.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnStorage.FocusCuesEnabled = False
        Me.btnStorage.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStorage.Image = Global.My.Resources.Resources.rettangolare_24
        Me.btnStorage.Location = New System.Drawing.Point(69, 364)
        Me.btnStorage.Name = "btnStorage"
        Me.btnStorage.Size = New System.Drawing.Size(351, 44)
        Me.btnStorage.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnStorage.TabIndex = 10
        Me.btnStorage.Text = "Storage: connesso alla rete con accumulo"
        Me.btnStorage.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        'btnStandAlone
        Me.btnStandAlone.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStandAlone.AutoCheckOnClick = True
        Me.btnStandAlone.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnStandAlone.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnStandAlone.FocusCuesEnabled = False
        Me.btnStandAlone.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandAlone.Image = Global.My.Resources.Resources.rettangolare_24
        Me.btnStandAlone.Location = New System.Drawing.Point(69, 414)
        Me.btnStandAlone.Name = "btnStandAlone"
        Me.btnStandAlone.Size = New System.Drawing.Size(351, 44)
        Me.btnStandAlone.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnStandAlone.TabIndex = 11
        Me.btnStandAlone.Text = "Stand alone: non connesso alla rete"
        Me.btnStandAlone.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(42, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 19)
        Me.Label3.TabIndex = 720
        Me.Label3.Text = "Località dell'impianto"
        'btnProgetto_Comunita
        Me.btnProgetto_Comunita.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnProgetto_Comunita.AutoCheckOnClick = True
        Me.btnProgetto_Comunita.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnProgetto_Comunita.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnProgetto_Comunita.FocusCuesEnabled = False
        Me.btnProgetto_Comunita.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProgetto_Comunita.Image = CType(resources.GetObject("btnProgetto_Comunita.Image"), System.Drawing.Image)
        Me.btnProgetto_Comunita.Location = New System.Drawing.Point(69, 234)
        Me.btnProgetto_Comunita.Name = "btnProgetto_Comunita"
        Me.btnProgetto_Comunita.Size = New System.Drawing.Size(577, 44)
        Me.btnProgetto_Comunita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnProgetto_Comunita.TabIndex = 8
        Me.btnProgetto_Comunita.Text = "Fotovoltaico per autoconsumo collettivo. <i>Comunità energetiche condominiali</i>"
        Me.btnProgetto_Comunita.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        'ctrWizardFotovoltaico_Passo1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.btnStandAlone)
        Me.Controls.Add(Me.txtComune)
        Me.Controls.Add(Me.btnStorage)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnGridConnected)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnProgetto_Comunita)
        Me.Controls.Add(Me.btnProgetto_Riqualificazione)
        Me.Controls.Add(Me.btnProgetto_NZEB)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardFotovoltaico_Passo1"
        Me.Size = New System.Drawing.Size(786, 472)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnProgetto_Riqualificazione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnProgetto_NZEB As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnStandAlone As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnStorage As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnGridConnected As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnProgetto_Comunita As DevComponents.DotNetBar.ButtonX

End Class
End Namespace
