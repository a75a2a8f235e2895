<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_Centrale
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblNOme = New System.Windows.Forms.Label()
        Me.CtrWizardImpianti_PDC1 = New PDC.ctrWizardImpianti_PDC()
        Me.CtrWizardImpianti_CarouselGeneratori1 = New PDC.ctrWizardImpianti_CarouselGeneratori()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PanelTitolo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.btnAvanti)
        Me.PanelTitolo.Controls.Add(Me.btnIndietro)
        Me.PanelTitolo.Controls.Add(Me.Label6)
        Me.PanelTitolo.Controls.Add(Me.Label9)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 20)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(1212, 100)
        Me.PanelTitolo.TabIndex = 29
        Me.PanelTitolo.Visible = False
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAvanti.Location = New System.Drawing.Point(0, 0)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(85, 33)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnAvanti.TabIndex = 24
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.Visible = False
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnIndietro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnIndietro.Location = New System.Drawing.Point(0, 0)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(85, 33)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnIndietro.TabIndex = 25
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(480, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(255, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Tuttei generatori presenti nell'edificio o nell'appartamento"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(477, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(198, 25)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "I generatori di calore"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.CtrWizardImpianti_CarouselGeneratori1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 120)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(1212, 974)
        Me.Panel1.TabIndex = 30
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblNOme)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 242)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1212, 39)
        Me.Panel2.TabIndex = 31
        '
        'lblNOme
        '
        Me.lblNOme.AutoSize = True
        Me.lblNOme.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNOme.Font = New System.Drawing.Font("Segoe UI", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblNOme.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.lblNOme.Location = New System.Drawing.Point(3, 4)
        Me.lblNOme.Name = "lblNOme"
        Me.lblNOme.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.lblNOme.Size = New System.Drawing.Size(79, 30)
        Me.lblNOme.TabIndex = 3
        Me.lblNOme.Text = "PDC 1"
        '
        'CtrWizardImpianti_PDC1
        '
        Me.CtrWizardImpianti_PDC1.AutoSize = True
        Me.CtrWizardImpianti_PDC1.BackColor = System.Drawing.Color.White
        Me.CtrWizardImpianti_PDC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrWizardImpianti_PDC1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrWizardImpianti_PDC1.Location = New System.Drawing.Point(10, 0)
        Me.CtrWizardImpianti_PDC1.Name = "CtrWizardImpianti_PDC1"
        Me.CtrWizardImpianti_PDC1.Size = New System.Drawing.Size(1202, 693)
        Me.CtrWizardImpianti_PDC1.TabIndex = 1
        '
        'CtrWizardImpianti_CarouselGeneratori1
        '
        Me.CtrWizardImpianti_CarouselGeneratori1.AllowAggiungi = True
        Me.CtrWizardImpianti_CarouselGeneratori1.AutoScroll = True
        Me.CtrWizardImpianti_CarouselGeneratori1.AutoSize = True
        Me.CtrWizardImpianti_CarouselGeneratori1.BackColor = System.Drawing.Color.White
        Me.CtrWizardImpianti_CarouselGeneratori1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrWizardImpianti_CarouselGeneratori1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrWizardImpianti_CarouselGeneratori1.Location = New System.Drawing.Point(0, 10)
        Me.CtrWizardImpianti_CarouselGeneratori1.Name = "CtrWizardImpianti_CarouselGeneratori1"
        Me.CtrWizardImpianti_CarouselGeneratori1.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.CtrWizardImpianti_CarouselGeneratori1.Size = New System.Drawing.Size(1212, 232)
        Me.CtrWizardImpianti_CarouselGeneratori1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CtrWizardImpianti_PDC1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 281)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel3.Size = New System.Drawing.Size(1212, 693)
        Me.Panel3.TabIndex = 32
        '
        'ctrWizardImpianti_Centrale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_Centrale"
        Me.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.Size = New System.Drawing.Size(1212, 1094)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtrWizardImpianti_CarouselGeneratori1 As ctrWizardImpianti_CarouselGeneratori
    Friend WithEvents CtrWizardImpianti_PDC1 As ctrWizardImpianti_PDC
    Friend WithEvents PanelTitolo As Panel
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblNOme As Label
    Friend WithEvents Panel3 As Panel
End Class
