<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultatiBonusFiscali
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
    'Non modificarla mediante l'editor del codice sorgente.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultatiBonusFiscali))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.PanelToolstrip = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.ToolStripVerifiche = New System.Windows.Forms.ToolStrip()
        Me.butRicalcola = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.butStampa = New System.Windows.Forms.ToolStripButton()
        Me.PanelToolstrip.SuspendLayout()
        Me.ToolStripVerifiche.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 29)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(443, 347)
        Me.WebBrowser1.TabIndex = 22
        Me.WebBrowser1.WebBrowserShortcutsEnabled = False
        '
        'PanelToolstrip
        '
        Me.PanelToolstrip.AutoScroll = True
        Me.PanelToolstrip.AutoSize = True
        Me.PanelToolstrip.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelToolstrip.Controls.Add(Me.ToolStripVerifiche)
        Me.PanelToolstrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolstrip.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.PanelToolstrip.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolstrip.Name = "PanelToolstrip"
        Me.PanelToolstrip.Padding = New System.Windows.Forms.Padding(8, 0, 0, 3)
        Me.PanelToolstrip.Size = New System.Drawing.Size(443, 29)
        Me.PanelToolstrip.TabIndex = 726
        '
        'ToolStripVerifiche
        '
        Me.ToolStripVerifiche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripVerifiche.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ToolStripVerifiche.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripVerifiche.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butRicalcola, Me.ToolStripSeparator1, Me.butStampa})
        Me.ToolStripVerifiche.Location = New System.Drawing.Point(8, 0)
        Me.ToolStripVerifiche.Name = "ToolStripVerifiche"
        Me.ToolStripVerifiche.Size = New System.Drawing.Size(435, 26)
        Me.ToolStripVerifiche.TabIndex = 722
        Me.ToolStripVerifiche.Text = "ToolStripVerifiche"
        '
        'butRicalcola
        '
        Me.butRicalcola.AutoToolTip = False
        Me.butRicalcola.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butRicalcola.Name = "butRicalcola"
        Me.butRicalcola.Size = New System.Drawing.Size(51, 23)
        Me.butRicalcola.Text = "Valuta"
        Me.butRicalcola.ToolTipText = "Rivaluta l'accesso alle detrazioni fiscali"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'butStampa
        '
        Me.butStampa.AutoToolTip = False
        Me.butStampa.Image = CType(resources.GetObject("butStampa.Image"), System.Drawing.Image)
        Me.butStampa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butStampa.Name = "butStampa"
        Me.butStampa.Size = New System.Drawing.Size(75, 23)
        Me.butStampa.Text = "Stampa"
        Me.butStampa.ToolTipText = "Stampa i risultati"
        '
        'ctrRisultatiBonusFiscali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.PanelToolstrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultatiBonusFiscali"
        Me.Size = New System.Drawing.Size(443, 376)
        Me.PanelToolstrip.ResumeLayout(False)
        Me.PanelToolstrip.PerformLayout()
        Me.ToolStripVerifiche.ResumeLayout(False)
        Me.ToolStripVerifiche.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Private WithEvents PanelToolstrip As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents ToolStripVerifiche As System.Windows.Forms.ToolStrip
    Private WithEvents butRicalcola As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents butStampa As System.Windows.Forms.ToolStripButton

End Class
