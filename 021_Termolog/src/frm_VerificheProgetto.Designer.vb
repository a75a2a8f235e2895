<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_VerificheProgetto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_VerificheProgetto))
        Me.RibbonBarMain = New DevComponents.DotNetBar.RibbonBar()
        Me.btnEsportaXLS = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEsportaDOC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelRisultati = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.Panel_UI = New System.Windows.Forms.Panel()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChartJS = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.PanelRisultati.SuspendLayout()
        Me.Panel_UI.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonBarMain
        '
        Me.RibbonBarMain.AutoOverflowEnabled = True
        Me.RibbonBarMain.BackColor = System.Drawing.Color.White
        Me.RibbonBarMain.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarMain, "RibbonBarMain")
        Me.RibbonBarMain.DragDropSupport = True
        Me.RibbonBarMain.ForeColor = System.Drawing.Color.White
        Me.RibbonBarMain.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEsportaXLS, Me.btnEsportaDOC, Me.btnStampa})
        Me.RibbonBarMain.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarMain.Name = "RibbonBarMain"
        Me.RibbonBarMain.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarMain.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMain.TitleVisible = False
        '
        'btnEsportaXLS
        '
        Me.btnEsportaXLS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEsportaXLS.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEsportaXLS.Name = "btnEsportaXLS"
        resources.ApplyResources(Me.btnEsportaXLS, "btnEsportaXLS")
        Me.btnEsportaXLS.SubItemsExpandWidth = 14
        '
        'btnEsportaDOC
        '
        Me.btnEsportaDOC.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEsportaDOC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEsportaDOC.Name = "btnEsportaDOC"
        resources.ApplyResources(Me.btnEsportaDOC, "btnEsportaDOC")
        Me.btnEsportaDOC.SubItemsExpandWidth = 14
        '
        'btnStampa
        '
        Me.btnStampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa.Name = "btnStampa"
        resources.ApplyResources(Me.btnStampa, "btnStampa")
        Me.btnStampa.SubItemsExpandWidth = 14
        '
        'PanelRisultati
        '
        resources.ApplyResources(Me.PanelRisultati, "PanelRisultati")
        Me.PanelRisultati.Controls.Add(Me.ChartJS)
        Me.PanelRisultati.Controls.Add(Me.Panel_UI)
        Me.PanelRisultati.Name = "PanelRisultati"
        '
        'Panel_UI
        '
        Me.Panel_UI.Controls.Add(Me.cmbUI)
        Me.Panel_UI.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel_UI, "Panel_UI")
        Me.Panel_UI.Name = "Panel_UI"
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ChartJS
        '
        Me.ChartJS.BackColor = System.Drawing.Color.White
        Me.ChartJS.Bordo = False
        resources.ApplyResources(Me.ChartJS, "ChartJS")
        Me.ChartJS.Name = "ChartJS"
        '
        'frm_VerificheProgetto
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelRisultati)
        Me.Controls.Add(Me.RibbonBarMain)
        Me.Name = "frm_VerificheProgetto"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelRisultati.ResumeLayout(False)
        Me.Panel_UI.ResumeLayout(False)
        Me.Panel_UI.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents RibbonBarMain As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnEsportaXLS As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnEsportaDOC As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelRisultati As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents ChartJS As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents Panel_UI As Panel
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As Label
End Class
