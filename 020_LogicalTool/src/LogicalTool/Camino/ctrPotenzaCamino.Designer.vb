Namespace LogicalTool.Camino
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPotenzaCamino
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPotenzaCamino))
        Me.TabControlMain = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemInfo = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemCalcolo = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel11 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemStampa = New DevComponents.DotNetBar.SuperTabItem()
        Me.PanelControlli = New System.Windows.Forms.Panel()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.LinePulsanti = New DevComponents.DotNetBar.Controls.Line()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.LineTitoloBottom = New DevComponents.DotNetBar.Controls.Line()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.LineTab = New DevComponents.DotNetBar.Controls.Line()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        CType(Me.TabControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlMain.SuspendLayout()
        Me.PanelControlli.SuspendLayout()
        Me.tblPulsanti.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlMain
        '
        '
        '
        '
        Me.TabControlMain.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.TabControlMain.ControlBox.MenuBox.Name = ""
        Me.TabControlMain.ControlBox.Name = ""
        Me.TabControlMain.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.TabControlMain.ControlBox.MenuBox, Me.TabControlMain.ControlBox.CloseBox})
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel1)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel2)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel11)
        resources.ApplyResources(Me.TabControlMain, "TabControlMain")
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.ReorderTabsEnabled = True
        Me.TabControlMain.SelectedTabIndex = 1
        Me.TabControlMain.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.TabControlMain.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.TabItemInfo, Me.TabItemCalcolo, Me.TabItemStampa})
        '
        'SuperTabControlPanel1
        '
        resources.ApplyResources(Me.SuperTabControlPanel1, "SuperTabControlPanel1")
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.TabItem = Me.TabItemInfo
        '
        'TabItemInfo
        '
        Me.TabItemInfo.AttachedControl = Me.SuperTabControlPanel1
        Me.TabItemInfo.GlobalItem = False
        Me.TabItemInfo.Name = "TabItemInfo"
        resources.ApplyResources(Me.TabItemInfo, "TabItemInfo")
        '
        'SuperTabControlPanel2
        '
        resources.ApplyResources(Me.SuperTabControlPanel2, "SuperTabControlPanel2")
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.TabItem = Me.TabItemCalcolo
        '
        'TabItemCalcolo
        '
        Me.TabItemCalcolo.AttachedControl = Me.SuperTabControlPanel2
        Me.TabItemCalcolo.GlobalItem = False
        Me.TabItemCalcolo.Name = "TabItemCalcolo"
        resources.ApplyResources(Me.TabItemCalcolo, "TabItemCalcolo")
        '
        'SuperTabControlPanel11
        '
        resources.ApplyResources(Me.SuperTabControlPanel11, "SuperTabControlPanel11")
        Me.SuperTabControlPanel11.Name = "SuperTabControlPanel11"
        Me.SuperTabControlPanel11.TabItem = Me.TabItemStampa
        '
        'TabItemStampa
        '
        Me.TabItemStampa.AttachedControl = Me.SuperTabControlPanel11
        Me.TabItemStampa.GlobalItem = False
        Me.TabItemStampa.Name = "TabItemStampa"
        resources.ApplyResources(Me.TabItemStampa, "TabItemStampa")
        '
        'PanelControlli
        '
        Me.PanelControlli.Controls.Add(Me.tblPulsanti)
        Me.PanelControlli.Controls.Add(Me.LineTitoloBottom)
        Me.PanelControlli.Controls.Add(Me.lblTitolo)
        resources.ApplyResources(Me.PanelControlli, "PanelControlli")
        Me.PanelControlli.Name = "PanelControlli"
        '
        'tblPulsanti
        '
        resources.ApplyResources(Me.tblPulsanti, "tblPulsanti")
        Me.tblPulsanti.Controls.Add(Me.ButtonX2, 0, 1)
        Me.tblPulsanti.Controls.Add(Me.ButtonX1, 3, 1)
        Me.tblPulsanti.Controls.Add(Me.LinePulsanti, 0, 0)
        Me.tblPulsanti.Controls.Add(Me.btnAvanti, 2, 1)
        Me.tblPulsanti.Controls.Add(Me.btnIndietro, 1, 1)
        Me.tblPulsanti.Name = "tblPulsanti"
        Me.tblPulsanti.SetColumnSpan(Me.LinePulsanti, 4)
        '
        'LinePulsanti
        '
        resources.ApplyResources(Me.LinePulsanti, "LinePulsanti")
        Me.LinePulsanti.ForeColor = System.Drawing.Color.Silver
        Me.LinePulsanti.LineAlignment = DevComponents.DotNetBar.eItemAlignment.Near
        Me.LinePulsanti.Name = "LinePulsanti"
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAvanti, "btnAvanti")
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIndietro, "btnIndietro")
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LineTitoloBottom
        '
        resources.ApplyResources(Me.LineTitoloBottom, "LineTitoloBottom")
        Me.LineTitoloBottom.ForeColor = System.Drawing.Color.Silver
        Me.LineTitoloBottom.Name = "LineTitoloBottom"
        '
        'lblTitolo
        '
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'LineTab
        '
        resources.ApplyResources(Me.LineTab, "LineTab")
        Me.LineTab.Name = "LineTab"
        Me.LineTab.VerticalLine = True
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.Symbol = ChrW(&HF054)
        Me.ButtonX1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonX1.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.Symbol = ChrW(&HF053)
        Me.ButtonX2.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonX2.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ctrPotenzaCamino
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LineTab)
        Me.Controls.Add(Me.PanelControlli)
        Me.Controls.Add(Me.TabControlMain)
        Me.Name = "ctrPotenzaCamino"
        CType(Me.TabControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlMain.ResumeLayout(False)
        Me.PanelControlli.ResumeLayout(False)
        Me.PanelControlli.PerformLayout()
        Me.tblPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TabControlMain As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabControlPanel11 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents PanelControlli As System.Windows.Forms.Panel
    Private WithEvents tblPulsanti As System.Windows.Forms.TableLayoutPanel
    Private WithEvents LinePulsanti As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Private WithEvents LineTitoloBottom As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Private WithEvents TabItemInfo As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents TabItemCalcolo As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents TabItemStampa As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents LineTab As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
