Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLivelli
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLivelli))
        Me.trvLivelli = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AggiornaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BloccaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.txtTrova = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnEdificio_Refresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnEdificio_Nuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnEdificio_Modifica = New System.Windows.Forms.ToolStripButton()
        Me.btnEdificio_Blocca = New System.Windows.Forms.ToolStripButton()
        Me.btnEdificio_Duplica = New System.Windows.Forms.ToolStripButton()
        Me.btnEdificio_Elimina = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSu = New System.Windows.Forms.ToolStripButton()
        Me.btnGiu = New System.Windows.Forms.ToolStripButton()
        Me.PanelLivelliBottom = New System.Windows.Forms.Panel()
        CType(Me.trvLivelli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'trvLivelli
        '
        Me.trvLivelli.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.trvLivelli.AllowDrop = True
        Me.trvLivelli.AllowUserToResizeColumns = False
        Me.trvLivelli.BackColor = System.Drawing.SystemColors.Window
        Me.trvLivelli.BackgroundStyle.Class = "TreeBorderKey"
        Me.trvLivelli.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.trvLivelli.CellEdit = True
        Me.trvLivelli.Columns.Add(Me.ColumnHeader1)
        Me.trvLivelli.Columns.Add(Me.ColumnHeader2)
        Me.trvLivelli.Columns.Add(Me.ColumnHeader3)
        Me.trvLivelli.Columns.Add(Me.ColumnHeader4)
        Me.trvLivelli.Columns.Add(Me.ColumnHeader5)
        Me.trvLivelli.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.trvLivelli, "trvLivelli")
        Me.trvLivelli.DoubleClickTogglesNode = False
        Me.trvLivelli.DragDropEnabled = False
        Me.trvLivelli.DragDropNodeCopyEnabled = False
        Me.trvLivelli.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.trvLivelli.Name = "trvLivelli"
        Me.trvLivelli.NodesConnector = Me.NodeConnector1
        Me.trvLivelli.NodeStyle = Me.ElementStyle1
        Me.trvLivelli.PathSeparator = ";"
        Me.trvLivelli.SelectionPerCell = True
        Me.trvLivelli.Styles.Add(Me.ElementStyle1)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.StretchToFill = True
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 60
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.CellsBackColor = System.Drawing.Color.WhiteSmoke
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 40
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        Me.ColumnHeader3.Width.Absolute = 40
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        Me.ColumnHeader4.Width.Absolute = 40
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        Me.ColumnHeader5.Width.Absolute = 40
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AggiornaToolStripMenuItem, Me.ToolStripMenuItem2, Me.ModificaToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.BloccaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'AggiornaToolStripMenuItem
        '
        Me.AggiornaToolStripMenuItem.Name = "AggiornaToolStripMenuItem"
        resources.ApplyResources(Me.AggiornaToolStripMenuItem, "AggiornaToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        resources.ApplyResources(Me.ModificaToolStripMenuItem, "ModificaToolStripMenuItem")
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        '
        'BloccaToolStripMenuItem
        '
        Me.BloccaToolStripMenuItem.Name = "BloccaToolStripMenuItem"
        resources.ApplyResources(Me.BloccaToolStripMenuItem, "BloccaToolStripMenuItem")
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
        'txtTrova
        '
        Me.txtTrova.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTrova.Border.Class = "TextBoxBorder"
        Me.txtTrova.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTrova.ButtonCustom.Image = Global.My.Resources.Resources.chiudi_ricerca
        Me.txtTrova.ButtonCustom.Visible = True
        Me.txtTrova.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTrova, "txtTrova")
        Me.txtTrova.ForeColor = System.Drawing.Color.Black
        Me.txtTrova.Name = "txtTrova"
        Me.txtTrova.PreventEnterBeep = True
        Me.txtTrova.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtTrova.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'ToolStrip2
        '
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEdificio_Refresh, Me.ToolStripSeparator4, Me.btnEdificio_Nuovo, Me.btnEdificio_Modifica, Me.btnEdificio_Blocca, Me.btnEdificio_Duplica, Me.btnEdificio_Elimina, Me.ToolStripSeparator1, Me.btnSu, Me.btnGiu})
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'btnEdificio_Refresh
        '
        Me.btnEdificio_Refresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEdificio_Refresh.Image = Global.My.Resources.Resources.RefreshArrow_Green_16x16_72
        resources.ApplyResources(Me.btnEdificio_Refresh, "btnEdificio_Refresh")
        Me.btnEdificio_Refresh.Name = "btnEdificio_Refresh"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'btnEdificio_Nuovo
        '
        Me.btnEdificio_Nuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEdificio_Nuovo.Image = Global.My.Resources.Resources.nuovo_
        resources.ApplyResources(Me.btnEdificio_Nuovo, "btnEdificio_Nuovo")
        Me.btnEdificio_Nuovo.Name = "btnEdificio_Nuovo"
        '
        'btnEdificio_Modifica
        '
        Me.btnEdificio_Modifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEdificio_Modifica, "btnEdificio_Modifica")
        Me.btnEdificio_Modifica.Name = "btnEdificio_Modifica"
        '
        'btnEdificio_Blocca
        '
        Me.btnEdificio_Blocca.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEdificio_Blocca.Image = Global.My.Resources.Resources.lock_161
        resources.ApplyResources(Me.btnEdificio_Blocca, "btnEdificio_Blocca")
        Me.btnEdificio_Blocca.Name = "btnEdificio_Blocca"
        '
        'btnEdificio_Duplica
        '
        Me.btnEdificio_Duplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEdificio_Duplica, "btnEdificio_Duplica")
        Me.btnEdificio_Duplica.Name = "btnEdificio_Duplica"
        '
        'btnEdificio_Elimina
        '
        Me.btnEdificio_Elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEdificio_Elimina, "btnEdificio_Elimina")
        Me.btnEdificio_Elimina.Name = "btnEdificio_Elimina"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnSu
        '
        Me.btnSu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnSu, "btnSu")
        Me.btnSu.Name = "btnSu"
        '
        'btnGiu
        '
        Me.btnGiu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnGiu, "btnGiu")
        Me.btnGiu.Name = "btnGiu"
        '
        'PanelLivelliBottom
        '
        resources.ApplyResources(Me.PanelLivelliBottom, "PanelLivelliBottom")
        Me.PanelLivelliBottom.Name = "PanelLivelliBottom"
        '
        'ctrLivelli
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.trvLivelli)
        Me.Controls.Add(Me.PanelLivelliBottom)
        Me.Controls.Add(Me.txtTrova)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Name = "ctrLivelli"
        CType(Me.trvLivelli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trvLivelli As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AggiornaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BloccaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents txtTrova As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Public WithEvents btnEdificio_Refresh As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btnEdificio_Nuovo As System.Windows.Forms.ToolStripButton
    Public WithEvents btnEdificio_Modifica As System.Windows.Forms.ToolStripButton
    Public WithEvents btnEdificio_Blocca As System.Windows.Forms.ToolStripButton
    Public WithEvents btnEdificio_Duplica As System.Windows.Forms.ToolStripButton
    Public WithEvents btnEdificio_Elimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSu As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents btnGiu As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents PanelLivelliBottom As System.Windows.Forms.Panel

End Class
End Namespace
