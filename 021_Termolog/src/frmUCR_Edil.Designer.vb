<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUCR_Edil
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUCR_Edil))
        Me.tblBottoni = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TreeDoc = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripDoc = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnEspandiSoloSelezione = New System.Windows.Forms.ToolStripButton()
        Me.SeparatorSelezione = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSel = New System.Windows.Forms.ToolStripButton()
        Me.btnDesel = New System.Windows.Forms.ToolStripButton()
        Me.tblBottoni.SuspendLayout()
        CType(Me.TreeDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbl.SuspendLayout()
        Me.ToolStripDoc.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblBottoni
        '
        resources.ApplyResources(Me.tblBottoni, "tblBottoni")
        Me.tblBottoni.Controls.Add(Me.OK_Button, 0, 0)
        Me.tblBottoni.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.tblBottoni.Name = "tblBottoni"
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TreeDoc
        '
        Me.TreeDoc.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.TreeDoc.AllowDrop = True
        Me.TreeDoc.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TreeDoc.BackgroundStyle.Class = "TreeBorderKey"
        Me.TreeDoc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TreeDoc.ColumnsVisible = False
        resources.ApplyResources(Me.TreeDoc, "TreeDoc")
        Me.TreeDoc.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.TreeDoc.Name = "TreeDoc"
        Me.TreeDoc.NodesConnector = Me.NodeConnector1
        Me.TreeDoc.NodeStyle = Me.ElementStyle1
        Me.TreeDoc.PathSeparator = ";"
        Me.TreeDoc.Styles.Add(Me.ElementStyle1)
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
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.ToolStripDoc, 0, 1)
        Me.tbl.Controls.Add(Me.Label4, 0, 0)
        Me.tbl.Controls.Add(Me.TreeDoc, 0, 2)
        Me.tbl.Name = "tbl"
        '
        'ToolStripDoc
        '
        Me.ToolStripDoc.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ToolStripDoc, "ToolStripDoc")
        Me.ToolStripDoc.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripDoc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto, Me.btnComprimiTutto, Me.btnEspandiSoloSelezione, Me.SeparatorSelezione, Me.btnSel, Me.btnDesel})
        Me.ToolStripDoc.Name = "ToolStripDoc"
        '
        'btnEspandiTutto
        '
        Me.btnEspandiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiTutto, "btnEspandiTutto")
        Me.btnEspandiTutto.Name = "btnEspandiTutto"
        '
        'btnComprimiTutto
        '
        Me.btnComprimiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnComprimiTutto, "btnComprimiTutto")
        Me.btnComprimiTutto.Name = "btnComprimiTutto"
        '
        'btnEspandiSoloSelezione
        '
        Me.btnEspandiSoloSelezione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEspandiSoloSelezione, "btnEspandiSoloSelezione")
        Me.btnEspandiSoloSelezione.Name = "btnEspandiSoloSelezione"
        '
        'SeparatorSelezione
        '
        Me.SeparatorSelezione.Name = "SeparatorSelezione"
        resources.ApplyResources(Me.SeparatorSelezione, "SeparatorSelezione")
        '
        'btnSel
        '
        Me.btnSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.btnSel, "btnSel")
        Me.btnSel.Name = "btnSel"
        '
        'btnDesel
        '
        Me.btnDesel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.btnDesel, "btnDesel")
        Me.btnDesel.Name = "btnDesel"
        '
        'frmUCR_Edil
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Controls.Add(Me.tblBottoni)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUCR_Edil"
        Me.tblBottoni.ResumeLayout(False)
        CType(Me.TreeDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ToolStripDoc.ResumeLayout(False)
        Me.ToolStripDoc.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblBottoni As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TreeDoc As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripDoc As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEspandiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnComprimiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEspandiSoloSelezione As System.Windows.Forms.ToolStripButton
    Friend WithEvents SeparatorSelezione As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDesel As System.Windows.Forms.ToolStripButton
End Class
