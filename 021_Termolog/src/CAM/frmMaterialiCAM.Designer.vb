Namespace CAM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialiCAM
    Inherits RensaTra.[LogicalForm]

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterialiCAM))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gridMateriali = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelToolstrip = New System.Windows.Forms.Panel()
        Me.ToolStripGriglia = New System.Windows.Forms.ToolStrip()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.tbl.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.gridMateriali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolstrip.SuspendLayout()
        Me.ToolStripGriglia.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.Panel1, 0, 1)
        Me.tbl.Controls.Add(Me.LabelX2, 0, 0)
        Me.tbl.Name = "tbl"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.gridMateriali)
        Me.Panel1.Controls.Add(Me.PanelToolstrip)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'gridMateriali
        '
        Me.gridMateriali.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.[Default]
        resources.ApplyResources(Me.gridMateriali, "gridMateriali")
        Me.gridMateriali.Name = "gridMateriali"
        Me.gridMateriali.SmartSizeBox = False
        Me.gridMateriali.UseRightToLeftCompatibleTextBox = True
        '
        'PanelToolstrip
        '
        resources.ApplyResources(Me.PanelToolstrip, "PanelToolstrip")
        Me.PanelToolstrip.Controls.Add(Me.ToolStripGriglia)
        Me.PanelToolstrip.Name = "PanelToolstrip"
        '
        'ToolStripGriglia
        '
        Me.ToolStripGriglia.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStripGriglia, "ToolStripGriglia")
        Me.ToolStripGriglia.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripGriglia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovo, Me.btnElimina, Me.btnDuplica})
        Me.ToolStripGriglia.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripGriglia.Name = "ToolStripGriglia"
        '
        'btnNuovo
        '
        Me.btnNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.Name = "btnNuovo"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'btnDuplica
        '
        Me.btnDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDuplica, "btnDuplica")
        Me.btnDuplica.Name = "btnDuplica"
        '
        'LabelX2
        '
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.LabelX2.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'frmMaterialiCAM
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.tbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaterialiCAM"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gridMateriali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolstrip.ResumeLayout(False)
        Me.PanelToolstrip.PerformLayout()
        Me.ToolStripGriglia.ResumeLayout(False)
        Me.ToolStripGriglia.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Private WithEvents PanelToolstrip As System.Windows.Forms.Panel
    Private WithEvents ToolStripGriglia As System.Windows.Forms.ToolStrip
    Private WithEvents btnNuovo As System.Windows.Forms.ToolStripButton
    Private WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Private WithEvents btnDuplica As System.Windows.Forms.ToolStripButton
    Private WithEvents gridMateriali As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Cancel_Button As System.Windows.Forms.Button
    Private WithEvents OK_Button As System.Windows.Forms.Button
    Private WithEvents Panel1 As System.Windows.Forms.Panel

End Class
End Namespace
