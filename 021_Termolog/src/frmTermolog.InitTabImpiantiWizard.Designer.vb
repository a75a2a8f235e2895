Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTermolog))
        Me.btnInvolucro_Computo.Name = "btnInvolucro_Computo"
        Me.btnInvolucro_Computo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Computo, "btnInvolucro_Computo")
        Me.btnInvolucro_EsportaDisegno.AutoExpandOnClick = True
        Me.btnInvolucro_EsportaDisegno.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_EsportaDisegno.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_EsportaDisegno.Name = "btnInvolucro_EsportaDisegno"
        Me.btnInvolucro_EsportaDisegno.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_EsportaDisegno_DWG, Me.btnInvolucro_EsportaDisegno_SezioneDWG, Me.btnInvolucro_EsportaDisegno_IFC})
        Me.btnInvolucro_EsportaDisegno.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_EsportaDisegno, "btnInvolucro_EsportaDisegno")
        Me.btnInvolucro_EsportaDisegno_DWG.Name = "btnInvolucro_EsportaDisegno_DWG"
        resources.ApplyResources(Me.btnInvolucro_EsportaDisegno_DWG, "btnInvolucro_EsportaDisegno_DWG")
        Me.btnInvolucro_EsportaDisegno_SezioneDWG.Name = "btnInvolucro_EsportaDisegno_SezioneDWG"
        resources.ApplyResources(Me.btnInvolucro_EsportaDisegno_SezioneDWG, "btnInvolucro_EsportaDisegno_SezioneDWG")
        Me.btnInvolucro_EsportaDisegno_IFC.Name = "btnInvolucro_EsportaDisegno_IFC"
        resources.ApplyResources(Me.btnInvolucro_EsportaDisegno_IFC, "btnInvolucro_EsportaDisegno_IFC")
        Me.btnInvolucroIG_Sostituisci.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucroIG_Sostituisci.Name = "btnInvolucroIG_Sostituisci"
        Me.btnInvolucroIG_Sostituisci.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucroIG_Sostituisci, "btnInvolucroIG_Sostituisci")
        Me.btnInvolucro_Orienta.Name = "btnInvolucro_Orienta"
        Me.btnInvolucro_Orienta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Orienta, "btnInvolucro_Orienta")
        Me.btnInvolucro_Misura.Name = "btnInvolucro_Misura"
        Me.btnInvolucro_Misura.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Misura, "btnInvolucro_Misura")
        Me.btnZone_Nuova_Grafica.Name = "btnZone_Nuova_Grafica"
        resources.ApplyResources(Me.btnZone_Nuova_Grafica, "btnZone_Nuova_Grafica")
        Me.btnZone_Nuova_Tabellare.Name = "btnZone_Nuova_Tabellare"
        Me.btnZone_Nuova_Tabellare.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.btnZone_Nuova_Tabellare_1, Me.btnZone_Nuova_Tabellare_2, Me.btnZone_Nuova_Tabellare_3, Me.btnZone_Nuova_Tabellare_4})
        resources.ApplyResources(Me.btnZone_Nuova_Tabellare, "btnZone_Nuova_Tabellare")
        Me.LabelItem1.DividerStyle = True
        Me.LabelItem1.FontBold = True
        Me.LabelItem1.ForeColor = System.Drawing.Color.Gray
        Me.LabelItem1.Name = "LabelItem1"
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        Me.btnZone_Nuova_Tabellare_1.Name = "btnZone_Nuova_Tabellare_1"
        resources.ApplyResources(Me.btnZone_Nuova_Tabellare_1, "btnZone_Nuova_Tabellare_1")
        Me.btnZone_Nuova_Tabellare_2.Name = "btnZone_Nuova_Tabellare_2"
        resources.ApplyResources(Me.btnZone_Nuova_Tabellare_2, "btnZone_Nuova_Tabellare_2")
        Me.btnZone_Nuova_Tabellare_3.Name = "btnZone_Nuova_Tabellare_3"
        resources.ApplyResources(Me.btnZone_Nuova_Tabellare_3, "btnZone_Nuova_Tabellare_3")
        Me.btnZone_Nuova_Tabellare_4.Name = "btnZone_Nuova_Tabellare_4"
        resources.ApplyResources(Me.btnZone_Nuova_Tabellare_4, "btnZone_Nuova_Tabellare_4")
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.OliveDrab)
        Me.ButtonItem22.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        resources.ApplyResources(Me.ButtonItem22, "ButtonItem22")
        Me.ButtonItem22.ForeColor = System.Drawing.Color.Black
        Me.ButtonItem22.Name = "ButtonItem22"
        Me.PanelWizard_Top.BackColor = System.Drawing.Color.White
        Me.PanelWizard_Top.Controls.Add(Me.PanelWizardTop)
        Me.PanelWizard_Top.Controls.Add(Me.PanelWizard_Next)
        Me.PanelWizard_Top.Controls.Add(Me.PanelWizard_Previous)
        Me.PanelWizard_Top.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PanelWizard_Top, "PanelWizard_Top")
        Me.PanelWizard_Top.Name = "PanelWizard_Top"
        Me.PanelWizardTop.BackColor = System.Drawing.Color.White
        Me.PanelWizardTop.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelWizardTop.BackgroundStyle.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelWizardTop.BackgroundStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        resources.ApplyResources(Me.PanelWizardTop, "PanelWizardTop")
        Me.PanelWizardTop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.PanelWizardTop.Name = "PanelWizardTop"
        Me.SuperTooltip1.SetSuperTooltip(Me.PanelWizardTop, New DevComponents.DotNetBar.SuperTooltipInfo(resources.GetString("PanelWizardTop.SuperTooltip"), resources.GetString("PanelWizardTop.SuperTooltip1"), resources.GetString("PanelWizardTop.SuperTooltip2"), CType(resources.GetObject("PanelWizardTop.SuperTooltip3"), System.Drawing.Image), CType(resources.GetObject("PanelWizardTop.SuperTooltip4"), System.Drawing.Image), CType(resources.GetObject("PanelWizardTop.SuperTooltip5"), DevComponents.DotNetBar.eTooltipColor), CType(resources.GetObject("PanelWizardTop.SuperTooltip6"), Boolean), CType(resources.GetObject("PanelWizardTop.SuperTooltip7"), Boolean), CType(resources.GetObject("PanelWizardTop.SuperTooltip8"), System.Drawing.Size)))
        Me.PanelWizardTop.TextAlignment = System.Drawing.StringAlignment.Center
        Me.PanelWizard_Next.BackColor = System.Drawing.Color.White
        Me.PanelWizard_Next.BackgroundImage = My.Resources.Resources.AVANTI_2
        resources.ApplyResources(Me.PanelWizard_Next, "PanelWizard_Next")
        Me.PanelWizard_Next.Name = "PanelWizard_Next"
        Me.PanelWizard_Previous.BackColor = System.Drawing.Color.White
        Me.PanelWizard_Previous.BackgroundImage = My.Resources.Resources.INDIETRO_2
        resources.ApplyResources(Me.PanelWizard_Previous, "PanelWizard_Previous")
        Me.PanelWizard_Previous.Name = "PanelWizard_Previous"
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX7, "LabelX7")
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.PaddingLeft = Me.nrUIRisultati
        Me.LabelX7.PaddingRight = Me.nrUIRisultati
        Me.LabelX7.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX7.WordWrap = True
        Me.ReflectionImage1.BackColor = System.Drawing.Color.Transparent
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = My.Resources.Resources.lampadina
        resources.ApplyResources(Me.ReflectionImage1, "ReflectionImage1")
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        resources.ApplyResources(Me.SuperTooltip1, "SuperTooltip1")
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Sismabonus.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Sismabonus.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Sismabonus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Sismabonus.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Sismabonus, "RibbonBarConfronta_Sismabonus")
        Me.RibbonBarConfronta_Sismabonus.DragDropSupport = True
        Me.RibbonBarConfronta_Sismabonus.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Sismabonus.Name = "RibbonBarConfronta_Sismabonus"
        Me.RibbonBarConfronta_Sismabonus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarConfronta_Sismabonus.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Sismabonus.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.PanelAPE, "PanelAPE")
        Me.PanelAPE.Controls.Add(Me.ItemPanel2)
        Me.PanelAPE.Controls.Add(Me.ItemPanel1)
        Me.PanelAPE.Controls.Add(Me.ItemPanel4)
        Me.PanelAPE.Name = "PanelAPE"
        Me.ItemPanel2.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel2.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ItemPanel2, "ItemPanel2")
        Me.ItemPanel2.DragDropSupport = True
        Me.ItemPanel2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel2.Name = "ItemPanel2"
        resources.ApplyResources(Me.ItemPanel1, "ItemPanel1")
        Me.ItemPanel1.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        Me.ItemPanel1.DragDropSupport = True
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.txtStampaAPECerca})
        Me.ItemPanel1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel1.Name = "ItemPanel1"
        Me.txtStampaAPECerca.Name = "txtStampaAPECerca"
        Me.txtStampaAPECerca.TextBoxWidth = 290
        resources.ApplyResources(Me.txtStampaAPECerca, "txtStampaAPECerca")
        Me.txtStampaAPECerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtStampaAPECerca.WatermarkColor = System.Drawing.SystemColors.GrayText
        Me.txtStampaAPECerca.WatermarkFont = New System.Drawing.Font("Segoe UI", 8.25!)
        resources.ApplyResources(Me.ItemPanel4, "ItemPanel4")
        Me.ItemPanel4.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel4.ContainerControlProcessDialogKey = True
        Me.ItemPanel4.DragDropSupport = True
        Me.ItemPanel4.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer17})
        Me.ItemPanel4.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel4.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel4.Name = "ItemPanel4"
        Me.ItemContainer17.BackgroundStyle.BackColor = System.Drawing.Color.Black
        Me.ItemContainer17.BackgroundStyle.BackColor2 = System.Drawing.Color.Black
        Me.ItemContainer17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer17.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.ItemContainer17.Name = "ItemContainer17"
        Me.ItemContainer17.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFloatStampa})
        Me.ItemContainer17.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnFloatStampa.ForeColor = System.Drawing.Color.White
        Me.btnFloatStampa.Name = "btnFloatStampa"
        resources.ApplyResources(Me.btnFloatStampa, "btnFloatStampa")
        resources.ApplyResources(Me.ItemPanelHelp, "ItemPanelHelp")
        Me.ItemPanelHelp.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanelHelp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanelHelp.ContainerControlProcessDialogKey = True
        Me.ItemPanelHelp.DragDropSupport = True
        Me.ItemPanelHelp.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanelHelp.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanelHelp.Name = "ItemPanelHelp"
        Me.PanelImpianti.BackColor = System.Drawing.Color.White
        Me.PanelImpianti.Controls.Add(Me.TabControlImpianti)
        resources.ApplyResources(Me.PanelImpianti, "PanelImpianti")
        Me.PanelImpianti.Name = "PanelImpianti"
        Me.TabControlImpianti.ActiveTabColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.TabControlImpianti, "TabControlImpianti")
        Me.TabControlImpianti.ActiveTabForeColor = System.Drawing.Color.White
        Me.TabControlImpianti.AdjustTopGap = 5
        Me.TabControlImpianti.BeforeTouchSize = New System.Drawing.Size(1546, 578)
        Me.TabControlImpianti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlImpianti.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlImpianti.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlImpianti.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlImpianti.CloseTabOnMiddleClick = False
        Me.TabControlImpianti.Controls.Add(Me.TabH)
        Me.TabControlImpianti.Controls.Add(Me.TabW)
        Me.TabControlImpianti.Controls.Add(Me.TabLT)
        Me.TabControlImpianti.Controls.Add(Me.TabS)
        Me.TabControlImpianti.Controls.Add(Me.TabC)
        Me.TabControlImpianti.Controls.Add(Me.TabG)
        Me.TabControlImpianti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabControlImpianti.FocusOnTabClick = False
        Me.TabControlImpianti.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.TabControlImpianti.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlImpianti.Name = "TabControlImpianti"
        Me.TabControlImpianti.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlImpianti.ShowSeparator = True
        Me.TabControlImpianti.TabPanelBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.TabControlImpianti.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlImpianti.ThemeName = "TabRendererMetro"
        Me.TabControlImpianti.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        Me.TabControlImpianti.ThemeStyle.TabStyle.ActiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TabControlImpianti.ThemeStyle.TabStyle.InactiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TabH.ForeColor = System.Drawing.Color.Black
        Me.TabH.Image = My.Resources.Resources.schema_H
        Me.TabH.ImageSize = New System.Drawing.Size(28, 36)
        resources.ApplyResources(Me.TabH, "TabH")
        Me.TabH.Name = "TabH"
        Me.TabH.ShowCloseButton = True
        Me.TabH.TabBackColor = System.Drawing.Color.White
        Me.TabH.ThemesEnabled = False
        Me.TabW.Controls.Add(Me.PanelImpianto_W)
        Me.TabW.Image = Nothing
        Me.TabW.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabW, "TabW")
        Me.TabW.Name = "TabW"
        Me.TabW.ShowCloseButton = True
        Me.TabW.ThemesEnabled = False
        resources.ApplyResources(Me.PanelImpianto_W, "PanelImpianto_W")
        Me.PanelImpianto_W.Name = "PanelImpianto_W"
        Me.TabLT.Image = Nothing
        Me.TabLT.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabLT, "TabLT")
        Me.TabLT.Name = "TabLT"
        Me.TabLT.ShowCloseButton = True
        Me.TabLT.ThemesEnabled = False
        Me.TabS.Image = Nothing
        Me.TabS.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabS, "TabS")
        Me.TabS.Name = "TabS"
        Me.TabS.ShowCloseButton = True
        Me.TabS.ThemesEnabled = False
        Me.TabC.Image = My.Resources.Resources.schema_C
        Me.TabC.ImageSize = New System.Drawing.Size(36, 36)
        resources.ApplyResources(Me.TabC, "TabC")
        Me.TabC.Name = "TabC"
        Me.TabC.ShowCloseButton = True
        Me.TabC.TabBackColor = System.Drawing.Color.White
        Me.TabC.ThemesEnabled = False
        Me.TabG.Image = Nothing
        Me.TabG.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabG, "TabG")
        Me.TabG.Name = "TabG"
        Me.TabG.ShowCloseButton = True
        Me.TabG.ThemesEnabled = False
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BottomLeftCornerSize = 0
        Me.BottomRightCornerSize = 0
        Me.Controls.Add(Me.superTabControl1)
        Me.Controls.Add(Me.PanelImpianti)
        Me.Controls.Add(Me.ItemPanelHelp)
        Me.Controls.Add(Me.PanelAPE)
        Me.Controls.Add(Me.PanelWizard_Top)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.EnableGlass = False
        Me.FlattenMDIBorder = False
        Me.KeyPreview = True
        Me.Name = "frmTermolog"
        Me.TopLeftCornerSize = 0
        Me.TopRightCornerSize = 0
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.superTabControl1.ResumeLayout(False)
        Me.superTabControlPanel1.ResumeLayout(False)
        Me.panelExFolderRecenti.ResumeLayout(False)
        Me.panelExFileRecenti.ResumeLayout(False)
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanelRelazione.ResumeLayout(False)
        Me.RibbonPanelInvolucro.ResumeLayout(False)
        Me.RibbonPanelStrutture.ResumeLayout(False)
        Me.RibbonPanelImpianti.ResumeLayout(False)
        Me.RibbonPanelConfronta.ResumeLayout(False)
        Me.RibbonPanelCalcolo.ResumeLayout(False)
        Me.RibbonPanelVerifiche.ResumeLayout(False)
        Me.RibbonPanelStampa.ResumeLayout(False)
        Me.RibbonPanelCAM.ResumeLayout(False)
        Me.RibbonPanelBollette.ResumeLayout(False)
        Me.RibbonPanelZone.ResumeLayout(False)
        Me.PanelWizard_Top.ResumeLayout(False)
        Me.PanelAPE.ResumeLayout(False)
        Me.PanelImpianti.ResumeLayout(False)
        CType(Me.TabControlImpianti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlImpianti.ResumeLayout(False)
        Me.TabW.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
