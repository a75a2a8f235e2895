Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrWizard_ConfrontaSuperbonus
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_ConfrontaSuperbonus))
        Me.TabControlMain = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemInterventi = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemBudget = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemA = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemB = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel5 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemC = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel6 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemD = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel7 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemE = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel8 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemFG = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel10 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemH = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel11 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.TabItemFine = New DevComponents.DotNetBar.SuperTabItem()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.LineTitoloBottom = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelControlli = New System.Windows.Forms.Panel()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.LinePulsanti = New DevComponents.DotNetBar.Controls.Line()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.LineTab = New DevComponents.DotNetBar.Controls.Line()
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
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel10)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel8)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel1)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel2)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel3)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel4)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel5)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel6)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel7)
        Me.TabControlMain.Controls.Add(Me.SuperTabControlPanel11)
        resources.ApplyResources(Me.TabControlMain, "TabControlMain")
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.ReorderTabsEnabled = True
        Me.TabControlMain.SelectedTabIndex = 1
        Me.TabControlMain.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Top
        Me.TabControlMain.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.TabItemInterventi, Me.TabItemBudget, Me.TabItemA, Me.TabItemB, Me.TabItemC, Me.TabItemD, Me.TabItemE, Me.TabItemFG, Me.TabItemH, Me.TabItemFine})
        '
        'SuperTabControlPanel1
        '
        resources.ApplyResources(Me.SuperTabControlPanel1, "SuperTabControlPanel1")
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.TabItem = Me.TabItemInterventi
        '
        'TabItemInterventi
        '
        Me.TabItemInterventi.AttachedControl = Me.SuperTabControlPanel1
        Me.TabItemInterventi.GlobalItem = False
        Me.TabItemInterventi.Name = "TabItemInterventi"
        resources.ApplyResources(Me.TabItemInterventi, "TabItemInterventi")
        '
        'SuperTabControlPanel2
        '
        resources.ApplyResources(Me.SuperTabControlPanel2, "SuperTabControlPanel2")
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.TabItem = Me.TabItemBudget
        '
        'TabItemBudget
        '
        Me.TabItemBudget.AttachedControl = Me.SuperTabControlPanel2
        Me.TabItemBudget.GlobalItem = False
        Me.TabItemBudget.Name = "TabItemBudget"
        resources.ApplyResources(Me.TabItemBudget, "TabItemBudget")
        '
        'SuperTabControlPanel3
        '
        resources.ApplyResources(Me.SuperTabControlPanel3, "SuperTabControlPanel3")
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.TabItem = Me.TabItemA
        '
        'TabItemA
        '
        Me.TabItemA.AttachedControl = Me.SuperTabControlPanel3
        Me.TabItemA.GlobalItem = False
        Me.TabItemA.Name = "TabItemA"
        resources.ApplyResources(Me.TabItemA, "TabItemA")
        '
        'SuperTabControlPanel4
        '
        resources.ApplyResources(Me.SuperTabControlPanel4, "SuperTabControlPanel4")
        Me.SuperTabControlPanel4.Name = "SuperTabControlPanel4"
        Me.SuperTabControlPanel4.TabItem = Me.TabItemB
        '
        'TabItemB
        '
        Me.TabItemB.AttachedControl = Me.SuperTabControlPanel4
        Me.TabItemB.GlobalItem = False
        Me.TabItemB.Name = "TabItemB"
        resources.ApplyResources(Me.TabItemB, "TabItemB")
        '
        'SuperTabControlPanel5
        '
        resources.ApplyResources(Me.SuperTabControlPanel5, "SuperTabControlPanel5")
        Me.SuperTabControlPanel5.Name = "SuperTabControlPanel5"
        Me.SuperTabControlPanel5.TabItem = Me.TabItemC
        '
        'TabItemC
        '
        Me.TabItemC.AttachedControl = Me.SuperTabControlPanel5
        Me.TabItemC.GlobalItem = False
        Me.TabItemC.Name = "TabItemC"
        resources.ApplyResources(Me.TabItemC, "TabItemC")
        '
        'SuperTabControlPanel6
        '
        resources.ApplyResources(Me.SuperTabControlPanel6, "SuperTabControlPanel6")
        Me.SuperTabControlPanel6.Name = "SuperTabControlPanel6"
        Me.SuperTabControlPanel6.TabItem = Me.TabItemD
        '
        'TabItemD
        '
        Me.TabItemD.AttachedControl = Me.SuperTabControlPanel6
        Me.TabItemD.GlobalItem = False
        Me.TabItemD.Name = "TabItemD"
        resources.ApplyResources(Me.TabItemD, "TabItemD")
        '
        'SuperTabControlPanel7
        '
        resources.ApplyResources(Me.SuperTabControlPanel7, "SuperTabControlPanel7")
        Me.SuperTabControlPanel7.Name = "SuperTabControlPanel7"
        Me.SuperTabControlPanel7.TabItem = Me.TabItemE
        '
        'TabItemE
        '
        Me.TabItemE.AttachedControl = Me.SuperTabControlPanel7
        Me.TabItemE.GlobalItem = False
        Me.TabItemE.Name = "TabItemE"
        resources.ApplyResources(Me.TabItemE, "TabItemE")
        '
        'SuperTabControlPanel8
        '
        resources.ApplyResources(Me.SuperTabControlPanel8, "SuperTabControlPanel8")
        Me.SuperTabControlPanel8.Name = "SuperTabControlPanel8"
        Me.SuperTabControlPanel8.TabItem = Me.TabItemFG
        '
        'TabItemFG
        '
        Me.TabItemFG.AttachedControl = Me.SuperTabControlPanel8
        Me.TabItemFG.GlobalItem = False
        Me.TabItemFG.Name = "TabItemFG"
        resources.ApplyResources(Me.TabItemFG, "TabItemFG")
        '
        'SuperTabControlPanel10
        '
        resources.ApplyResources(Me.SuperTabControlPanel10, "SuperTabControlPanel10")
        Me.SuperTabControlPanel10.Name = "SuperTabControlPanel10"
        Me.SuperTabControlPanel10.TabItem = Me.TabItemH
        '
        'TabItemH
        '
        Me.TabItemH.AttachedControl = Me.SuperTabControlPanel10
        Me.TabItemH.GlobalItem = False
        Me.TabItemH.Name = "TabItemH"
        resources.ApplyResources(Me.TabItemH, "TabItemH")
        '
        'SuperTabControlPanel11
        '
        resources.ApplyResources(Me.SuperTabControlPanel11, "SuperTabControlPanel11")
        Me.SuperTabControlPanel11.Name = "SuperTabControlPanel11"
        Me.SuperTabControlPanel11.TabItem = Me.TabItemFine
        '
        'TabItemFine
        '
        Me.TabItemFine.AttachedControl = Me.SuperTabControlPanel11
        Me.TabItemFine.GlobalItem = False
        Me.TabItemFine.Name = "TabItemFine"
        resources.ApplyResources(Me.TabItemFine, "TabItemFine")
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
        'LineTitoloBottom
        '
        resources.ApplyResources(Me.LineTitoloBottom, "LineTitoloBottom")
        Me.LineTitoloBottom.Name = "LineTitoloBottom"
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
        Me.tblPulsanti.Controls.Add(Me.LinePulsanti, 0, 0)
        Me.tblPulsanti.Controls.Add(Me.btnAvanti, 2, 1)
        Me.tblPulsanti.Controls.Add(Me.btnIndietro, 1, 1)
        Me.tblPulsanti.Name = "tblPulsanti"
        Me.tblPulsanti.SetColumnSpan(Me.LinePulsanti, 4)
        '
        'LinePulsanti
        '
        resources.ApplyResources(Me.LinePulsanti, "LinePulsanti")
        Me.LinePulsanti.LineAlignment = DevComponents.DotNetBar.eItemAlignment.Near
        Me.LinePulsanti.Name = "LinePulsanti"
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAvanti, "btnAvanti")
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIndietro, "btnIndietro")
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        '
        'LineTab
        '
        resources.ApplyResources(Me.LineTab, "LineTab")
        Me.LineTab.Name = "LineTab"
        Me.LineTab.VerticalLine = True
        '
        'ctrWizard_ConfrontaSuperbonus
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelControlli)
        Me.Controls.Add(Me.LineTab)
        Me.Controls.Add(Me.TabControlMain)
        Me.Name = "ctrWizard_ConfrontaSuperbonus"
        CType(Me.TabControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlMain.ResumeLayout(False)
        Me.PanelControlli.ResumeLayout(False)
        Me.PanelControlli.PerformLayout()
        Me.tblPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents TabControlMain As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemBudget As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel3 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemA As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel4 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemB As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel5 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemC As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel6 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemD As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel7 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemE As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel8 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemFG As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel10 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemH As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel11 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemFine As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents TabItemInterventi As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Private WithEvents LineTitoloBottom As DevComponents.DotNetBar.Controls.Line
    Private WithEvents tblPulsanti As TableLayoutPanel
    Private WithEvents LinePulsanti As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Private WithEvents LineTab As DevComponents.DotNetBar.Controls.Line
    Private WithEvents PanelControlli As Panel
End Class
End Namespace
