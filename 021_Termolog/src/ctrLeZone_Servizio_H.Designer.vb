<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLeZone_Servizio_H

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainerPrincipale = New System.Windows.Forms.SplitContainer()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoSistemaImpiantisticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpzioniDiCalcoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnEspandiTutto = New System.Windows.Forms.ToolStripButton()
        Me.btnComprimiTutto = New System.Windows.Forms.ToolStripButton()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelSI = New System.Windows.Forms.Panel()
        Me.Panel_Registra_Annulla = New System.Windows.Forms.Panel()
        Me.butREGISTRA = New System.Windows.Forms.Button()
        Me.butANNULLA = New System.Windows.Forms.Button()
        Me.SplitContainerPrincipale.Panel1.SuspendLayout()
        Me.SplitContainerPrincipale.Panel2.SuspendLayout()
        Me.SplitContainerPrincipale.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.Panel_Registra_Annulla.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerPrincipale
        '
        Me.SplitContainerPrincipale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerPrincipale.Name = "SplitContainerPrincipale"
        Me.SplitContainerPrincipale.Panel1.Controls.Add(Me.AdvTree1)
        Me.SplitContainerPrincipale.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainerPrincipale.Panel2.Controls.Add(Me.PanelRight)
        Me.SplitContainerPrincipale.Size = New System.Drawing.Size(945, 616)
        Me.SplitContainerPrincipale.SplitterDistance = 320
        '
        'AdvTree1
        '
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.Name = "AdvTree1"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "Impianto di riscaldamento"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = ""
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoSistemaImpiantisticoToolStripMenuItem, Me.NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.ToolStripMenuItem1, Me.OpzioniDiCalcoloToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'NuovoSistemaImpiantisticoToolStripMenuItem
        '
        Me.NuovoSistemaImpiantisticoToolStripMenuItem.Name = "NuovoSistemaImpiantisticoToolStripMenuItem"
        Me.NuovoSistemaImpiantisticoToolStripMenuItem.Text = "Nuovo sistema impiantistico"
        '
        'NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem
        '
        Me.NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem.Name = "NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem"
        Me.NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem.Text = "Nuovo circuito completo (sistema e centrale)"
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        Me.EliminaToolStripMenuItem.Text = "Elimina"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'OpzioniDiCalcoloToolStripMenuItem
        '
        Me.OpzioniDiCalcoloToolStripMenuItem.Name = "OpzioniDiCalcoloToolStripMenuItem"
        Me.OpzioniDiCalcoloToolStripMenuItem.Text = "Opzioni di calcolo"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEspandiTutto, Me.btnComprimiTutto})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnEspandiTutto
        '
        Me.btnEspandiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEspandiTutto.Name = "btnEspandiTutto"
        Me.btnEspandiTutto.Text = "Espandi tutto"
        '
        'btnComprimiTutto
        '
        Me.btnComprimiTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnComprimiTutto.Name = "btnComprimiTutto"
        Me.btnComprimiTutto.Text = "Comprimi tutto"
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.PanelSI)
        Me.PanelRight.Controls.Add(Me.Panel_Registra_Annulla)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRight.Name = "PanelRight"
        '
        'PanelSI
        '
        Me.PanelSI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSI.Name = "PanelSI"
        Me.PanelSI.Visible = False
        '
        'Panel_Registra_Annulla
        '
        Me.Panel_Registra_Annulla.Controls.Add(Me.butREGISTRA)
        Me.Panel_Registra_Annulla.Controls.Add(Me.butANNULLA)
        Me.Panel_Registra_Annulla.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Registra_Annulla.Name = "Panel_Registra_Annulla"
        Me.Panel_Registra_Annulla.Size = New System.Drawing.Size(620, 40)
        Me.Panel_Registra_Annulla.Visible = False
        '
        'butREGISTRA
        '
        Me.butREGISTRA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butREGISTRA.Location = New System.Drawing.Point(420, 7)
        Me.butREGISTRA.Name = "butREGISTRA"
        Me.butREGISTRA.Size = New System.Drawing.Size(90, 26)
        Me.butREGISTRA.Text = "Registra"
        '
        'butANNULLA
        '
        Me.butANNULLA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butANNULLA.Location = New System.Drawing.Point(520, 7)
        Me.butANNULLA.Name = "butANNULLA"
        Me.butANNULLA.Size = New System.Drawing.Size(90, 26)
        Me.butANNULLA.Text = "Annulla"
        '
        'ctrLeZone_Servizio_H
        '
        Me.Controls.Add(Me.SplitContainerPrincipale)
        Me.Name = "ctrLeZone_Servizio_H"
        Me.Size = New System.Drawing.Size(945, 616)
        Me.SplitContainerPrincipale.Panel1.ResumeLayout(False)
        Me.SplitContainerPrincipale.Panel1.PerformLayout()
        Me.SplitContainerPrincipale.Panel2.ResumeLayout(False)
        Me.SplitContainerPrincipale.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelRight.ResumeLayout(False)
        Me.Panel_Registra_Annulla.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainerPrincipale As System.Windows.Forms.SplitContainer
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Private WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Private WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NuovoSistemaImpiantisticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpzioniDiCalcoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEspandiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnComprimiTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents PanelSI As System.Windows.Forms.Panel
    Friend WithEvents Panel_Registra_Annulla As System.Windows.Forms.Panel
    Friend WithEvents butREGISTRA As System.Windows.Forms.Button
    Friend WithEvents butANNULLA As System.Windows.Forms.Button
End Class
