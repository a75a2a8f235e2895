<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Materiali
    Inherits System.Windows.Forms.UserControl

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelMateriali = New System.Windows.Forms.Panel()
        Me.TWElencoMateriali = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.PanelMateriali_Cerca = New System.Windows.Forms.Panel()
        Me.cmbNorme = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelCuscino = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtCercaMateriali = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnCercaElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnCercaMenu = New DevComponents.DotNetBar.ButtonX()
        Me.PanelMateriali_Aggiorna = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreferitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RimuoviDaiPreferitiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.EliminaPacchettoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.floatOrdinaMateriale = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DescrizioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LambdaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CapacitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(CType(Nothing, System.Windows.Forms.Control))
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.PanelMateriali.SuspendLayout()
        CType(Me.TWElencoMateriali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMateriali_Cerca.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelMateriali_Aggiorna.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.floatOrdinaMateriale.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMateriali
        '
        Me.PanelMateriali.BackColor = System.Drawing.Color.White
        Me.PanelMateriali.Controls.Add(Me.TWElencoMateriali)
        Me.PanelMateriali.Controls.Add(Me.PanelMateriali_Cerca)
        Me.PanelMateriali.Controls.Add(Me.PanelMateriali_Aggiorna)
        Me.PanelMateriali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMateriali.Location = New System.Drawing.Point(2, 0)
        Me.PanelMateriali.Name = "PanelMateriali"
        Me.PanelMateriali.Padding = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.PanelMateriali.Size = New System.Drawing.Size(445, 343)
        Me.PanelMateriali.TabIndex = 33
        '
        'TWElencoMateriali
        '
        Me.TWElencoMateriali.AllowDrop = True
        Me.TWElencoMateriali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TWElencoMateriali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TWElencoMateriali.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.TWElencoMateriali.Location = New System.Drawing.Point(3, 66)
        Me.TWElencoMateriali.MultiNodeDragDropAllowed = False
        Me.TWElencoMateriali.Name = "TWElencoMateriali"
        Me.TWElencoMateriali.NodesConnector = Me.NodeConnector1
        Me.TWElencoMateriali.PathSeparator = ";"
        Me.TWElencoMateriali.Size = New System.Drawing.Size(439, 219)
        Me.TWElencoMateriali.TabIndex = 23
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.Color.Silver
        '
        'PanelMateriali_Cerca
        '
        Me.PanelMateriali_Cerca.AutoSize = True
        Me.PanelMateriali_Cerca.BackColor = System.Drawing.Color.White
        Me.PanelMateriali_Cerca.Controls.Add(Me.cmbNorme)
        Me.PanelMateriali_Cerca.Controls.Add(Me.PanelCuscino)
        Me.PanelMateriali_Cerca.Controls.Add(Me.Panel1)
        Me.PanelMateriali_Cerca.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMateriali_Cerca.Location = New System.Drawing.Point(3, 5)
        Me.PanelMateriali_Cerca.Name = "PanelMateriali_Cerca"
        Me.PanelMateriali_Cerca.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PanelMateriali_Cerca.Size = New System.Drawing.Size(439, 61)
        Me.PanelMateriali_Cerca.TabIndex = 0
        '
        'cmbNorme
        '
        Me.cmbNorme.DisplayMember = "Text"
        Me.cmbNorme.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbNorme.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNorme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNorme.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbNorme.ForeColor = System.Drawing.Color.Black
        Me.cmbNorme.FormattingEnabled = True
        Me.cmbNorme.ItemHeight = 19
        Me.cmbNorme.Location = New System.Drawing.Point(0, 31)
        Me.cmbNorme.Name = "cmbNorme"
        Me.cmbNorme.Size = New System.Drawing.Size(439, 25)
        Me.cmbNorme.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbNorme.TabIndex = 699
        '
        'PanelCuscino
        '
        Me.PanelCuscino.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCuscino.Location = New System.Drawing.Point(0, 25)
        Me.PanelCuscino.Name = "PanelCuscino"
        Me.PanelCuscino.Size = New System.Drawing.Size(439, 6)
        Me.PanelCuscino.TabIndex = 700
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.txtCercaMateriali)
        Me.Panel1.Controls.Add(Me.btnCercaElimina)
        Me.Panel1.Controls.Add(Me.btnCercaMenu)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(439, 25)
        Me.Panel1.TabIndex = 701
        '
        'txtCercaMateriali
        '
        Me.txtCercaMateriali.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.txtCercaMateriali.Border.Class = "TextBoxBorder"
        Me.txtCercaMateriali.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaMateriali.DisabledBackColor = System.Drawing.Color.White
        Me.txtCercaMateriali.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCercaMateriali.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCercaMateriali.ForeColor = System.Drawing.Color.Black
        Me.txtCercaMateriali.Location = New System.Drawing.Point(0, 0)
        Me.txtCercaMateriali.Name = "txtCercaMateriali"
        Me.txtCercaMateriali.Size = New System.Drawing.Size(375, 25)
        Me.txtCercaMateriali.TabIndex = 11
        Me.txtCercaMateriali.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCercaMateriali.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCercaMateriali.WatermarkText = "digita un testo, poi INVIO"
        '
        'btnCercaElimina
        '
        Me.btnCercaElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCercaElimina.AutoCheckOnClick = True
        Me.btnCercaElimina.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnCercaElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCercaElimina.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCercaElimina.FocusCuesEnabled = False
        Me.btnCercaElimina.Location = New System.Drawing.Point(375, 0)
        Me.btnCercaElimina.Name = "btnCercaElimina"
        Me.btnCercaElimina.Size = New System.Drawing.Size(32, 25)
        Me.btnCercaElimina.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnCercaElimina.Symbol = "57676"
        Me.btnCercaElimina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCercaElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnCercaElimina.SymbolSize = 18.0!
        Me.btnCercaElimina.TabIndex = 701
        '
        'btnCercaMenu
        '
        Me.btnCercaMenu.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCercaMenu.AutoCheckOnClick = True
        Me.btnCercaMenu.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnCercaMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCercaMenu.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCercaMenu.FocusCuesEnabled = False
        Me.btnCercaMenu.Location = New System.Drawing.Point(407, 0)
        Me.btnCercaMenu.Name = "btnCercaMenu"
        Me.btnCercaMenu.Size = New System.Drawing.Size(32, 25)
        Me.btnCercaMenu.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnCercaMenu.Symbol = "58834"
        Me.btnCercaMenu.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCercaMenu.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnCercaMenu.SymbolSize = 18.0!
        Me.btnCercaMenu.TabIndex = 700
        '
        'PanelMateriali_Aggiorna
        '
        Me.PanelMateriali_Aggiorna.Controls.Add(Me.Line1)
        Me.PanelMateriali_Aggiorna.Controls.Add(Me.ButtonX1)
        Me.PanelMateriali_Aggiorna.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelMateriali_Aggiorna.Location = New System.Drawing.Point(3, 285)
        Me.PanelMateriali_Aggiorna.Name = "PanelMateriali_Aggiorna"
        Me.PanelMateriali_Aggiorna.Size = New System.Drawing.Size(439, 58)
        Me.PanelMateriali_Aggiorna.TabIndex = 24
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(439, 3)
        Me.Line1.TabIndex = 1
        Me.Line1.Text = "Line1"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonX1.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.ButtonX1.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Image = My.Resources.RefreshArrow_Green_16x16_72
        Me.ButtonX1.Location = New System.Drawing.Point(115, 12)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(210, 36)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.TabIndex = 0
        Me.ButtonX1.Text = "Aggiorna elenco materiali"
        Me.ButtonX1.Tooltip = "Aggiorna l'elenco dei materiali con il contenuto dell'archivio generale di TERMOL" &
    "OG"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripMenuItem, Me.ToolStripMenuItem4, Me.PreferitoToolStripMenuItem, Me.RimuoviDaiPreferitiToolStripMenuItem, Me.ToolStripMenuItem5, Me.EliminaPacchettoToolStripMenuItem, Me.ToolStripMenuItem2, Me.ModificaToolStripMenuItem, Me.ToolStripMenuItem1, Me.AnnullaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(179, 160)
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        Me.NuovoToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.NuovoToolStripMenuItem.Text = "Nuovo"
        Me.NuovoToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(175, 6)
        Me.ToolStripMenuItem4.Visible = False
        '
        'PreferitoToolStripMenuItem
        '
        Me.PreferitoToolStripMenuItem.Name = "PreferitoToolStripMenuItem"
        Me.PreferitoToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.PreferitoToolStripMenuItem.Text = "Aggiungi ai preferiti"
        '
        'RimuoviDaiPreferitiToolStripMenuItem
        '
        Me.RimuoviDaiPreferitiToolStripMenuItem.Name = "RimuoviDaiPreferitiToolStripMenuItem"
        Me.RimuoviDaiPreferitiToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.RimuoviDaiPreferitiToolStripMenuItem.Text = "Rimuovi dai preferiti"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(175, 6)
        '
        'EliminaPacchettoToolStripMenuItem
        '
        Me.EliminaPacchettoToolStripMenuItem.Name = "EliminaPacchettoToolStripMenuItem"
        Me.EliminaPacchettoToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.EliminaPacchettoToolStripMenuItem.Text = "Elimina pacchetto"
        Me.EliminaPacchettoToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(175, 6)
        Me.ToolStripMenuItem2.Visible = False
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(175, 6)
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        Me.AnnullaToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.AnnullaToolStripMenuItem.Text = "Annulla"
        '
        'floatOrdinaMateriale
        '
        Me.floatOrdinaMateriale.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.floatOrdinaMateriale.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DescrizioneToolStripMenuItem, Me.LambdaToolStripMenuItem, Me.RoToolStripMenuItem, Me.CapacitàToolStripMenuItem})
        Me.floatOrdinaMateriale.Name = "floatOrdinaMateriale"
        Me.floatOrdinaMateriale.Size = New System.Drawing.Size(191, 92)
        '
        'DescrizioneToolStripMenuItem
        '
        Me.DescrizioneToolStripMenuItem.Name = "DescrizioneToolStripMenuItem"
        Me.DescrizioneToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.DescrizioneToolStripMenuItem.Text = "ordina per Descrizione"
        '
        'LambdaToolStripMenuItem
        '
        Me.LambdaToolStripMenuItem.Name = "LambdaToolStripMenuItem"
        Me.LambdaToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.LambdaToolStripMenuItem.Text = "ordina per Lambda"
        '
        'RoToolStripMenuItem
        '
        Me.RoToolStripMenuItem.Name = "RoToolStripMenuItem"
        Me.RoToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.RoToolStripMenuItem.Text = "ordina per Ro"
        '
        'CapacitàToolStripMenuItem
        '
        Me.CapacitàToolStripMenuItem.Name = "CapacitàToolStripMenuItem"
        Me.CapacitàToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.CapacitàToolStripMenuItem.Text = "ordina per Capacità"
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'BackgroundWorker1
        '
        '
        'ctrOpaca_Materiali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMateriali)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrOpaca_Materiali"
        Me.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Size = New System.Drawing.Size(449, 343)
        Me.PanelMateriali.ResumeLayout(False)
        Me.PanelMateriali.PerformLayout()
        CType(Me.TWElencoMateriali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMateriali_Cerca.ResumeLayout(False)
        Me.PanelMateriali_Cerca.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.PanelMateriali_Aggiorna.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.floatOrdinaMateriale.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMateriali As Panel
    Friend WithEvents TWElencoMateriali As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents PanelMateriali_Cerca As Panel
    Friend WithEvents cmbNorme As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtCercaMateriali As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelMateriali_Aggiorna As Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents NuovoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
    Friend WithEvents PreferitoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RimuoviDaiPreferitiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents EliminaPacchettoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents ModificaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents AnnullaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents floatOrdinaMateriale As ContextMenuStrip
    Friend WithEvents DescrizioneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LambdaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CapacitàToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelCuscino As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnCercaMenu As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCercaElimina As DevComponents.DotNetBar.ButtonX
End Class
