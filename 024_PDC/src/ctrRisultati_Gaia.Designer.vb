<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Gaia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_Gaia))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblOK = New DevComponents.DotNetBar.LabelX()
        Me.lblPDCKO = New DevComponents.DotNetBar.LabelX()
        Me.lblTermKO = New DevComponents.DotNetBar.LabelX()
        Me.panelRisc = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelRaff = New System.Windows.Forms.Panel()
        Me.lblCok = New DevComponents.DotNetBar.LabelX()
        Me.lblCPDCko = New DevComponents.DotNetBar.LabelX()
        Me.lblCTermKO = New DevComponents.DotNetBar.LabelX()
        Me.panelRisc.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelRaff.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel1.BackgroundImage = My.Resources.Resources.LOGO_GAIA2
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel1.Location = New System.Drawing.Point(56, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(156, 203)
        Me.Panel1.TabIndex = 0
        '
        'lblOK
        '
        Me.lblOK.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOK.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblOK.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblOK.Location = New System.Drawing.Point(0, 362)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(856, 48)
        Me.lblOK.TabIndex = 1
        Me.lblOK.Text = "La taglia della pompa di calore che hai scelto è adeguata al carico richiesto. I t" &
    "erminali di emissione sono in grado di supportare il carico dell’ambiente. "
        Me.lblOK.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblOK.WordWrap = True
        '
        'lblPDCKO
        '
        Me.lblPDCKO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPDCKO.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPDCKO.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblPDCKO.Location = New System.Drawing.Point(0, 288)
        Me.lblPDCKO.Name = "lblPDCKO"
        Me.lblPDCKO.Size = New System.Drawing.Size(856, 74)
        Me.lblPDCKO.TabIndex = 1
        Me.lblPDCKO.Text = resources.GetString("lblPDCKO.Text")
        Me.lblPDCKO.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblPDCKO.WordWrap = True
        '
        'lblTermKO
        '
        Me.lblTermKO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTermKO.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTermKO.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblTermKO.Location = New System.Drawing.Point(0, 0)
        Me.lblTermKO.Name = "lblTermKO"
        Me.lblTermKO.Size = New System.Drawing.Size(856, 288)
        Me.lblTermKO.TabIndex = 1
        Me.lblTermKO.Text = resources.GetString("lblTermKO.Text")
        Me.lblTermKO.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblTermKO.WordWrap = True
        '
        'panelRisc
        '
        Me.panelRisc.AutoSize = True
        Me.panelRisc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panelRisc.Controls.Add(Me.lblOK)
        Me.panelRisc.Controls.Add(Me.lblPDCKO)
        Me.panelRisc.Controls.Add(Me.lblTermKO)
        Me.panelRisc.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelRisc.Location = New System.Drawing.Point(0, 0)
        Me.panelRisc.Name = "panelRisc"
        Me.panelRisc.Size = New System.Drawing.Size(856, 410)
        Me.panelRisc.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.PanelRaff)
        Me.Panel2.Controls.Add(Me.panelRisc)
        Me.Panel2.Location = New System.Drawing.Point(218, 19)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(856, 615)
        Me.Panel2.TabIndex = 4
        '
        'PanelRaff
        '
        Me.PanelRaff.AutoSize = True
        Me.PanelRaff.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelRaff.Controls.Add(Me.lblCok)
        Me.PanelRaff.Controls.Add(Me.lblCPDCko)
        Me.PanelRaff.Controls.Add(Me.lblCTermKO)
        Me.PanelRaff.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRaff.Location = New System.Drawing.Point(0, 410)
        Me.PanelRaff.Name = "PanelRaff"
        Me.PanelRaff.Size = New System.Drawing.Size(856, 181)
        Me.PanelRaff.TabIndex = 4
        '
        'lblCok
        '
        Me.lblCok.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCok.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCok.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblCok.Location = New System.Drawing.Point(0, 133)
        Me.lblCok.Name = "lblCok"
        Me.lblCok.Size = New System.Drawing.Size(856, 48)
        Me.lblCok.TabIndex = 1
        Me.lblCok.Text = "La taglia della pompa di calore che hai scelto è adeguata al carico richiesto. I t" &
    "erminali di emissione sono in grado di supportare il carico dell’ambiente. "
        Me.lblCok.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblCok.WordWrap = True
        '
        'lblCPDCko
        '
        Me.lblCPDCko.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCPDCko.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCPDCko.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblCPDCko.Location = New System.Drawing.Point(0, 59)
        Me.lblCPDCko.Name = "lblCPDCko"
        Me.lblCPDCko.Size = New System.Drawing.Size(856, 74)
        Me.lblCPDCko.TabIndex = 1
        Me.lblCPDCko.Text = resources.GetString("lblCPDCko.Text")
        Me.lblCPDCko.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblCPDCko.WordWrap = True
        '
        'lblCTermKO
        '
        Me.lblCTermKO.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCTermKO.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCTermKO.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblCTermKO.Location = New System.Drawing.Point(0, 0)
        Me.lblCTermKO.Name = "lblCTermKO"
        Me.lblCTermKO.Size = New System.Drawing.Size(856, 59)
        Me.lblCTermKO.TabIndex = 1
        Me.lblCTermKO.Text = "I terminali di emissione non hanno potenza sufficiente a garantire il carico richi" &
    "esto dall’ambiente. Rivedi i profili di utilizzo o la potenza emessa dai termina" &
    "li."
        Me.lblCTermKO.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblCTermKO.WordWrap = True
        '
        'ctrRisultati_Gaia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Gaia"
        Me.Size = New System.Drawing.Size(1152, 655)
        Me.panelRisc.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelRaff.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblOK As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblPDCKO As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTermKO As DevComponents.DotNetBar.LabelX
    Friend WithEvents panelRisc As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PanelRaff As Panel
    Friend WithEvents lblCok As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblCPDCko As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblCTermKO As DevComponents.DotNetBar.LabelX
End Class
