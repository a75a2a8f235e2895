<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrElencoZone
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
  'Non modificarla nell'editor del codice.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrElencoZone))
    Me.Panel10 = New System.Windows.Forms.Panel()
    Me.ListView1 = New System.Windows.Forms.ListView()
    Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.SelezionaTutteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.DeselezionaTutteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SoloQuellaSelezionataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TutteTranneQuellaSelezionataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
    Me.RipristinaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.SelezionaTutteToolStripItem = New System.Windows.Forms.ToolStripButton()
    Me.DeselezionaTutteToolStripItem = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.btnRipristina = New System.Windows.Forms.ToolStripButton()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.Panel10.SuspendLayout()
    Me.ContextMenuStrip1.SuspendLayout()
    Me.ToolStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Panel10
    '
    Me.Panel10.Controls.Add(Me.ListView1)
    Me.Panel10.Controls.Add(Me.ToolStrip1)
    resources.ApplyResources(Me.Panel10, "Panel10")
    Me.Panel10.Name = "Panel10"
    '
    'ListView1
    '
    Me.ListView1.CheckBoxes = True
    Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
    Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
    resources.ApplyResources(Me.ListView1, "ListView1")
    Me.ListView1.FullRowSelect = True
    Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
    Me.ListView1.HideSelection = False
    Me.ListView1.Name = "ListView1"
    Me.ToolTip1.SetToolTip(Me.ListView1, resources.GetString("ListView1.ToolTip"))
    Me.ListView1.UseCompatibleStateImageBehavior = False
    Me.ListView1.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader1
    '
    resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
    '
    'ContextMenuStrip1
    '
    resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
    Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelezionaTutteToolStripMenuItem, Me.DeselezionaTutteToolStripMenuItem, Me.SoloQuellaSelezionataToolStripMenuItem, Me.TutteTranneQuellaSelezionataToolStripMenuItem, Me.ToolStripMenuItem1, Me.RipristinaToolStripMenuItem})
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    '
    'SelezionaTutteToolStripMenuItem
    '
    Me.SelezionaTutteToolStripMenuItem.Name = "SelezionaTutteToolStripMenuItem"
    resources.ApplyResources(Me.SelezionaTutteToolStripMenuItem, "SelezionaTutteToolStripMenuItem")
    '
    'DeselezionaTutteToolStripMenuItem
    '
    Me.DeselezionaTutteToolStripMenuItem.Name = "DeselezionaTutteToolStripMenuItem"
    resources.ApplyResources(Me.DeselezionaTutteToolStripMenuItem, "DeselezionaTutteToolStripMenuItem")
    '
    'SoloQuellaSelezionataToolStripMenuItem
    '
    Me.SoloQuellaSelezionataToolStripMenuItem.Name = "SoloQuellaSelezionataToolStripMenuItem"
    resources.ApplyResources(Me.SoloQuellaSelezionataToolStripMenuItem, "SoloQuellaSelezionataToolStripMenuItem")
    '
    'TutteTranneQuellaSelezionataToolStripMenuItem
    '
    Me.TutteTranneQuellaSelezionataToolStripMenuItem.Name = "TutteTranneQuellaSelezionataToolStripMenuItem"
    resources.ApplyResources(Me.TutteTranneQuellaSelezionataToolStripMenuItem, "TutteTranneQuellaSelezionataToolStripMenuItem")
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
    '
    'RipristinaToolStripMenuItem
    '
    Me.RipristinaToolStripMenuItem.Name = "RipristinaToolStripMenuItem"
    resources.ApplyResources(Me.RipristinaToolStripMenuItem, "RipristinaToolStripMenuItem")
    '
    'ToolStrip1
    '
    resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
    Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelezionaTutteToolStripItem, Me.DeselezionaTutteToolStripItem, Me.ToolStripSeparator1, Me.btnRipristina})
    Me.ToolStrip1.Name = "ToolStrip1"
    '
    'SelezionaTutteToolStripItem
    '
    Me.SelezionaTutteToolStripItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    resources.ApplyResources(Me.SelezionaTutteToolStripItem, "SelezionaTutteToolStripItem")
    Me.SelezionaTutteToolStripItem.Name = "SelezionaTutteToolStripItem"
    '
    'DeselezionaTutteToolStripItem
    '
    Me.DeselezionaTutteToolStripItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    resources.ApplyResources(Me.DeselezionaTutteToolStripItem, "DeselezionaTutteToolStripItem")
    Me.DeselezionaTutteToolStripItem.Name = "DeselezionaTutteToolStripItem"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
    '
    'btnRipristina
    '
    Me.btnRipristina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btnRipristina.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
    resources.ApplyResources(Me.btnRipristina, "btnRipristina")
    Me.btnRipristina.Name = "btnRipristina"
    '
    'ctrElencoZone
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.Panel10)
    Me.Name = "ctrElencoZone"
    Me.Panel10.ResumeLayout(False)
    Me.Panel10.PerformLayout()
    Me.ContextMenuStrip1.ResumeLayout(False)
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents Panel10 As Panel
  Friend WithEvents ListView1 As ListView
  Friend WithEvents ToolStrip1 As ToolStrip
  Friend WithEvents ColumnHeader1 As ColumnHeader
  Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
  Friend WithEvents SelezionaTutteToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents DeselezionaTutteToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents SoloQuellaSelezionataToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents TutteTranneQuellaSelezionataToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents ToolTip1 As ToolTip
  Private WithEvents SelezionaTutteToolStripItem As ToolStripButton
  Private WithEvents DeselezionaTutteToolStripItem As ToolStripButton
  Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
  Friend WithEvents btnRipristina As ToolStripButton
  Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
  Friend WithEvents RipristinaToolStripMenuItem As ToolStripMenuItem
End Class
