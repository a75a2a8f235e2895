<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_GraficiEnergie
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_GraficiEnergie))
        Me.SplitContainerGRAFICO = New System.Windows.Forms.SplitContainer()
        Me.PanelUI_GraficiEnergie = New System.Windows.Forms.Panel()
        Me.cmbUI_Grafici = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.PanelGrafici = New System.Windows.Forms.Panel()
        Me.ChartControl_GraficiEnergieIndici = New Syncfusion.Windows.Forms.Chart.ChartControl()
        CType(Me.SplitContainerGRAFICO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerGRAFICO.Panel1.SuspendLayout()
        Me.SplitContainerGRAFICO.Panel2.SuspendLayout()
        Me.SplitContainerGRAFICO.SuspendLayout()
        Me.PanelUI_GraficiEnergie.SuspendLayout()
        Me.PanelGrafici.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerGRAFICO
        '
        resources.ApplyResources(Me.SplitContainerGRAFICO, "SplitContainerGRAFICO")
        Me.SplitContainerGRAFICO.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerGRAFICO.Name = "SplitContainerGRAFICO"
        '
        'SplitContainerGRAFICO.Panel1
        '
        Me.SplitContainerGRAFICO.Panel1.Controls.Add(Me.PanelUI_GraficiEnergie)
        '
        'SplitContainerGRAFICO.Panel2
        '
        Me.SplitContainerGRAFICO.Panel2.Controls.Add(Me.PanelGrafici)
        '
        'PanelUI_GraficiEnergie
        '
        Me.PanelUI_GraficiEnergie.Controls.Add(Me.cmbUI_Grafici)
        Me.PanelUI_GraficiEnergie.Controls.Add(Me.lblUI)
        resources.ApplyResources(Me.PanelUI_GraficiEnergie, "PanelUI_GraficiEnergie")
        Me.PanelUI_GraficiEnergie.Name = "PanelUI_GraficiEnergie"
        '
        'cmbUI_Grafici
        '
        Me.cmbUI_Grafici.DisplayMember = "Text"
        Me.cmbUI_Grafici.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI_Grafici.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI_Grafici.ForeColor = System.Drawing.Color.Black
        Me.cmbUI_Grafici.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUI_Grafici, "cmbUI_Grafici")
        Me.cmbUI_Grafici.Name = "cmbUI_Grafici"
        Me.cmbUI_Grafici.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.Name = "lblUI"
        '
        'PanelGrafici
        '
        Me.PanelGrafici.Controls.Add(Me.ChartControl_GraficiEnergieIndici)
        resources.ApplyResources(Me.PanelGrafici, "PanelGrafici")
        Me.PanelGrafici.Name = "PanelGrafici"
        '
        'ChartControl_GraficiEnergieIndici
        '
        Me.ChartControl_GraficiEnergieIndici.AddRandomSeries = False
        Me.ChartControl_GraficiEnergieIndici.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl_GraficiEnergieIndici.ChartArea.CursorReDraw = False
        resources.ApplyResources(Me.ChartControl_GraficiEnergieIndici, "ChartControl_GraficiEnergieIndici")
        Me.ChartControl_GraficiEnergieIndici.IsWindowLess = False
        Me.ChartControl_GraficiEnergieIndici.Legend.Font = CType(resources.GetObject("ChartControl_GraficiEnergieIndici.Legend.Font"), System.Drawing.Font)
        Me.ChartControl_GraficiEnergieIndici.Legend.Location = CType(resources.GetObject("ChartControl_GraficiEnergieIndici.Legend.Location"), System.Drawing.Point)
        Me.ChartControl_GraficiEnergieIndici.Localize = Nothing
        Me.ChartControl_GraficiEnergieIndici.Name = "ChartControl_GraficiEnergieIndici"
        Me.ChartControl_GraficiEnergieIndici.PrimaryXAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl_GraficiEnergieIndici.PrimaryXAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl_GraficiEnergieIndici.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Gray
        Me.ChartControl_GraficiEnergieIndici.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.[Default]
        Me.ChartControl_GraficiEnergieIndici.PrimaryXAxis.Margin = True
        Me.ChartControl_GraficiEnergieIndici.PrimaryYAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl_GraficiEnergieIndici.PrimaryYAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl_GraficiEnergieIndici.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Gray
        Me.ChartControl_GraficiEnergieIndici.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.[Default]
        Me.ChartControl_GraficiEnergieIndici.PrimaryYAxis.Margin = True
        Me.ChartControl_GraficiEnergieIndici.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.ChartControl_GraficiEnergieIndici.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        Me.ChartControl_GraficiEnergieIndici.Title.Font = CType(resources.GetObject("ChartControl_GraficiEnergieIndici.Title.Font"), System.Drawing.Font)
        Me.ChartControl_GraficiEnergieIndici.Title.Name = "Default"
        Me.ChartControl_GraficiEnergieIndici.VisualTheme = ""
        '
        'ctrRisultati_GraficiEnergie
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainerGRAFICO)
        Me.Name = "ctrRisultati_GraficiEnergie"
        Me.SplitContainerGRAFICO.Panel1.ResumeLayout(False)
        Me.SplitContainerGRAFICO.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerGRAFICO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGRAFICO.ResumeLayout(False)
        Me.PanelUI_GraficiEnergie.ResumeLayout(False)
        Me.PanelUI_GraficiEnergie.PerformLayout()
        Me.PanelGrafici.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerGRAFICO As SplitContainer
    Friend WithEvents PanelUI_GraficiEnergie As Panel
    Friend WithEvents cmbUI_Grafici As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblUI As Label
    Friend WithEvents PanelGrafici As Panel
    Friend WithEvents ChartControl_GraficiEnergieIndici As Syncfusion.Windows.Forms.Chart.ChartControl
End Class
