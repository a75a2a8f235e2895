Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrImage))
        Me.PanelImmagine = New System.Windows.Forms.Panel()
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuova_copertina = New System.Windows.Forms.ToolStripButton()
        Me.btnModifica_Copertina = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminaCopertina = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelImmagine.SuspendLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelImmagine
        '
        Me.PanelImmagine.AllowDrop = True
        Me.PanelImmagine.Controls.Add(Me.pctImmagine)
        Me.PanelImmagine.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.PanelImmagine, "PanelImmagine")
        Me.PanelImmagine.Name = "PanelImmagine"
        '
        'pctImmagine
        '
        Me.pctImmagine.BackColor = System.Drawing.Color.White
        Me.pctImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctImmagine, resources.GetString("pctImmagine.ToolTip"))
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuova_copertina, Me.btnModifica_Copertina, Me.btnEliminaCopertina})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnNuova_copertina
        '
        Me.btnNuova_copertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNuova_copertina.Image = My.Resources.Resources.apri_16
        resources.ApplyResources(Me.btnNuova_copertina, "btnNuova_copertina")
        Me.btnNuova_copertina.Name = "btnNuova_copertina"
        Me.btnNuova_copertina.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)
        '
        'btnModifica_Copertina
        '
        Me.btnModifica_Copertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnModifica_Copertina.Image = My.Resources.Resources.modifica_16
        resources.ApplyResources(Me.btnModifica_Copertina, "btnModifica_Copertina")
        Me.btnModifica_Copertina.Name = "btnModifica_Copertina"
        '
        'btnEliminaCopertina
        '
        Me.btnEliminaCopertina.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEliminaCopertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEliminaCopertina.Image = My.Resources.Resources.elimina_16
        resources.ApplyResources(Me.btnEliminaCopertina, "btnEliminaCopertina")
        Me.btnEliminaCopertina.Name = "btnEliminaCopertina"
        '
        'ctrImage
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelImmagine)
        Me.Name = "ctrImage"
        Me.PanelImmagine.ResumeLayout(False)
        Me.PanelImmagine.PerformLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelImmagine As System.Windows.Forms.Panel
    Friend WithEvents pctImmagine As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuova_copertina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnModifica_Copertina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEliminaCopertina As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
End Namespace
