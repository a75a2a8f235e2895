Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmView))
        Me.BarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.TabPageAdv_Gen = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_Coll = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_Tubi = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_Radiatori = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_T = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ImageList1 = New System.Windows.Forms.ImageList()
        Me.DropDownBarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.DropDownBarItem()
        Me.BarItem2 = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.ParentBarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem()
        Me.ComboBoxBarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.ComboBoxBarItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.TabPageAdv_Pannelli = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdvVentil = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_Curve = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_valvole = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdvRubinetti = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_Valv_Term = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv_Ripa = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabControlAdv2 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv_ValvDet = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelScelta = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlTabCollettori = New System.Windows.Forms.Panel()
        Me.pnlTabRipartitori = New System.Windows.Forms.Panel()
        Me.pnlTabValvoleRadiatori = New System.Windows.Forms.Panel()
        Me.pnlTabDetentori = New System.Windows.Forms.Panel()
        Me.pnlTabValvole = New System.Windows.Forms.Panel()
        Me.pnlTabT = New System.Windows.Forms.Panel()
        Me.pnlTabRubinetti = New System.Windows.Forms.Panel()
        Me.pnlTabCurve = New System.Windows.Forms.Panel()
        Me.pnlTabVentilconvettori = New System.Windows.Forms.Panel()
        Me.pnlTabPannelli = New System.Windows.Forms.Panel()
        Me.pnlTabRadiatori = New System.Windows.Forms.Panel()
        Me.pnlTabTubi = New System.Windows.Forms.Panel()
        Me.pnlTabGeneratori = New System.Windows.Forms.Panel()
        Me.LinkLabelGeneratori = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelCollettori = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelTubi = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabel1Ripa = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelRadiatori = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelTermo = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelPannelli = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelDet = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelVentil = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelValvole = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelCurve = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelT = New DevComponents.DotNetBar.ButtonX()
        Me.LinkLabelRubinetti = New DevComponents.DotNetBar.ButtonX()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.CtrMasterTabella1 = New TERMOLOG.Impianti.ctrTabellaArchivio()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.PanelCerca = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtRicerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblRicerca = New DevComponents.DotNetBar.LabelX()
        Me.btnSeleziona = New DevComponents.DotNetBar.ButtonX()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        CType(Me.ComboBoxBarItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv2.SuspendLayout()
        Me.PanelScelta.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelCerca.SuspendLayout()
        Me.SuspendLayout()
        '
        'BarItem1
        '
        Me.BarItem1.BarName = "BarItem1"
        Me.BarItem1.ID = "shrsthwrth"
        Me.BarItem1.ShowToolTipInPopUp = False
        Me.BarItem1.SizeToFit = True
        resources.ApplyResources(Me.BarItem1, "BarItem1")
        '
        'TabPageAdv_Gen
        '
        Me.TabPageAdv_Gen.Image = My.Resources.Resources.generatore_impianto_24
        Me.TabPageAdv_Gen.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_Gen, "TabPageAdv_Gen")
        Me.TabPageAdv_Gen.Name = "TabPageAdv_Gen"
        Me.TabPageAdv_Gen.ShowCloseButton = True
        Me.TabPageAdv_Gen.Tag = "0"
        Me.TabPageAdv_Gen.ThemesEnabled = False
        '
        'TabPageAdv_Coll
        '
        Me.TabPageAdv_Coll.Image = My.Resources.Resources.raccordo_24
        Me.TabPageAdv_Coll.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_Coll, "TabPageAdv_Coll")
        Me.TabPageAdv_Coll.Name = "TabPageAdv_Coll"
        Me.TabPageAdv_Coll.ShowCloseButton = True
        Me.TabPageAdv_Coll.Tag = "2"
        Me.TabPageAdv_Coll.ThemesEnabled = False
        '
        'TabPageAdv_Tubi
        '
        Me.TabPageAdv_Tubi.Image = My.Resources.Resources.tubo_impianto_24
        Me.TabPageAdv_Tubi.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_Tubi, "TabPageAdv_Tubi")
        Me.TabPageAdv_Tubi.Name = "TabPageAdv_Tubi"
        Me.TabPageAdv_Tubi.ShowCloseButton = True
        Me.TabPageAdv_Tubi.Tag = "1"
        Me.TabPageAdv_Tubi.ThemesEnabled = False
        '
        'TabPageAdv_Radiatori
        '
        Me.TabPageAdv_Radiatori.Image = My.Resources.Resources.radiatore_impianto_24
        Me.TabPageAdv_Radiatori.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_Radiatori, "TabPageAdv_Radiatori")
        Me.TabPageAdv_Radiatori.Name = "TabPageAdv_Radiatori"
        Me.TabPageAdv_Radiatori.ShowCloseButton = True
        Me.TabPageAdv_Radiatori.Tag = "7"
        Me.TabPageAdv_Radiatori.ThemesEnabled = False
        '
        'TabPageAdv_T
        '
        Me.TabPageAdv_T.Image = My.Resources.Resources.tubo_T_24
        Me.TabPageAdv_T.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_T, "TabPageAdv_T")
        Me.TabPageAdv_T.Name = "TabPageAdv_T"
        Me.TabPageAdv_T.ShowCloseButton = True
        Me.TabPageAdv_T.Tag = "4"
        Me.TabPageAdv_T.ThemesEnabled = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "generica_TV.png")
        Me.ImageList1.Images.SetKeyName(1, "FavoriteStar_16x16.png")
        Me.ImageList1.Images.SetKeyName(2, "2D_24.png")
        '
        'DropDownBarItem1
        '
        Me.DropDownBarItem1.BarName = "DropDownBarItem1"
        Me.DropDownBarItem1.ID = "BarItem"
        Me.DropDownBarItem1.ShowToolTipInPopUp = False
        Me.DropDownBarItem1.SizeToFit = True
        '
        'BarItem2
        '
        Me.BarItem2.BarName = "BarItem2"
        Me.BarItem2.ID = "BarItem"
        Me.BarItem2.ShowToolTipInPopUp = False
        Me.BarItem2.SizeToFit = True
        '
        'ParentBarItem1
        '
        Me.ParentBarItem1.BarName = "ParentBarItem1"
        Me.ParentBarItem1.ID = "wrthwrthwrth"
        Me.ParentBarItem1.MetroColor = System.Drawing.Color.LightSkyBlue
        Me.ParentBarItem1.ShowToolTipInPopUp = False
        Me.ParentBarItem1.SizeToFit = True
        Me.ParentBarItem1.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        resources.ApplyResources(Me.ParentBarItem1, "ParentBarItem1")
        Me.ParentBarItem1.WrapLength = 20
        '
        'ComboBoxBarItem1
        '
        Me.ComboBoxBarItem1.BarName = "ComboBoxBarItem1"
        Me.ComboBoxBarItem1.ID = "BarItem"
        Me.ComboBoxBarItem1.ShowToolTipInPopUp = False
        Me.ComboBoxBarItem1.SizeToFit = True
        '
        'TabPageAdv_Pannelli
        '
        Me.TabPageAdv_Pannelli.Image = My.Resources.Resources.pannelli_radianti_impianto_24
        Me.TabPageAdv_Pannelli.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_Pannelli, "TabPageAdv_Pannelli")
        Me.TabPageAdv_Pannelli.Name = "TabPageAdv_Pannelli"
        Me.TabPageAdv_Pannelli.ShowCloseButton = True
        Me.TabPageAdv_Pannelli.Tag = "9"
        Me.TabPageAdv_Pannelli.ThemesEnabled = False
        '
        'TabPageAdvVentil
        '
        Me.TabPageAdvVentil.Image = My.Resources.Resources.ventilconvettore_impianto_24
        Me.TabPageAdvVentil.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdvVentil, "TabPageAdvVentil")
        Me.TabPageAdvVentil.Name = "TabPageAdvVentil"
        Me.TabPageAdvVentil.ShowCloseButton = True
        Me.TabPageAdvVentil.Tag = "11"
        Me.TabPageAdvVentil.ThemesEnabled = False
        '
        'TabPageAdv_Curve
        '
        Me.TabPageAdv_Curve.Image = My.Resources.Resources.tubo_curva_24
        Me.TabPageAdv_Curve.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_Curve, "TabPageAdv_Curve")
        Me.TabPageAdv_Curve.Name = "TabPageAdv_Curve"
        Me.TabPageAdv_Curve.ShowCloseButton = True
        Me.TabPageAdv_Curve.Tag = "3"
        Me.TabPageAdv_Curve.ThemesEnabled = False
        '
        'TabPageAdv_valvole
        '
        Me.TabPageAdv_valvole.Image = My.Resources.Resources.valvola_impianto_24
        Me.TabPageAdv_valvole.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_valvole, "TabPageAdv_valvole")
        Me.TabPageAdv_valvole.Name = "TabPageAdv_valvole"
        Me.TabPageAdv_valvole.ShowCloseButton = True
        Me.TabPageAdv_valvole.Tag = "6"
        Me.TabPageAdv_valvole.ThemesEnabled = False
        '
        'TabPageAdvRubinetti
        '
        Me.TabPageAdvRubinetti.Image = My.Resources.Resources.rubinetto_impianto_24
        Me.TabPageAdvRubinetti.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdvRubinetti, "TabPageAdvRubinetti")
        Me.TabPageAdvRubinetti.Name = "TabPageAdvRubinetti"
        Me.TabPageAdvRubinetti.ShowCloseButton = True
        Me.TabPageAdvRubinetti.Tag = "5"
        Me.TabPageAdvRubinetti.ThemesEnabled = False
        '
        'TabPageAdv_Valv_Term
        '
        Me.TabPageAdv_Valv_Term.Image = My.Resources.Resources.detentore_24
        Me.TabPageAdv_Valv_Term.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_Valv_Term, "TabPageAdv_Valv_Term")
        Me.TabPageAdv_Valv_Term.Name = "TabPageAdv_Valv_Term"
        Me.TabPageAdv_Valv_Term.ShowCloseButton = True
        Me.TabPageAdv_Valv_Term.Tag = "13"
        Me.TabPageAdv_Valv_Term.ThemesEnabled = False
        '
        'TabPageAdv_Ripa
        '
        Me.TabPageAdv_Ripa.Image = Nothing
        Me.TabPageAdv_Ripa.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabPageAdv_Ripa, "TabPageAdv_Ripa")
        Me.TabPageAdv_Ripa.Name = "TabPageAdv_Ripa"
        Me.TabPageAdv_Ripa.ShowCloseButton = True
        Me.TabPageAdv_Ripa.Tag = "12"
        Me.TabPageAdv_Ripa.ThemesEnabled = False
        '
        'TabControlAdv2
        '
        Me.TabControlAdv2.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.AdjustTopGap = 1
        resources.ApplyResources(Me.TabControlAdv2, "TabControlAdv2")
        Me.TabControlAdv2.BeforeTouchSize = New System.Drawing.Size(222, 564)
        Me.TabControlAdv2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv2.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseTabOnMiddleClick = False
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_Gen)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_Radiatori)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_Pannelli)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdvVentil)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_Coll)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_Tubi)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_T)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_Curve)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_valvole)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdvRubinetti)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_Valv_Term)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_Ripa)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv_ValvDet)
        Me.TabControlAdv2.FixedSingleBorderColor = System.Drawing.Color.White
        Me.TabControlAdv2.FocusOnTabClick = False
        Me.TabControlAdv2.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv2.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.Name = "TabControlAdv2"
        Me.TabControlAdv2.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv2.ShowSeparator = False
        Me.TabControlAdv2.SizeMode = Syncfusion.Windows.Forms.Tools.TabSizeMode.Fixed
        Me.TabControlAdv2.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv2.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv2.ThemeName = "TabRendererMetro"
        Me.TabControlAdv2.ThemesEnabled = True
        Me.TabControlAdv2.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        Me.TabControlAdv2.ThemeStyle.TabStyle.ActiveBorderColor = System.Drawing.Color.White
        '
        'TabPageAdv_ValvDet
        '
        Me.TabPageAdv_ValvDet.Image = Nothing
        Me.TabPageAdv_ValvDet.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv_ValvDet, "TabPageAdv_ValvDet")
        Me.TabPageAdv_ValvDet.Name = "TabPageAdv_ValvDet"
        Me.TabPageAdv_ValvDet.ShowCloseButton = True
        Me.TabPageAdv_ValvDet.Tag = "8"
        Me.TabPageAdv_ValvDet.ThemesEnabled = True
        '
        'PanelScelta
        '
        Me.PanelScelta.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelScelta.Controls.Add(Me.TabControlAdv2)
        resources.ApplyResources(Me.PanelScelta, "PanelScelta")
        Me.PanelScelta.Name = "PanelScelta"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabCollettori, 1, 26)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabRipartitori, 1, 24)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabValvoleRadiatori, 1, 22)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabDetentori, 1, 20)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabValvole, 1, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabT, 1, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabRubinetti, 1, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabCurve, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabVentilconvettori, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabPannelli, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabRadiatori, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabTubi, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabGeneratori, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelGeneratori, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelCollettori, 1, 25)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelTubi, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel1Ripa, 1, 23)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelRadiatori, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelTermo, 1, 21)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelPannelli, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelDet, 1, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelVentil, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelValvole, 1, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelCurve, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelT, 1, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabelRubinetti, 1, 13)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'pnlTabCollettori
        '
        Me.pnlTabCollettori.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabCollettori, "pnlTabCollettori")
        Me.pnlTabCollettori.Name = "pnlTabCollettori"
        '
        'pnlTabRipartitori
        '
        Me.pnlTabRipartitori.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabRipartitori, "pnlTabRipartitori")
        Me.pnlTabRipartitori.Name = "pnlTabRipartitori"
        '
        'pnlTabValvoleRadiatori
        '
        Me.pnlTabValvoleRadiatori.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabValvoleRadiatori, "pnlTabValvoleRadiatori")
        Me.pnlTabValvoleRadiatori.Name = "pnlTabValvoleRadiatori"
        '
        'pnlTabDetentori
        '
        Me.pnlTabDetentori.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabDetentori, "pnlTabDetentori")
        Me.pnlTabDetentori.Name = "pnlTabDetentori"
        '
        'pnlTabValvole
        '
        Me.pnlTabValvole.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabValvole, "pnlTabValvole")
        Me.pnlTabValvole.Name = "pnlTabValvole"
        '
        'pnlTabT
        '
        Me.pnlTabT.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabT, "pnlTabT")
        Me.pnlTabT.Name = "pnlTabT"
        '
        'pnlTabRubinetti
        '
        Me.pnlTabRubinetti.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabRubinetti, "pnlTabRubinetti")
        Me.pnlTabRubinetti.Name = "pnlTabRubinetti"
        '
        'pnlTabCurve
        '
        Me.pnlTabCurve.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabCurve, "pnlTabCurve")
        Me.pnlTabCurve.Name = "pnlTabCurve"
        '
        'pnlTabVentilconvettori
        '
        Me.pnlTabVentilconvettori.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabVentilconvettori, "pnlTabVentilconvettori")
        Me.pnlTabVentilconvettori.Name = "pnlTabVentilconvettori"
        '
        'pnlTabPannelli
        '
        Me.pnlTabPannelli.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabPannelli, "pnlTabPannelli")
        Me.pnlTabPannelli.Name = "pnlTabPannelli"
        '
        'pnlTabRadiatori
        '
        Me.pnlTabRadiatori.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabRadiatori, "pnlTabRadiatori")
        Me.pnlTabRadiatori.Name = "pnlTabRadiatori"
        '
        'pnlTabTubi
        '
        Me.pnlTabTubi.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabTubi, "pnlTabTubi")
        Me.pnlTabTubi.Name = "pnlTabTubi"
        '
        'pnlTabGeneratori
        '
        Me.pnlTabGeneratori.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.pnlTabGeneratori, "pnlTabGeneratori")
        Me.pnlTabGeneratori.Name = "pnlTabGeneratori"
        '
        'LinkLabelGeneratori
        '
        Me.LinkLabelGeneratori.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelGeneratori.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelGeneratori.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelGeneratori, "LinkLabelGeneratori")
        Me.LinkLabelGeneratori.FocusCuesEnabled = False
        Me.LinkLabelGeneratori.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelGeneratori.Name = "LinkLabelGeneratori"
        Me.LinkLabelGeneratori.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelCollettori
        '
        Me.LinkLabelCollettori.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelCollettori.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelCollettori.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelCollettori, "LinkLabelCollettori")
        Me.LinkLabelCollettori.FocusCuesEnabled = False
        Me.LinkLabelCollettori.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelCollettori.Name = "LinkLabelCollettori"
        Me.LinkLabelCollettori.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelTubi
        '
        Me.LinkLabelTubi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelTubi.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelTubi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelTubi, "LinkLabelTubi")
        Me.LinkLabelTubi.FocusCuesEnabled = False
        Me.LinkLabelTubi.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelTubi.Name = "LinkLabelTubi"
        Me.LinkLabelTubi.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabel1Ripa
        '
        Me.LinkLabel1Ripa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabel1Ripa.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabel1Ripa.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabel1Ripa, "LinkLabel1Ripa")
        Me.LinkLabel1Ripa.FocusCuesEnabled = False
        Me.LinkLabel1Ripa.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabel1Ripa.Name = "LinkLabel1Ripa"
        Me.LinkLabel1Ripa.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelRadiatori
        '
        Me.LinkLabelRadiatori.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelRadiatori.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelRadiatori.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelRadiatori, "LinkLabelRadiatori")
        Me.LinkLabelRadiatori.FocusCuesEnabled = False
        Me.LinkLabelRadiatori.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelRadiatori.Name = "LinkLabelRadiatori"
        Me.LinkLabelRadiatori.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelTermo
        '
        Me.LinkLabelTermo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelTermo.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelTermo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelTermo, "LinkLabelTermo")
        Me.LinkLabelTermo.FocusCuesEnabled = False
        Me.LinkLabelTermo.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelTermo.Name = "LinkLabelTermo"
        Me.LinkLabelTermo.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelPannelli
        '
        Me.LinkLabelPannelli.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelPannelli.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelPannelli.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelPannelli, "LinkLabelPannelli")
        Me.LinkLabelPannelli.FocusCuesEnabled = False
        Me.LinkLabelPannelli.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelPannelli.Name = "LinkLabelPannelli"
        Me.LinkLabelPannelli.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelDet
        '
        Me.LinkLabelDet.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelDet.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelDet.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelDet, "LinkLabelDet")
        Me.LinkLabelDet.FocusCuesEnabled = False
        Me.LinkLabelDet.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelDet.Name = "LinkLabelDet"
        Me.LinkLabelDet.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelVentil
        '
        Me.LinkLabelVentil.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelVentil.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelVentil.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelVentil, "LinkLabelVentil")
        Me.LinkLabelVentil.FocusCuesEnabled = False
        Me.LinkLabelVentil.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelVentil.Name = "LinkLabelVentil"
        Me.LinkLabelVentil.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelValvole
        '
        Me.LinkLabelValvole.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelValvole.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelValvole.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelValvole, "LinkLabelValvole")
        Me.LinkLabelValvole.FocusCuesEnabled = False
        Me.LinkLabelValvole.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelValvole.Name = "LinkLabelValvole"
        Me.LinkLabelValvole.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelCurve
        '
        Me.LinkLabelCurve.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelCurve.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelCurve.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelCurve, "LinkLabelCurve")
        Me.LinkLabelCurve.FocusCuesEnabled = False
        Me.LinkLabelCurve.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelCurve.Name = "LinkLabelCurve"
        Me.LinkLabelCurve.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelT
        '
        Me.LinkLabelT.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelT.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelT.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelT, "LinkLabelT")
        Me.LinkLabelT.FocusCuesEnabled = False
        Me.LinkLabelT.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelT.Name = "LinkLabelT"
        Me.LinkLabelT.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinkLabelRubinetti
        '
        Me.LinkLabelRubinetti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LinkLabelRubinetti.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.LinkLabelRubinetti.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LinkLabelRubinetti, "LinkLabelRubinetti")
        Me.LinkLabelRubinetti.FocusCuesEnabled = False
        Me.LinkLabelRubinetti.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.LinkLabelRubinetti.Name = "LinkLabelRubinetti"
        Me.LinkLabelRubinetti.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Controls.Add(Me.CtrMasterTabella1)
        Me.PanelMain.Name = "PanelMain"
        '
        'CtrMasterTabella1
        '
        Me.CtrMasterTabella1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrMasterTabella1, "CtrMasterTabella1")
        Me.CtrMasterTabella1.Name = "CtrMasterTabella1"
        Me.CtrMasterTabella1.Tabella = TERMOLOG.e_TABELLA.generatore
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNuovo.FocusCuesEnabled = False
        Me.btnNuovo.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnNuovo.HoverImage = My.Resources.Resources.aggiungiConTesto_hover
        Me.btnNuovo.Image = My.Resources.Resources.aggiungiConTesto
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'PanelCerca
        '
        Me.PanelCerca.Controls.Add(Me.Panel2)
        Me.PanelCerca.Controls.Add(Me.txtRicerca)
        Me.PanelCerca.Controls.Add(Me.lblRicerca)
        Me.PanelCerca.Controls.Add(Me.btnSeleziona)
        resources.ApplyResources(Me.PanelCerca, "PanelCerca")
        Me.PanelCerca.Name = "PanelCerca"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Name = "Panel2"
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
        'btnSeleziona
        '
        Me.btnSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSeleziona, "btnSeleziona")
        Me.btnSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnOK.FocusCuesEnabled = False
        Me.btnOK.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnAnnulla.FocusCuesEnabled = False
        Me.btnAnnulla.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frmView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnNuovo)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelScelta)
        Me.Controls.Add(Me.PanelCerca)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmView"
        Me.ShowMinimizeBox = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ComboBoxBarItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv2.ResumeLayout(False)
        Me.PanelScelta.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelCerca.ResumeLayout(False)
        Me.PanelCerca.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarItem1 As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents TabPageAdv_Gen As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_Coll As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_Tubi As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_Radiatori As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_T As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents DropDownBarItem1 As Syncfusion.Windows.Forms.Tools.XPMenus.DropDownBarItem
    Friend WithEvents BarItem2 As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents ParentBarItem1 As Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem
    Friend WithEvents ComboBoxBarItem1 As Syncfusion.Windows.Forms.Tools.XPMenus.ComboBoxBarItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabControlAdv2 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv_Pannelli As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_valvole As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdvRubinetti As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_Curve As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents TabPageAdvVentil As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_Ripa As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv_Valv_Term As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents PanelScelta As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents CtrMasterTabella1 As TERMOLOG.Impianti.ctrTabellaArchivio
    Friend WithEvents PanelCerca As System.Windows.Forms.Panel
    Friend WithEvents LinkLabelRadiatori As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelTubi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelGeneratori As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelPannelli As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabel1Ripa As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelTermo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelDet As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelValvole As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelT As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelRubinetti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelCurve As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelVentil As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LinkLabelCollettori As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TabPageAdv_ValvDet As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents btnSeleziona As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtRicerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblRicerca As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlTabCollettori As System.Windows.Forms.Panel
    Friend WithEvents pnlTabRipartitori As System.Windows.Forms.Panel
    Friend WithEvents pnlTabValvoleRadiatori As System.Windows.Forms.Panel
    Friend WithEvents pnlTabDetentori As System.Windows.Forms.Panel
    Friend WithEvents pnlTabValvole As System.Windows.Forms.Panel
    Friend WithEvents pnlTabT As System.Windows.Forms.Panel
    Friend WithEvents pnlTabRubinetti As System.Windows.Forms.Panel
    Friend WithEvents pnlTabCurve As System.Windows.Forms.Panel
    Friend WithEvents pnlTabVentilconvettori As System.Windows.Forms.Panel
    Friend WithEvents pnlTabPannelli As System.Windows.Forms.Panel
    Friend WithEvents pnlTabRadiatori As System.Windows.Forms.Panel
    Friend WithEvents pnlTabTubi As System.Windows.Forms.Panel
    Friend WithEvents pnlTabGeneratori As System.Windows.Forms.Panel
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
