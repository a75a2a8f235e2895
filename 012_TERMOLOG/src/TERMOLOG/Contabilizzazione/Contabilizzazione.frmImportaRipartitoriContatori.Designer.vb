Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaRipartitoriContatori
    Inherits System.Windows.Forms.Form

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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaRipartitoriContatori))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.gridRipartitore = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbLetturaL1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbMolt = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbErrore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbLetturaL2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbRip = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.gridVerifica = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblMedio = New System.Windows.Forms.Label()
        Me.chkSaltaPrimaRiga = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CaleffiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolstrip_giacomini = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolstrip_Sontex = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolstrip_ulteria = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmmetiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.gridRipartitore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelWait.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        Me.TabPageAdv2.SuspendLayout()
        CType(Me.gridVerifica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'gridRipartitore
        '
        resources.ApplyResources(Me.gridRipartitore, "gridRipartitore")
        Me.gridRipartitore.Name = "gridRipartitore"
        Me.gridRipartitore.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.ValueOnly
        Me.gridRipartitore.SmartSizeBox = False
        Me.gridRipartitore.UseRightToLeftCompatibleTextBox = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Name = "Label2"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PanelWait)
        Me.Panel3.Controls.Add(Me.gridRipartitore)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'PanelWait
        '
        Me.PanelWait.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.PanelWait, "PanelWait")
        Me.PanelWait.Name = "PanelWait"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.cmbLetturaL1)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.cmbMolt)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.cmbErrore)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.cmbLetturaL2)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.cmbRip)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbLetturaL1
        '
        Me.cmbLetturaL1.DisplayMember = "Text"
        Me.cmbLetturaL1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLetturaL1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLetturaL1.DropDownWidth = 200
        Me.cmbLetturaL1.ForeColor = System.Drawing.Color.Black
        Me.cmbLetturaL1.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLetturaL1, "cmbLetturaL1")
        Me.cmbLetturaL1.Name = "cmbLetturaL1"
        Me.cmbLetturaL1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'cmbMolt
        '
        Me.cmbMolt.DisplayMember = "Text"
        Me.cmbMolt.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMolt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMolt.DropDownWidth = 200
        Me.cmbMolt.ForeColor = System.Drawing.Color.Black
        Me.cmbMolt.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMolt, "cmbMolt")
        Me.cmbMolt.Name = "cmbMolt"
        Me.cmbMolt.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbErrore
        '
        Me.cmbErrore.DisplayMember = "Text"
        Me.cmbErrore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbErrore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbErrore.DropDownWidth = 200
        Me.cmbErrore.ForeColor = System.Drawing.Color.Black
        Me.cmbErrore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbErrore, "cmbErrore")
        Me.cmbErrore.Name = "cmbErrore"
        Me.cmbErrore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbLetturaL2
        '
        Me.cmbLetturaL2.DisplayMember = "Text"
        Me.cmbLetturaL2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLetturaL2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLetturaL2.DropDownWidth = 200
        Me.cmbLetturaL2.ForeColor = System.Drawing.Color.Black
        Me.cmbLetturaL2.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLetturaL2, "cmbLetturaL2")
        Me.cmbLetturaL2.Name = "cmbLetturaL2"
        Me.cmbLetturaL2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cmbRip
        '
        Me.cmbRip.DisplayMember = "Text"
        Me.cmbRip.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRip.DropDownWidth = 200
        Me.cmbRip.ForeColor = System.Drawing.Color.Black
        Me.cmbRip.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRip, "cmbRip")
        Me.cmbRip.Name = "cmbRip"
        Me.cmbRip.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'TabControlAdv1
        '
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(870, 485)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv2)
        Me.TabControlAdv1.FixedSingleBorderColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.Controls.Add(Me.Panel3)
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Controls.Add(Me.gridVerifica)
        Me.TabPageAdv2.Controls.Add(Me.Panel4)
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'gridVerifica
        '
        resources.ApplyResources(Me.gridVerifica, "gridVerifica")
        Me.gridVerifica.Name = "gridVerifica"
        Me.gridVerifica.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.ValueOnly
        Me.gridVerifica.SmartSizeBox = False
        Me.gridVerifica.UseRightToLeftCompatibleTextBox = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PictureBox2)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.lblMedio)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'lblMedio
        '
        resources.ApplyResources(Me.lblMedio, "lblMedio")
        Me.lblMedio.Name = "lblMedio"
        '
        'chkSaltaPrimaRiga
        '
        resources.ApplyResources(Me.chkSaltaPrimaRiga, "chkSaltaPrimaRiga")
        '
        '
        '
        Me.chkSaltaPrimaRiga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSaltaPrimaRiga.Checked = True
        Me.chkSaltaPrimaRiga.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaltaPrimaRiga.CheckValue = "Y"
        Me.chkSaltaPrimaRiga.Name = "chkSaltaPrimaRiga"
        Me.chkSaltaPrimaRiga.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CaleffiToolStripMenuItem, Me.toolstrip_giacomini, Me.toolstrip_Sontex, Me.toolstrip_ulteria, Me.EmmetiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'CaleffiToolStripMenuItem
        '
        Me.CaleffiToolStripMenuItem.Name = "CaleffiToolStripMenuItem"
        resources.ApplyResources(Me.CaleffiToolStripMenuItem, "CaleffiToolStripMenuItem")
        '
        'toolstrip_giacomini
        '
        Me.toolstrip_giacomini.Name = "toolstrip_giacomini"
        resources.ApplyResources(Me.toolstrip_giacomini, "toolstrip_giacomini")
        '
        'toolstrip_Sontex
        '
        Me.toolstrip_Sontex.Name = "toolstrip_Sontex"
        resources.ApplyResources(Me.toolstrip_Sontex, "toolstrip_Sontex")
        '
        'toolstrip_ulteria
        '
        Me.toolstrip_ulteria.Name = "toolstrip_ulteria"
        resources.ApplyResources(Me.toolstrip_ulteria, "toolstrip_ulteria")
        '
        'EmmetiToolStripMenuItem
        '
        Me.EmmetiToolStripMenuItem.Name = "EmmetiToolStripMenuItem"
        resources.ApplyResources(Me.EmmetiToolStripMenuItem, "EmmetiToolStripMenuItem")
        '
        'frmImportaRipartitoriContatori
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.chkSaltaPrimaRiga)
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaRipartitoriContatori"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.gridRipartitore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.PanelWait.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv1.ResumeLayout(False)
        Me.TabPageAdv2.ResumeLayout(False)
        CType(Me.gridVerifica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gridRipartitore As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents gridVerifica As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelWait As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkSaltaPrimaRiga As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblMedio As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbMolt As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbErrore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbLetturaL2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbRip As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents toolstrip_Sontex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolstrip_ulteria As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolstrip_giacomini As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbLetturaL1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CaleffiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmmetiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
