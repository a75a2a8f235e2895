<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeneratore_Gas_CombustibileFossile
    Inherits RensaTra.LogicalForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGeneratore_Gas_CombustibileFossile))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip_Waf = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.btnAiuto = New System.Windows.Forms.Button()
        Me.Label303 = New System.Windows.Forms.Label()
        Me.CtrGEN_Combustione1 = New ctrGEN_Combustione()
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
        'btnAiuto
        '
        resources.ApplyResources(Me.btnAiuto, "btnAiuto")
        Me.btnAiuto.Image = My.Resources._023_Tip_16x16_72
        Me.btnAiuto.Name = "btnAiuto"
        Me.btnAiuto.UseVisualStyleBackColor = False
        '
        'Label303
        '
        resources.ApplyResources(Me.Label303, "Label303")
        Me.Label303.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label303.Name = "Label303"
        '
        'CtrGEN_Combustione1
        '
        resources.ApplyResources(Me.CtrGEN_Combustione1, "CtrGEN_Combustione1")
        Me.CtrGEN_Combustione1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_Combustione1.Name = "CtrGEN_Combustione1"
        '
        'frmGeneratore_Gas_CombustibileFossile
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.btnAiuto)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.CtrGEN_Combustione1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGeneratore_Gas_CombustibileFossile"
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
    Friend WithEvents Label303 As System.Windows.Forms.Label
    Friend WithEvents CtrGEN_Combustione1 As Termolog.ctrGEN_Combustione
End Class
