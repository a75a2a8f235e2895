<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAllegati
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAllegati))
        Dim ToolTipInfo1 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnAggiorna = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnModifica = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnEsportaImmagini = New System.Windows.Forms.ToolStripButton()
        Me.FlowLayoutImmagini = New System.Windows.Forms.FlowLayoutPanel()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Nothing)
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAggiorna, Me.ToolStripSeparator1, Me.btnNuovo, Me.btnModifica, Me.btnElimina, Me.ToolStripSeparator2, Me.btnEsportaImmagini})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnAggiorna
        '
        Me.btnAggiorna.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnAggiorna, "btnAggiorna")
        Me.btnAggiorna.Name = "btnAggiorna"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnNuovo
        '
        Me.btnNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.Name = "btnNuovo"
        '
        'btnModifica
        '
        Me.btnModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModifica, "btnModifica")
        Me.btnModifica.Name = "btnModifica"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnEsportaImmagini
        '
        resources.ApplyResources(Me.btnEsportaImmagini, "btnEsportaImmagini")
        Me.btnEsportaImmagini.Name = "btnEsportaImmagini"
        '
        'FlowLayoutImmagini
        '
        resources.ApplyResources(Me.FlowLayoutImmagini, "FlowLayoutImmagini")
        Me.FlowLayoutImmagini.BackColor = System.Drawing.Color.White
        Me.FlowLayoutImmagini.Name = "FlowLayoutImmagini"
        ToolTipInfo1.BackColor = System.Drawing.Color.White
        ToolTipInfo1.Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo1.Body.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo1.Body.Text = resources.GetString("resource.Text")
        ToolTipInfo1.Footer.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo1.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo1.Header.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo1.Header.Text = resources.GetString("resource.Text1")
        Me.SuperToolTip1.SetToolTip(Me.FlowLayoutImmagini, ToolTipInfo1)
        '
        'ctrAllegati
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutImmagini)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "ctrAllegati"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAggiorna As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents FlowLayoutImmagini As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnModifica As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnEsportaImmagini As System.Windows.Forms.ToolStripButton

End Class
