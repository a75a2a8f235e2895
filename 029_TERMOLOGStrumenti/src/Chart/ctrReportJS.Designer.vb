Namespace Chart
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrReportJS
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrReportJS))
        Me.SplitPanel = New System.Windows.Forms.SplitContainer()
        Me.ChartMain = New ctrChartJS()
        Me.ChartSupporto = New ctrChartJS()
        CType(Me.SplitPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel.Panel1.SuspendLayout()
        Me.SplitPanel.Panel2.SuspendLayout()
        Me.SplitPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitPanel
        '
        Me.SplitPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SplitPanel, "SplitPanel")
        Me.SplitPanel.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitPanel.Name = "SplitPanel"
        '
        'SplitPanel.Panel1
        '
        Me.SplitPanel.Panel1.Controls.Add(Me.ChartMain)
        '
        'SplitPanel.Panel2
        '
        Me.SplitPanel.Panel2.Controls.Add(Me.ChartSupporto)
        '
        'ChartMain
        '
        Me.ChartMain.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ChartMain, "ChartMain")
        Me.ChartMain.Name = "ChartMain"
        '
        'ChartSupporto
        '
        Me.ChartSupporto.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ChartSupporto, "ChartSupporto")
        Me.ChartSupporto.Name = "ChartSupporto"
        '
        'ctrReportJS
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitPanel)
        Me.Name = "ctrReportJS"
        Me.SplitPanel.Panel1.ResumeLayout(False)
        Me.SplitPanel.Panel2.ResumeLayout(False)
        CType(Me.SplitPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitPanel As System.Windows.Forms.SplitContainer
    Public WithEvents ChartMain As ctrChartJS
    Public WithEvents ChartSupporto As ctrChartJS

End Class
End Namespace
