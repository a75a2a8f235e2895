<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_IconaGeneratore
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEditNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnTrePuntini = New ArchiviUI.ctrWizardPulsanteSimbolo()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line5 = New DevComponents.DotNetBar.Controls.Line()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.imgRaff = New System.Windows.Forms.Panel()
        Me.imgRisc = New System.Windows.Forms.Panel()
        Me.imgACS = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Line6 = New DevComponents.DotNetBar.Controls.Line()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(209, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Caldaia 1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Doppio clic per modificare il nome")
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.Line1.Location = New System.Drawing.Point(0, 30)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(209, 3)
        Me.Line1.TabIndex = 1
        Me.Line1.Text = "Line1"
        Me.Line1.Thickness = 3
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoEllipsis = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(0, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(211, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Caldaia a condensazione in test"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Trascina per modificare l'ordine")
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Line2.Location = New System.Drawing.Point(0, 57)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(209, 3)
        Me.Line2.TabIndex = 3
        Me.Line2.Text = "Line2"
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Line3.Location = New System.Drawing.Point(0, 84)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(209, 3)
        Me.Line3.TabIndex = 5
        Me.Line3.Text = "Line3"
        '
        'Label3
        '
        Me.Label3.AutoEllipsis = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(0, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(209, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Caldaia a condensazione"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Trascina per modificare l'ordine")
        '
        'Label4
        '
        Me.Label4.AutoEllipsis = True
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(0, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(209, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "24 kW"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Trascina per modificare l'ordine")
        '
        'txtEditNome
        '
        Me.txtEditNome.Border.Class = "TextBoxBorder"
        Me.txtEditNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEditNome.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtEditNome.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtEditNome.Location = New System.Drawing.Point(0, 30)
        Me.txtEditNome.Name = "txtEditNome"
        Me.txtEditNome.PreventEnterBeep = True
        Me.txtEditNome.Size = New System.Drawing.Size(209, 34)
        Me.txtEditNome.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtEditNome, "Digita il nuovo nome, poi INVIO per concludere")
        Me.txtEditNome.Visible = False
        '
        'btnTrePuntini
        '
        Me.btnTrePuntini.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTrePuntini.BackColor = System.Drawing.Color.White
        Me.btnTrePuntini.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTrePuntini.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnTrePuntini.Location = New System.Drawing.Point(194, 0)
        Me.btnTrePuntini.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTrePuntini.Name = "btnTrePuntini"
        Me.btnTrePuntini.Size = New System.Drawing.Size(14, 30)
        Me.btnTrePuntini.Symbol = "58836"
        Me.btnTrePuntini.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTrePuntini.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnTrePuntini.SymbolSize = 10.0!
        Me.btnTrePuntini.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.btnTrePuntini, "Comandi per eliminare o duplicare")
        '
        'Line4
        '
        Me.Line4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line4.ForeColor = System.Drawing.Color.Gray
        Me.Line4.Location = New System.Drawing.Point(0, 187)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(209, 2)
        Me.Line4.TabIndex = 10
        Me.Line4.Text = "Line4"
        Me.Line4.Thickness = 2
        '
        'Line5
        '
        Me.Line5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line5.ForeColor = System.Drawing.Color.Gray
        Me.Line5.Location = New System.Drawing.Point(209, 0)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(2, 189)
        Me.Line5.TabIndex = 11
        Me.Line5.Text = "Line5"
        Me.Line5.Thickness = 2
        Me.Line5.VerticalLine = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.imgRaff)
        Me.Panel1.Controls.Add(Me.imgRisc)
        Me.Panel1.Controls.Add(Me.imgACS)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 113)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(209, 74)
        Me.Panel1.TabIndex = 12
        '
        'imgRaff
        '
        Me.imgRaff.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.imgRaff.BackgroundImage = My.Resources.Resources.raff
        Me.imgRaff.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.imgRaff.Location = New System.Drawing.Point(122, 17)
        Me.imgRaff.Name = "imgRaff"
        Me.imgRaff.Size = New System.Drawing.Size(35, 40)
        Me.imgRaff.TabIndex = 0
        Me.imgRaff.Visible = False
        '
        'imgRisc
        '
        Me.imgRisc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.imgRisc.BackgroundImage = My.Resources.Resources.risc
        Me.imgRisc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.imgRisc.Location = New System.Drawing.Point(87, 17)
        Me.imgRisc.Name = "imgRisc"
        Me.imgRisc.Size = New System.Drawing.Size(35, 40)
        Me.imgRisc.TabIndex = 0
        Me.imgRisc.Visible = False
        '
        'imgACS
        '
        Me.imgACS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.imgACS.BackgroundImage = My.Resources.Resources.acs
        Me.imgACS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.imgACS.Location = New System.Drawing.Point(52, 17)
        Me.imgACS.Name = "imgACS"
        Me.imgACS.Size = New System.Drawing.Size(35, 40)
        Me.imgACS.TabIndex = 0
        Me.imgACS.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminaToolStripMenuItem, Me.DuplicaToolStripMenuItem, Me.ToolStripMenuItem1, Me.AnnullaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 82)
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        Me.EliminaToolStripMenuItem.Size = New System.Drawing.Size(124, 24)
        Me.EliminaToolStripMenuItem.Text = "Elimina"
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        Me.DuplicaToolStripMenuItem.Size = New System.Drawing.Size(124, 24)
        Me.DuplicaToolStripMenuItem.Text = "Duplica"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(121, 6)
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        Me.AnnullaToolStripMenuItem.Size = New System.Drawing.Size(124, 24)
        Me.AnnullaToolStripMenuItem.Text = "Annulla"
        '
        'Line6
        '
        Me.Line6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Line6.Location = New System.Drawing.Point(0, 110)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(209, 3)
        Me.Line6.TabIndex = 14
        Me.Line6.Text = "Line6"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 33)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(209, 24)
        Me.Panel2.TabIndex = 15
        '
        'ctrWizardImpianti_IconaGeneratore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnTrePuntini)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Line4)
        Me.Controls.Add(Me.Line6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Line3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.txtEditNome)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Line5)
        Me.Name = "ctrWizardImpianti_IconaGeneratore"
        Me.Size = New System.Drawing.Size(211, 189)
        Me.Panel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label2 As Label
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtEditNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line5 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnTrePuntini As ArchiviUI.ctrWizardPulsanteSimbolo
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents EliminaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DuplicaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents AnnullaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents imgRaff As Panel
    Friend WithEvents imgRisc As Panel
    Friend WithEvents imgACS As Panel
    Friend WithEvents Line6 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Panel2 As Panel
End Class
