<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrElencoMateriali
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrElencoMateriali))
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreferitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkPreferiti = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbNorma = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbOrdina = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader4)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader5)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader6)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader7)
        Me.AdvTree1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.AdvTree1, "AdvTree1")
        Me.AdvTree1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.Styles.Add(Me.ElementStyle2)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        Me.ColumnHeader5.Width.Absolute = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        Me.ColumnHeader6.Width.Absolute = 150
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Name = "ColumnHeader7"
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        Me.ColumnHeader7.Width.Absolute = 150
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.ToolStripMenuItem1, Me.PreferitoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.nuovo_
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        resources.ApplyResources(Me.NuovoToolStripMenuItem, "NuovoToolStripMenuItem")
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.elimina_16
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.modifica_16
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        resources.ApplyResources(Me.ModificaToolStripMenuItem, "ModificaToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'PreferitoToolStripMenuItem
        '
        Me.PreferitoToolStripMenuItem.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.FavoriteStar_16x16
        Me.PreferitoToolStripMenuItem.Name = "PreferitoToolStripMenuItem"
        resources.ApplyResources(Me.PreferitoToolStripMenuItem, "PreferitoToolStripMenuItem")
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        '
        'chkPreferiti
        '
        resources.ApplyResources(Me.chkPreferiti, "chkPreferiti")
        Me.chkPreferiti.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.chkPreferiti.Image = Global.TERMOLOG.Archivi.My.Resources.Resources.FavoriteStar_16x16
        Me.chkPreferiti.Name = "chkPreferiti"
        Me.ToolTip1.SetToolTip(Me.chkPreferiti, resources.GetString("chkPreferiti.ToolTip"))
        Me.chkPreferiti.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.chkPreferiti, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbNorma, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCerca, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbOrdina, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'cmbNorma
        '
        resources.ApplyResources(Me.cmbNorma, "cmbNorma")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbNorma, 3)
        Me.cmbNorma.DisplayMember = "Text"
        Me.cmbNorma.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNorma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNorma.ForeColor = System.Drawing.Color.Black
        Me.cmbNorma.FormattingEnabled = True
        Me.cmbNorma.Name = "cmbNorma"
        Me.cmbNorma.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtCerca
        '
        resources.ApplyResources(Me.txtCerca, "txtCerca")
        Me.txtCerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCerca.Border.Class = "TextBoxBorder"
        Me.txtCerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCerca.ButtonCustom.Tooltip = resources.GetString("txtCerca.ButtonCustom.Tooltip")
        Me.txtCerca.ButtonCustom.Visible = True
        Me.txtCerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtCerca.ForeColor = System.Drawing.Color.Black
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.PreventEnterBeep = True
        '
        'cmbOrdina
        '
        resources.ApplyResources(Me.cmbOrdina, "cmbOrdina")
        Me.cmbOrdina.DisplayMember = "Text"
        Me.cmbOrdina.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrdina.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrdina.DropDownWidth = 250
        Me.cmbOrdina.ForeColor = System.Drawing.Color.Black
        Me.cmbOrdina.FormattingEnabled = True
        Me.cmbOrdina.Name = "cmbOrdina"
        Me.cmbOrdina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ctrElencoMateriali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.AdvTree1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrElencoMateriali"
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader7 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferitoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuovoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkPreferiti As System.Windows.Forms.CheckBox
    Friend WithEvents cmbNorma As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtCerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbOrdina As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
