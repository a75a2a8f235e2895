Imports DevComponents.DotNetBar.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Descrizione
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
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_Descrizione))
        Me.PanelDescrizione = New System.Windows.Forms.Panel()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuovaDescrizione = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDescrizioneAutomatica = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDescrizioneDaArchivio = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSalvaDescrizione = New System.Windows.Forms.ToolStripButton()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelDescrizione.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelNome.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDescrizione
        '
        Me.PanelDescrizione.BackColor = System.Drawing.Color.White
        Me.PanelDescrizione.Controls.Add(Me.txtDescrizione)
        Me.PanelDescrizione.Controls.Add(Me.ToolStrip1)
        Me.PanelDescrizione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDescrizione.Location = New System.Drawing.Point(0, 70)
        Me.PanelDescrizione.Name = "PanelDescrizione"
        Me.PanelDescrizione.Size = New System.Drawing.Size(810, 315)
        Me.PanelDescrizione.TabIndex = 2
        '
        'txtDescrizione
        '
        Me.txtDescrizione.AcceptsReturn = True
        Me.txtDescrizione.AcceptsTab = True
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(0, 26)
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescrizione.Size = New System.Drawing.Size(810, 289)
        Me.txtDescrizione.TabIndex = 0
        Me.txtDescrizione.WatermarkText = "digita qui la descrizione facoltativa del ponte termico"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovaDescrizione, Me.ToolStripSeparator1, Me.btnDescrizioneAutomatica, Me.ToolStripSeparator3, Me.btnDescrizioneDaArchivio, Me.ToolStripSeparator2, Me.btnSalvaDescrizione})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(810, 26)
        Me.ToolStrip1.TabIndex = 133
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNuovaDescrizione
        '
        Me.btnNuovaDescrizione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNuovaDescrizione.Image = CType(ComponentResourceManager.GetObject("btnNuovaDescrizione.Image"), System.Drawing.Image)
        Me.btnNuovaDescrizione.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuovaDescrizione.Name = "btnNuovaDescrizione"
        Me.btnNuovaDescrizione.Size = New System.Drawing.Size(23, 23)
        Me.btnNuovaDescrizione.Text = "Nuovo"
        Me.btnNuovaDescrizione.ToolTipText = "Cancella la descrizione corrente"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'btnDescrizioneAutomatica
        '
        Me.btnDescrizioneAutomatica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDescrizioneAutomatica.Image = CType(ComponentResourceManager.GetObject("btnDescrizioneAutomatica.Image"), System.Drawing.Image)
        Me.btnDescrizioneAutomatica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDescrizioneAutomatica.Name = "btnDescrizioneAutomatica"
        Me.btnDescrizioneAutomatica.Size = New System.Drawing.Size(168, 23)
        Me.btnDescrizioneAutomatica.Text = "Genera automaticamente"
        Me.btnDescrizioneAutomatica.ToolTipText = "Genera automaticamente"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 26)
        '
        'btnDescrizioneDaArchivio
        '
        Me.btnDescrizioneDaArchivio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDescrizioneDaArchivio.Image = CType(ComponentResourceManager.GetObject("btnDescrizioneDaArchivio.Image"), System.Drawing.Image)
        Me.btnDescrizioneDaArchivio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDescrizioneDaArchivio.Name = "btnDescrizioneDaArchivio"
        Me.btnDescrizioneDaArchivio.Size = New System.Drawing.Size(198, 23)
        Me.btnDescrizioneDaArchivio.Text = "Preleva descrizione da archivio"
        Me.btnDescrizioneDaArchivio.ToolTipText = "Preleva descrizione da archivio"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'btnSalvaDescrizione
        '
        Me.btnSalvaDescrizione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSalvaDescrizione.Image = CType(ComponentResourceManager.GetObject("btnSalvaDescrizione.Image"), System.Drawing.Image)
        Me.btnSalvaDescrizione.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSalvaDescrizione.Name = "btnSalvaDescrizione"
        Me.btnSalvaDescrizione.Size = New System.Drawing.Size(23, 23)
        Me.btnSalvaDescrizione.Text = "Salva"
        Me.btnSalvaDescrizione.ToolTipText = "Salva la descrizione corrente in archivio"
        Me.btnSalvaDescrizione.Visible = False
        '
        'PanelNome
        '
        Me.PanelNome.BackColor = System.Drawing.Color.White
        Me.PanelNome.Controls.Add(Me.Label1)
        Me.PanelNome.Controls.Add(Me.Label58)
        Me.PanelNome.Controls.Add(Me.txtNome)
        Me.PanelNome.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNome.Location = New System.Drawing.Point(0, 0)
        Me.PanelNome.Name = "PanelNome"
        Me.PanelNome.Size = New System.Drawing.Size(810, 70)
        Me.PanelNome.TabIndex = 135
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(14, 16)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(136, 19)
        Me.Label58.TabIndex = 1
        Me.Label58.Text = "Nome ponte termico"
        '
        'txtNome
        '
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNome.Location = New System.Drawing.Point(156, 13)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(632, 25)
        Me.txtNome.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(152, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(237, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Non usare i caratteri  / \ * | < > ? ""  :"
        '
        'ctrWizard_Descrizione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelDescrizione)
        Me.Controls.Add(Me.PanelNome)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizard_Descrizione"
        Me.Size = New System.Drawing.Size(810, 385)
        Me.PanelDescrizione.ResumeLayout(False)
        Me.PanelDescrizione.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelDescrizione As Panel
    Friend WithEvents txtDescrizione As TextBoxX
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnNuovaDescrizione As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnDescrizioneAutomatica As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btnDescrizioneDaArchivio As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btnSalvaDescrizione As ToolStripButton
    Friend WithEvents PanelNome As Panel
    Friend WithEvents Label58 As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents Label1 As Label
End Class
