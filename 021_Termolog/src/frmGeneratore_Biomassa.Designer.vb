<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeneratore_Biomassa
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGeneratore_Biomassa))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip_Waf = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.btnAiuto = New System.Windows.Forms.Button()
        Me.CtrGEN_Biomassa1 = New Termolog.ctrGEN_Biomassa()
        Me.ContextMenuStrip_Waf.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.Color.White
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.Color.White
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'ContextMenuStrip_Waf
        '
        Me.ContextMenuStrip_Waf.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem})
        Me.ContextMenuStrip_Waf.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip_Waf, "ContextMenuStrip_Waf")
        '
        'PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem
        '
        Me.PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem.Name = "PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem"
        resources.ApplyResources(Me.PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem, "PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem")
        '
        'SuperToolTip1
        '
        '
        'btnAiuto
        '
        resources.ApplyResources(Me.btnAiuto, "btnAiuto")
        Me.btnAiuto.BackColor = System.Drawing.Color.White
        Me.btnAiuto.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.btnAiuto.Name = "btnAiuto"
        Me.btnAiuto.UseVisualStyleBackColor = False
        '
        'CtrGEN_Biomassa1
        '
        resources.ApplyResources(Me.CtrGEN_Biomassa1, "CtrGEN_Biomassa1")
        Me.CtrGEN_Biomassa1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_Biomassa1.Name = "CtrGEN_Biomassa1"
        '
        'frmGeneratore_Biomassa
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.CtrGEN_Biomassa1)
        Me.Controls.Add(Me.btnAiuto)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGeneratore_Biomassa"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ContextMenuStrip_Waf.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip_Waf As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents btnAiuto As System.Windows.Forms.Button
    Friend WithEvents CtrGEN_Biomassa1 As Termolog.ctrGEN_Biomassa

End Class
