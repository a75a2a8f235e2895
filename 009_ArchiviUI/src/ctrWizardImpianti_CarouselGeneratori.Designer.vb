<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_CarouselGeneratori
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
        Me.components = New System.ComponentModel.Container()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SymbolBox1 = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CtrWizardImpianti_IconaGeneratore1 = New ArchiviUI.ctrWizardImpianti_IconaGeneratore()
        Me.CtrWizardImpianti_IconaGeneratore2 = New ArchiviUI.ctrWizardImpianti_IconaGeneratore()
        Me.CtrWizardImpianti_IconaGeneratore3 = New ArchiviUI.ctrWizardImpianti_IconaGeneratore()
        Me.CtrWizardImpianti_IconaGeneratore4 = New ArchiviUI.ctrWizardImpianti_IconaGeneratore()
        Me.CtrWizardImpianti_IconaGeneratore5 = New ArchiviUI.ctrWizardImpianti_IconaGeneratore()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(50, 50)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.SymbolBox1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 204)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(804, 28)
        Me.Panel1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(109, 30)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Caldaia 1"
        Me.ToolTip1.SetToolTip(Me.Label2, "Clic per modificare il nome dell'elemento")
        '
        'SymbolBox1
        '
        Me.SymbolBox1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SymbolBox1.BackColor = System.Drawing.Color.White
        Me.SymbolBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SymbolBox1.Location = New System.Drawing.Point(698, 0)
        Me.SymbolBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.SymbolBox1.Size = New System.Drawing.Size(29, 28)
        Me.SymbolBox1.Symbol = "57671"
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SymbolBox1.SymbolSize = 16.0!
        Me.SymbolBox1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.SymbolBox1, "Aggiunge un elemento (max 5)")
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(727, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(77, 28)
        Me.Panel2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(1, 2)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Aggiungi"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Aggiunge un elemento (max 5)")
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizardImpianti_IconaGeneratore1)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizardImpianti_IconaGeneratore2)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizardImpianti_IconaGeneratore3)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizardImpianti_IconaGeneratore4)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrWizardImpianti_IconaGeneratore5)
        Me.FlowLayoutPanel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(10, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(8, 8, 4, 8)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(804, 204)
        Me.FlowLayoutPanel1.TabIndex = 2
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'CtrWizardImpianti_IconaGeneratore1
        '
        Me.CtrWizardImpianti_IconaGeneratore1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CtrWizardImpianti_IconaGeneratore1.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.CtrWizardImpianti_IconaGeneratore1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrWizardImpianti_IconaGeneratore1.Location = New System.Drawing.Point(11, 11)
        Me.CtrWizardImpianti_IconaGeneratore1.Name = "CtrWizardImpianti_IconaGeneratore1"
        Me.CtrWizardImpianti_IconaGeneratore1.Selezionato = False
        Me.CtrWizardImpianti_IconaGeneratore1.Size = New System.Drawing.Size(211, 164)
        Me.CtrWizardImpianti_IconaGeneratore1.TabIndex = 0
        Me.CtrWizardImpianti_IconaGeneratore1.Visible = False
        '
        'CtrWizardImpianti_IconaGeneratore2
        '
        Me.CtrWizardImpianti_IconaGeneratore2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CtrWizardImpianti_IconaGeneratore2.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.CtrWizardImpianti_IconaGeneratore2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrWizardImpianti_IconaGeneratore2.Location = New System.Drawing.Point(235, 11)
        Me.CtrWizardImpianti_IconaGeneratore2.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.CtrWizardImpianti_IconaGeneratore2.Name = "CtrWizardImpianti_IconaGeneratore2"
        Me.CtrWizardImpianti_IconaGeneratore2.Selezionato = False
        Me.CtrWizardImpianti_IconaGeneratore2.Size = New System.Drawing.Size(211, 164)
        Me.CtrWizardImpianti_IconaGeneratore2.TabIndex = 1
        Me.CtrWizardImpianti_IconaGeneratore2.Visible = False
        '
        'CtrWizardImpianti_IconaGeneratore3
        '
        Me.CtrWizardImpianti_IconaGeneratore3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CtrWizardImpianti_IconaGeneratore3.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.CtrWizardImpianti_IconaGeneratore3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrWizardImpianti_IconaGeneratore3.Location = New System.Drawing.Point(459, 11)
        Me.CtrWizardImpianti_IconaGeneratore3.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.CtrWizardImpianti_IconaGeneratore3.Name = "CtrWizardImpianti_IconaGeneratore3"
        Me.CtrWizardImpianti_IconaGeneratore3.Selezionato = False
        Me.CtrWizardImpianti_IconaGeneratore3.Size = New System.Drawing.Size(211, 164)
        Me.CtrWizardImpianti_IconaGeneratore3.TabIndex = 2
        Me.CtrWizardImpianti_IconaGeneratore3.Visible = False
        '
        'CtrWizardImpianti_IconaGeneratore4
        '
        Me.CtrWizardImpianti_IconaGeneratore4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CtrWizardImpianti_IconaGeneratore4.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.CtrWizardImpianti_IconaGeneratore4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrWizardImpianti_IconaGeneratore4.Location = New System.Drawing.Point(683, 11)
        Me.CtrWizardImpianti_IconaGeneratore4.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.CtrWizardImpianti_IconaGeneratore4.Name = "CtrWizardImpianti_IconaGeneratore4"
        Me.CtrWizardImpianti_IconaGeneratore4.Selezionato = False
        Me.CtrWizardImpianti_IconaGeneratore4.Size = New System.Drawing.Size(211, 164)
        Me.CtrWizardImpianti_IconaGeneratore4.TabIndex = 3
        Me.CtrWizardImpianti_IconaGeneratore4.Visible = False
        '
        'CtrWizardImpianti_IconaGeneratore5
        '
        Me.CtrWizardImpianti_IconaGeneratore5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CtrWizardImpianti_IconaGeneratore5.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.CtrWizardImpianti_IconaGeneratore5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrWizardImpianti_IconaGeneratore5.Location = New System.Drawing.Point(907, 11)
        Me.CtrWizardImpianti_IconaGeneratore5.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.CtrWizardImpianti_IconaGeneratore5.Name = "CtrWizardImpianti_IconaGeneratore5"
        Me.CtrWizardImpianti_IconaGeneratore5.Selezionato = False
        Me.CtrWizardImpianti_IconaGeneratore5.Size = New System.Drawing.Size(211, 164)
        Me.CtrWizardImpianti_IconaGeneratore5.TabIndex = 4
        Me.CtrWizardImpianti_IconaGeneratore5.Visible = False
        '
        'ctrWizardImpianti_CarouselGeneratori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_CarouselGeneratori"
        Me.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.Size = New System.Drawing.Size(824, 230)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SymbolBox1 As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtrWizardImpianti_IconaGeneratore5 As ArchiviUI.ctrWizardImpianti_IconaGeneratore
    Friend WithEvents CtrWizardImpianti_IconaGeneratore4 As ArchiviUI.ctrWizardImpianti_IconaGeneratore
    Friend WithEvents CtrWizardImpianti_IconaGeneratore3 As ArchiviUI.ctrWizardImpianti_IconaGeneratore
    Friend WithEvents CtrWizardImpianti_IconaGeneratore2 As ArchiviUI.ctrWizardImpianti_IconaGeneratore
    Friend WithEvents CtrWizardImpianti_IconaGeneratore1 As ArchiviUI.ctrWizardImpianti_IconaGeneratore
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
