<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeneratoriNew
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGeneratoriNew))
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.PanelScelta = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlTabCogen = New System.Windows.Forms.Panel()
        Me.pnlTabTelerisc = New System.Windows.Forms.Panel()
        Me.pnlTabScaldaAcquaPDC = New System.Windows.Forms.Panel()
        Me.pnlTabScaldaAcquaGas = New System.Windows.Forms.Panel()
        Me.pnlTabBoiler = New System.Windows.Forms.Panel()
        Me.pnlTabVRF = New System.Windows.Forms.Panel()
        Me.pnlTabSplit = New System.Windows.Forms.Panel()
        Me.pnlTabFrigo = New System.Windows.Forms.Panel()
        Me.pnlTabGeo = New System.Windows.Forms.Panel()
        Me.pnlTabPDC = New System.Windows.Forms.Panel()
        Me.pnlTabAriaCalda = New System.Windows.Forms.Panel()
        Me.pnlTabTermoconvElet = New System.Windows.Forms.Panel()
        Me.pnlTabTermoconvGas = New System.Windows.Forms.Panel()
        Me.pnlTabCamini = New System.Windows.Forms.Panel()
        Me.pnlTabBiomassa = New System.Windows.Forms.Panel()
        Me.pnlTabCaldaia = New System.Windows.Forms.Panel()
        Me.btnNuovaCaldaia = New DevComponents.DotNetBar.ButtonX()
        Me.btnCoge = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovaBiomassa = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovoTelerisc = New DevComponents.DotNetBar.ButtonX()
        Me.btnCamino = New DevComponents.DotNetBar.ButtonX()
        Me.btnH2OPDC = New DevComponents.DotNetBar.ButtonX()
        Me.btnVRF = New DevComponents.DotNetBar.ButtonX()
        Me.btnH2O = New DevComponents.DotNetBar.ButtonX()
        Me.btnTermogas = New DevComponents.DotNetBar.ButtonX()
        Me.btnBoiler = New DevComponents.DotNetBar.ButtonX()
        Me.btnGeotermia = New DevComponents.DotNetBar.ButtonX()
        Me.btnTermoEl = New DevComponents.DotNetBar.ButtonX()
        Me.btnSplit = New DevComponents.DotNetBar.ButtonX()
        Me.btnAriaCalda = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovaMacchinaFrigo = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovaPDC = New DevComponents.DotNetBar.ButtonX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip()
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblRicerca = New DevComponents.DotNetBar.LabelX()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnElenco = New DevComponents.DotNetBar.ButtonX()
        Me.btnAnteprime = New DevComponents.DotNetBar.ButtonX()
        Me.PanelScelta.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelCerca.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'PanelScelta
        '
        Me.PanelScelta.BackColor = System.Drawing.Color.White
        Me.PanelScelta.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelScelta.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelScelta, "PanelScelta")
        Me.PanelScelta.Name = "PanelScelta"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabCogen, 1, 32)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabTelerisc, 1, 30)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabScaldaAcquaPDC, 1, 28)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabScaldaAcquaGas, 1, 26)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabBoiler, 1, 24)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabVRF, 1, 22)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabSplit, 1, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabFrigo, 1, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabGeo, 1, 20)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabPDC, 1, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabAriaCalda, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabTermoconvElet, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabTermoconvGas, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabCamini, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabBiomassa, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabCaldaia, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNuovaCaldaia, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCoge, 1, 31)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNuovaBiomassa, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNuovoTelerisc, 1, 29)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCamino, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnH2OPDC, 1, 27)
        Me.TableLayoutPanel1.Controls.Add(Me.btnVRF, 1, 21)
        Me.TableLayoutPanel1.Controls.Add(Me.btnH2O, 1, 25)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTermogas, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBoiler, 1, 23)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGeotermia, 1, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTermoEl, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSplit, 1, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAriaCalda, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNuovaMacchinaFrigo, 1, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNuovaPDC, 1, 13)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'pnlTabCogen
        '
        Me.pnlTabCogen.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabCogen, "pnlTabCogen")
        Me.pnlTabCogen.Name = "pnlTabCogen"
        '
        'pnlTabTelerisc
        '
        Me.pnlTabTelerisc.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabTelerisc, "pnlTabTelerisc")
        Me.pnlTabTelerisc.Name = "pnlTabTelerisc"
        '
        'pnlTabScaldaAcquaPDC
        '
        Me.pnlTabScaldaAcquaPDC.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabScaldaAcquaPDC, "pnlTabScaldaAcquaPDC")
        Me.pnlTabScaldaAcquaPDC.Name = "pnlTabScaldaAcquaPDC"
        '
        'pnlTabScaldaAcquaGas
        '
        Me.pnlTabScaldaAcquaGas.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabScaldaAcquaGas, "pnlTabScaldaAcquaGas")
        Me.pnlTabScaldaAcquaGas.Name = "pnlTabScaldaAcquaGas"
        '
        'pnlTabBoiler
        '
        Me.pnlTabBoiler.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabBoiler, "pnlTabBoiler")
        Me.pnlTabBoiler.Name = "pnlTabBoiler"
        '
        'pnlTabVRF
        '
        Me.pnlTabVRF.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabVRF, "pnlTabVRF")
        Me.pnlTabVRF.Name = "pnlTabVRF"
        '
        'pnlTabSplit
        '
        Me.pnlTabSplit.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabSplit, "pnlTabSplit")
        Me.pnlTabSplit.Name = "pnlTabSplit"
        '
        'pnlTabFrigo
        '
        Me.pnlTabFrigo.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabFrigo, "pnlTabFrigo")
        Me.pnlTabFrigo.Name = "pnlTabFrigo"
        '
        'pnlTabGeo
        '
        Me.pnlTabGeo.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabGeo, "pnlTabGeo")
        Me.pnlTabGeo.Name = "pnlTabGeo"
        '
        'pnlTabPDC
        '
        Me.pnlTabPDC.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabPDC, "pnlTabPDC")
        Me.pnlTabPDC.Name = "pnlTabPDC"
        '
        'pnlTabAriaCalda
        '
        Me.pnlTabAriaCalda.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabAriaCalda, "pnlTabAriaCalda")
        Me.pnlTabAriaCalda.Name = "pnlTabAriaCalda"
        '
        'pnlTabTermoconvElet
        '
        Me.pnlTabTermoconvElet.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabTermoconvElet, "pnlTabTermoconvElet")
        Me.pnlTabTermoconvElet.Name = "pnlTabTermoconvElet"
        '
        'pnlTabTermoconvGas
        '
        Me.pnlTabTermoconvGas.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabTermoconvGas, "pnlTabTermoconvGas")
        Me.pnlTabTermoconvGas.Name = "pnlTabTermoconvGas"
        '
        'pnlTabCamini
        '
        Me.pnlTabCamini.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabCamini, "pnlTabCamini")
        Me.pnlTabCamini.Name = "pnlTabCamini"
        '
        'pnlTabBiomassa
        '
        Me.pnlTabBiomassa.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabBiomassa, "pnlTabBiomassa")
        Me.pnlTabBiomassa.Name = "pnlTabBiomassa"
        '
        'pnlTabCaldaia
        '
        Me.pnlTabCaldaia.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabCaldaia, "pnlTabCaldaia")
        Me.pnlTabCaldaia.Name = "pnlTabCaldaia"
        '
        'btnNuovaCaldaia
        '
        Me.btnNuovaCaldaia.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovaCaldaia.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNuovaCaldaia.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNuovaCaldaia, "btnNuovaCaldaia")
        Me.btnNuovaCaldaia.FocusCuesEnabled = False
        Me.btnNuovaCaldaia.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNuovaCaldaia.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnNuovaCaldaia.Name = "btnNuovaCaldaia"
        Me.btnNuovaCaldaia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovaCaldaia.Tag = ""
        Me.btnNuovaCaldaia.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnCoge
        '
        Me.btnCoge.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCoge.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCoge.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnCoge, "btnCoge")
        Me.btnCoge.FocusCuesEnabled = False
        Me.btnCoge.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnCoge.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCoge.Name = "btnCoge"
        Me.btnCoge.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCoge.Tag = ""
        Me.btnCoge.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnNuovaBiomassa
        '
        Me.btnNuovaBiomassa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovaBiomassa.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNuovaBiomassa.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNuovaBiomassa, "btnNuovaBiomassa")
        Me.btnNuovaBiomassa.FocusCuesEnabled = False
        Me.btnNuovaBiomassa.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNuovaBiomassa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnNuovaBiomassa.Name = "btnNuovaBiomassa"
        Me.btnNuovaBiomassa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovaBiomassa.Tag = ""
        Me.btnNuovaBiomassa.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnNuovoTelerisc
        '
        Me.btnNuovoTelerisc.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovoTelerisc.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNuovoTelerisc.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNuovoTelerisc, "btnNuovoTelerisc")
        Me.btnNuovoTelerisc.FocusCuesEnabled = False
        Me.btnNuovoTelerisc.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNuovoTelerisc.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnNuovoTelerisc.Name = "btnNuovoTelerisc"
        Me.btnNuovoTelerisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovoTelerisc.Tag = ""
        Me.btnNuovoTelerisc.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnCamino
        '
        Me.btnCamino.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCamino.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCamino.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnCamino, "btnCamino")
        Me.btnCamino.FocusCuesEnabled = False
        Me.btnCamino.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnCamino.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCamino.Name = "btnCamino"
        Me.btnCamino.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCamino.Tag = ""
        Me.btnCamino.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnH2OPDC
        '
        Me.btnH2OPDC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnH2OPDC.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnH2OPDC.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnH2OPDC, "btnH2OPDC")
        Me.btnH2OPDC.FocusCuesEnabled = False
        Me.btnH2OPDC.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnH2OPDC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnH2OPDC.Name = "btnH2OPDC"
        Me.btnH2OPDC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnH2OPDC.Tag = ""
        Me.btnH2OPDC.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnVRF
        '
        Me.btnVRF.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnVRF.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnVRF.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnVRF, "btnVRF")
        Me.btnVRF.FocusCuesEnabled = False
        Me.btnVRF.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnVRF.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnVRF.Name = "btnVRF"
        Me.btnVRF.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnVRF.Tag = ""
        Me.btnVRF.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnH2O
        '
        Me.btnH2O.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnH2O.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnH2O.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnH2O, "btnH2O")
        Me.btnH2O.FocusCuesEnabled = False
        Me.btnH2O.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnH2O.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnH2O.Name = "btnH2O"
        Me.btnH2O.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnH2O.Tag = ""
        Me.btnH2O.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnTermogas
        '
        Me.btnTermogas.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTermogas.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnTermogas.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTermogas, "btnTermogas")
        Me.btnTermogas.FocusCuesEnabled = False
        Me.btnTermogas.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTermogas.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnTermogas.Name = "btnTermogas"
        Me.btnTermogas.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTermogas.Tag = ""
        Me.btnTermogas.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnBoiler
        '
        Me.btnBoiler.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnBoiler.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnBoiler.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnBoiler, "btnBoiler")
        Me.btnBoiler.FocusCuesEnabled = False
        Me.btnBoiler.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnBoiler.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnBoiler.Name = "btnBoiler"
        Me.btnBoiler.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnBoiler.Tag = ""
        Me.btnBoiler.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnGeotermia
        '
        Me.btnGeotermia.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnGeotermia.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnGeotermia.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnGeotermia, "btnGeotermia")
        Me.btnGeotermia.FocusCuesEnabled = False
        Me.btnGeotermia.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnGeotermia.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnGeotermia.Name = "btnGeotermia"
        Me.btnGeotermia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnGeotermia.Tag = ""
        Me.btnGeotermia.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnTermoEl
        '
        Me.btnTermoEl.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTermoEl.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnTermoEl.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTermoEl, "btnTermoEl")
        Me.btnTermoEl.FocusCuesEnabled = False
        Me.btnTermoEl.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTermoEl.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnTermoEl.Name = "btnTermoEl"
        Me.btnTermoEl.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTermoEl.Tag = ""
        Me.btnTermoEl.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnSplit
        '
        Me.btnSplit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSplit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSplit.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSplit, "btnSplit")
        Me.btnSplit.FocusCuesEnabled = False
        Me.btnSplit.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnSplit.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnSplit.Name = "btnSplit"
        Me.btnSplit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSplit.Tag = ""
        Me.btnSplit.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnAriaCalda
        '
        Me.btnAriaCalda.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAriaCalda.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAriaCalda.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAriaCalda, "btnAriaCalda")
        Me.btnAriaCalda.FocusCuesEnabled = False
        Me.btnAriaCalda.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnAriaCalda.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnAriaCalda.Name = "btnAriaCalda"
        Me.btnAriaCalda.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAriaCalda.Tag = ""
        Me.btnAriaCalda.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnNuovaMacchinaFrigo
        '
        Me.btnNuovaMacchinaFrigo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovaMacchinaFrigo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNuovaMacchinaFrigo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNuovaMacchinaFrigo, "btnNuovaMacchinaFrigo")
        Me.btnNuovaMacchinaFrigo.FocusCuesEnabled = False
        Me.btnNuovaMacchinaFrigo.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNuovaMacchinaFrigo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnNuovaMacchinaFrigo.Name = "btnNuovaMacchinaFrigo"
        Me.btnNuovaMacchinaFrigo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovaMacchinaFrigo.Tag = ""
        Me.btnNuovaMacchinaFrigo.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnNuovaPDC
        '
        Me.btnNuovaPDC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovaPDC.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNuovaPDC.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNuovaPDC, "btnNuovaPDC")
        Me.btnNuovaPDC.FocusCuesEnabled = False
        Me.btnNuovaPDC.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNuovaPDC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnNuovaPDC.Name = "btnNuovaPDC"
        Me.btnNuovaPDC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovaPDC.Tag = ""
        Me.btnNuovaPDC.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'PanelCerca
        '
        Me.PanelCerca.BackColor = System.Drawing.Color.White
        Me.PanelCerca.Controls.Add(Me.Panel1)
        Me.PanelCerca.Controls.Add(Me.txtRicerca)
        Me.PanelCerca.Controls.Add(Me.lblRicerca)
        resources.ApplyResources(Me.PanelCerca, "PanelCerca")
        Me.PanelCerca.Name = "PanelCerca"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Name = "Panel1"
        '
        'txtRicerca
        '
        resources.ApplyResources(Me.txtRicerca, "txtRicerca")
        Me.txtRicerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtRicerca.Border.Class = "TextBoxBorder"
        Me.txtRicerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRicerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtRicerca.ForeColor = System.Drawing.Color.Black
        Me.txtRicerca.Name = "txtRicerca"
        Me.txtRicerca.PreventEnterBeep = True
        '
        'lblRicerca
        '
        resources.ApplyResources(Me.lblRicerca, "lblRicerca")
        '
        '
        '
        Me.lblRicerca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRicerca.ForeColor = System.Drawing.Color.DimGray
        Me.lblRicerca.Name = "lblRicerca"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAnnulla.FocusCuesEnabled = False
        Me.btnAnnulla.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOK.FocusCuesEnabled = False
        Me.btnOK.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.AutoExpandOnClick = True
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNuovo.FocusCuesEnabled = False
        Me.btnNuovo.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNuovo.HoverImage = My.Resources.aggiungiConTesto_hover
        Me.btnNuovo.Image = My.Resources.aggiungiConTesto
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem3})
        Me.btnNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'btnElenco
        '
        Me.btnElenco.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnElenco, "btnElenco")
        Me.btnElenco.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnElenco.FocusCuesEnabled = False
        Me.btnElenco.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnElenco.Image = My.Resources.bottoneLista1
        Me.btnElenco.Name = "btnElenco"
        Me.btnElenco.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnElenco.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnElenco.Tag = "true"
        '
        'btnAnteprime
        '
        Me.btnAnteprime.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAnteprime, "btnAnteprime")
        Me.btnAnteprime.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAnteprime.FocusCuesEnabled = False
        Me.btnAnteprime.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnAnteprime.Image = My.Resources.bottoneAnteprima2
        Me.btnAnteprime.Name = "btnAnteprime"
        Me.btnAnteprime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAnteprime.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'frmGeneratoriNew
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderColor = System.Drawing.Color.Silver
        Me.BorderThickness = 1
        Me.Controls.Add(Me.btnElenco)
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.btnAnteprime)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelScelta)
        Me.Controls.Add(Me.PanelCerca)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmGeneratoriNew"
        Me.ShowMinimizeBox = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelScelta.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelCerca.ResumeLayout(False)
        Me.PanelCerca.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelScelta As System.Windows.Forms.Panel
    Friend WithEvents btnNuovaMacchinaFrigo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovaBiomassa As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovaPDC As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovaCaldaia As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovoTelerisc As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAriaCalda As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTermoEl As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTermogas As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCoge As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnVRF As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnGeotermia As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSplit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnH2OPDC As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnH2O As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnBoiler As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolTip2 As ToolTip
    Friend WithEvents btnCamino As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents pnlTabTermoconvElet As Panel
    Friend WithEvents pnlTabTermoconvGas As Panel
    Friend WithEvents pnlTabCamini As Panel
    Friend WithEvents pnlTabBiomassa As Panel
    Friend WithEvents pnlTabCaldaia As Panel
    Friend WithEvents pnlTabCogen As Panel
    Friend WithEvents pnlTabTelerisc As Panel
    Friend WithEvents pnlTabScaldaAcquaPDC As Panel
    Friend WithEvents pnlTabScaldaAcquaGas As Panel
    Friend WithEvents pnlTabBoiler As Panel
    Friend WithEvents pnlTabVRF As Panel
    Friend WithEvents pnlTabSplit As Panel
    Friend WithEvents pnlTabFrigo As Panel
    Friend WithEvents pnlTabGeo As Panel
    Friend WithEvents pnlTabPDC As Panel
    Friend WithEvents pnlTabAriaCalda As Panel
    Friend WithEvents PanelCerca As Panel
    Friend WithEvents lblRicerca As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnElenco As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAnteprime As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
End Class
