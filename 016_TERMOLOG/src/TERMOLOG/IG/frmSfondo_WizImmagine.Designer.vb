Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSfondo_WizImmagine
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSfondo_WizImmagine))
    Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
    Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
    Me.Panel5 = New System.Windows.Forms.Panel()
    Me.pctImmagine = New System.Windows.Forms.PictureBox()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.Panel3 = New System.Windows.Forms.Panel()
    Me.chkNonCancellareSfondoPresente = New System.Windows.Forms.CheckBox()
    Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
    Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
    Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
    Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
    Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
    Me.btnApri = New System.Windows.Forms.ToolStripButton()
    Me.btnModifica = New System.Windows.Forms.ToolStripButton()
    Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.btnRuota = New System.Windows.Forms.ToolStripButton()
    Me.btnCrop = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
    Me.btnBrightSu = New System.Windows.Forms.ToolStripButton()
    Me.btnBrightGiu = New System.Windows.Forms.ToolStripButton()
    Me.btnContrSu = New System.Windows.Forms.ToolStripButton()
    Me.btnContrGiu = New System.Windows.Forms.ToolStripButton()
    Me.btnFiltroInverti = New System.Windows.Forms.ToolStripButton()
    Me.btnFiltroBlur = New System.Windows.Forms.ToolStripButton()
    Me.btnDesaturaSu = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
    Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
    Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage()
    Me.PanelAnteprima = New System.Windows.Forms.Panel()
    Me.pctAnteprima = New System.Windows.Forms.PictureBox()
    Me.PanelSfondoAltroLivello = New System.Windows.Forms.Panel()
    Me.chkCalibra = New System.Windows.Forms.CheckBox()
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.btnUp = New System.Windows.Forms.ToolStripButton()
    Me.btnDown = New System.Windows.Forms.ToolStripButton()
    Me.btnLeft = New System.Windows.Forms.ToolStripButton()
    Me.btnRight = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
    Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
    Me.txtSpostaDi = New System.Windows.Forms.ToolStripTextBox()
    Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Wizard1.SuspendLayout()
    Me.WizardPage1.SuspendLayout()
    Me.Panel5.SuspendLayout()
    CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel3.SuspendLayout()
    Me.ToolStrip2.SuspendLayout()
    Me.WizardPage2.SuspendLayout()
    Me.PanelAnteprima.SuspendLayout()
    CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PanelSfondoAltroLivello.SuspendLayout()
    Me.ToolStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Wizard1
    '
    resources.ApplyResources(Me.Wizard1, "Wizard1")
    Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Wizard1.FinishButtonTabIndex = 3
    '
    '
    '
    Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
    Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
    Me.Wizard1.FooterStyle.BorderBottomWidth = 1
    Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
    Me.Wizard1.FooterStyle.BorderLeftWidth = 1
    Me.Wizard1.FooterStyle.BorderRightWidth = 1
    Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
    Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
    Me.Wizard1.FooterStyle.BorderTopWidth = 1
    Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
    Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
    Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.Wizard1.HeaderDescriptionIndent = 16
    Me.Wizard1.HeaderImageVisible = False
    '
    '
    '
    Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
    Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
    Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
    Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
    Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
    Me.Wizard1.HeaderStyle.BorderRightWidth = 1
    Me.Wizard1.HeaderStyle.BorderTopWidth = 1
    Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
    Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.Wizard1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
    Me.Wizard1.Name = "Wizard1"
    Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage2})
    '
    'WizardPage1
    '
    resources.ApplyResources(Me.WizardPage1, "WizardPage1")
    Me.WizardPage1.AntiAlias = False
    '
    '
    '
    Me.WizardPage1.BackColor = System.Drawing.Color.White
    Me.WizardPage1.Controls.Add(Me.Panel5)
    Me.WizardPage1.Name = "WizardPage1"
    Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'Panel5
    '
    Me.Panel5.Controls.Add(Me.pctImmagine)
    Me.Panel5.Controls.Add(Me.Panel2)
    Me.Panel5.Controls.Add(Me.Panel3)
    Me.Panel5.Controls.Add(Me.ToolStrip2)
    resources.ApplyResources(Me.Panel5, "Panel5")
    Me.Panel5.Name = "Panel5"
    '
    'pctImmagine
    '
    Me.pctImmagine.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.pctImmagine, "pctImmagine")
    Me.pctImmagine.Name = "pctImmagine"
    Me.pctImmagine.TabStop = False
    '
    'Panel2
    '
    resources.ApplyResources(Me.Panel2, "Panel2")
    Me.Panel2.Name = "Panel2"
    '
    'Panel3
    '
    Me.Panel3.BackColor = System.Drawing.Color.White
    Me.Panel3.Controls.Add(Me.chkNonCancellareSfondoPresente)
    Me.Panel3.Controls.Add(Me.ButtonX1)
    Me.Panel3.Controls.Add(Me.ButtonX2)
    Me.Panel3.Controls.Add(Me.ButtonX3)
    Me.Panel3.Controls.Add(Me.Line1)
    resources.ApplyResources(Me.Panel3, "Panel3")
    Me.Panel3.ForeColor = System.Drawing.Color.Silver
    Me.Panel3.Name = "Panel3"
    '
    'chkNonCancellareSfondoPresente
    '
    resources.ApplyResources(Me.chkNonCancellareSfondoPresente, "chkNonCancellareSfondoPresente")
    Me.chkNonCancellareSfondoPresente.ForeColor = System.Drawing.Color.Black
    Me.chkNonCancellareSfondoPresente.Name = "chkNonCancellareSfondoPresente"
    Me.chkNonCancellareSfondoPresente.UseVisualStyleBackColor = True
    '
    'ButtonX1
    '
    Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
    Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
    resources.ApplyResources(Me.ButtonX1, "ButtonX1")
    Me.ButtonX1.Name = "ButtonX1"
    Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    '
    'ButtonX2
    '
    Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
    Me.ButtonX2.Cursor = System.Windows.Forms.Cursors.Hand
    resources.ApplyResources(Me.ButtonX2, "ButtonX2")
    Me.ButtonX2.Name = "ButtonX2"
    Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    '
    'ButtonX3
    '
    Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
    Me.ButtonX3.Cursor = System.Windows.Forms.Cursors.Hand
    resources.ApplyResources(Me.ButtonX3, "ButtonX3")
    Me.ButtonX3.Name = "ButtonX3"
    Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    '
    'Line1
    '
    resources.ApplyResources(Me.Line1, "Line1")
    Me.Line1.Name = "Line1"
    '
    'ToolStrip2
    '
    resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
    Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnApri, Me.btnModifica, Me.btnDuplica, Me.ToolStripSeparator1, Me.btnRuota, Me.btnCrop, Me.ToolStripSeparator3, Me.btnBrightSu, Me.btnBrightGiu, Me.btnContrSu, Me.btnContrGiu, Me.btnFiltroInverti, Me.btnFiltroBlur, Me.btnDesaturaSu, Me.ToolStripSeparator4, Me.btnRefresh})
    Me.ToolStrip2.Name = "ToolStrip2"
    '
    'btnApri
    '
    Me.btnApri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btnApri.Image = My.Resources.apri_16
    resources.ApplyResources(Me.btnApri, "btnApri")
    Me.btnApri.Name = "btnApri"
    '
    'btnModifica
    '
    Me.btnModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnModifica, "btnModifica")
    Me.btnModifica.Name = "btnModifica"
    '
    'btnDuplica
    '
    Me.btnDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btnDuplica.Image = My.Resources.duplica_
    resources.ApplyResources(Me.btnDuplica, "btnDuplica")
    Me.btnDuplica.Name = "btnDuplica"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
    '
    'btnRuota
    '
    Me.btnRuota.CheckOnClick = True
    Me.btnRuota.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnRuota, "btnRuota")
    Me.btnRuota.Name = "btnRuota"
    '
    'btnCrop
    '
    Me.btnCrop.CheckOnClick = True
    Me.btnCrop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnCrop, "btnCrop")
    Me.btnCrop.Name = "btnCrop"
    '
    'ToolStripSeparator3
    '
    Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
    resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
    '
    'btnBrightSu
    '
    Me.btnBrightSu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnBrightSu, "btnBrightSu")
    Me.btnBrightSu.Name = "btnBrightSu"
    '
    'btnBrightGiu
    '
    Me.btnBrightGiu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnBrightGiu, "btnBrightGiu")
    Me.btnBrightGiu.Name = "btnBrightGiu"
    '
    'btnContrSu
    '
    Me.btnContrSu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnContrSu, "btnContrSu")
    Me.btnContrSu.Name = "btnContrSu"
    '
    'btnContrGiu
    '
    Me.btnContrGiu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnContrGiu, "btnContrGiu")
    Me.btnContrGiu.Name = "btnContrGiu"
    '
    'btnFiltroInverti
    '
    Me.btnFiltroInverti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnFiltroInverti, "btnFiltroInverti")
    Me.btnFiltroInverti.Name = "btnFiltroInverti"
    '
    'btnFiltroBlur
    '
    Me.btnFiltroBlur.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnFiltroBlur, "btnFiltroBlur")
    Me.btnFiltroBlur.Name = "btnFiltroBlur"
    '
    'btnDesaturaSu
    '
    Me.btnDesaturaSu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnDesaturaSu, "btnDesaturaSu")
    Me.btnDesaturaSu.Name = "btnDesaturaSu"
    '
    'ToolStripSeparator4
    '
    Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
    resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
    '
    'btnRefresh
    '
    Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.btnRefresh, "btnRefresh")
    Me.btnRefresh.Name = "btnRefresh"
    '
    'WizardPage2
    '
    resources.ApplyResources(Me.WizardPage2, "WizardPage2")
    Me.WizardPage2.AntiAlias = False
    '
    '
    '
    Me.WizardPage2.BackColor = System.Drawing.Color.White
    Me.WizardPage2.Controls.Add(Me.PanelAnteprima)
    Me.WizardPage2.Name = "WizardPage2"
    Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'PanelAnteprima
    '
    resources.ApplyResources(Me.PanelAnteprima, "PanelAnteprima")
    Me.PanelAnteprima.Controls.Add(Me.pctAnteprima)
    Me.PanelAnteprima.Controls.Add(Me.PanelSfondoAltroLivello)
    Me.PanelAnteprima.Controls.Add(Me.ToolStrip1)
    Me.PanelAnteprima.Name = "PanelAnteprima"
    '
    'pctAnteprima
    '
    Me.pctAnteprima.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.pctAnteprima, "pctAnteprima")
    Me.pctAnteprima.Name = "pctAnteprima"
    Me.pctAnteprima.TabStop = False
    '
    'PanelSfondoAltroLivello
    '
    resources.ApplyResources(Me.PanelSfondoAltroLivello, "PanelSfondoAltroLivello")
    Me.PanelSfondoAltroLivello.BackColor = System.Drawing.Color.White
    Me.PanelSfondoAltroLivello.Controls.Add(Me.chkCalibra)
    Me.PanelSfondoAltroLivello.Name = "PanelSfondoAltroLivello"
    '
    'chkCalibra
    '
    resources.ApplyResources(Me.chkCalibra, "chkCalibra")
    Me.chkCalibra.Name = "chkCalibra"
    Me.chkCalibra.UseVisualStyleBackColor = True
    '
    'ToolStrip1
    '
    resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
    Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnUp, Me.btnDown, Me.btnLeft, Me.btnRight, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.txtSpostaDi, Me.ToolStripButton1})
    Me.ToolStrip1.Name = "ToolStrip1"
    '
    'btnUp
    '
    Me.btnUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btnUp.Image = My.Resources._16_freccia_su
    resources.ApplyResources(Me.btnUp, "btnUp")
    Me.btnUp.Name = "btnUp"
    '
    'btnDown
    '
    Me.btnDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btnDown.Image = My.Resources._16_freccia_giu
    resources.ApplyResources(Me.btnDown, "btnDown")
    Me.btnDown.Name = "btnDown"
    '
    'btnLeft
    '
    Me.btnLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btnLeft.Image = My.Resources._16_freccia_sx
    resources.ApplyResources(Me.btnLeft, "btnLeft")
    Me.btnLeft.Name = "btnLeft"
    '
    'btnRight
    '
    Me.btnRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btnRight.Image = My.Resources._16_freccia_d
    resources.ApplyResources(Me.btnRight, "btnRight")
    Me.btnRight.Name = "btnRight"
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
    '
    'ToolStripLabel1
    '
    resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
    Me.ToolStripLabel1.Name = "ToolStripLabel1"
    '
    'txtSpostaDi
    '
    resources.ApplyResources(Me.txtSpostaDi, "txtSpostaDi")
    Me.txtSpostaDi.Name = "txtSpostaDi"
    '
    'ToolStripButton1
    '
    Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
    Me.ToolStripButton1.Name = "ToolStripButton1"
    '
    'Label3
    '
    resources.ApplyResources(Me.Label3, "Label3")
    Me.Label3.Name = "Label3"
    '
    'frmSfondo_WizImmagine
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Wizard1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmSfondo_WizImmagine"
    Me.Wizard1.ResumeLayout(False)
    Me.WizardPage1.ResumeLayout(False)
    Me.Panel5.ResumeLayout(False)
    Me.Panel5.PerformLayout()
    CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel3.ResumeLayout(False)
    Me.Panel3.PerformLayout()
    Me.ToolStrip2.ResumeLayout(False)
    Me.ToolStrip2.PerformLayout()
    Me.WizardPage2.ResumeLayout(False)
    Me.WizardPage2.PerformLayout()
    Me.PanelAnteprima.ResumeLayout(False)
    Me.PanelAnteprima.PerformLayout()
    CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PanelSfondoAltroLivello.ResumeLayout(False)
    Me.PanelSfondoAltroLivello.PerformLayout()
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
  Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
  Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
  Friend WithEvents PanelAnteprima As System.Windows.Forms.Panel
  Friend WithEvents pctAnteprima As System.Windows.Forms.PictureBox
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents chkNonCancellareSfondoPresente As System.Windows.Forms.CheckBox
  Friend WithEvents btnUp As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnDown As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnLeft As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnRight As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
  Friend WithEvents txtSpostaDi As System.Windows.Forms.ToolStripTextBox
  Friend WithEvents chkCalibra As System.Windows.Forms.CheckBox
  Friend WithEvents pctImmagine As System.Windows.Forms.PictureBox
  Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
  Friend WithEvents btnApri As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnModifica As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnDuplica As System.Windows.Forms.ToolStripButton
  Friend WithEvents Panel5 As System.Windows.Forms.Panel
  Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnRuota As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnBrightSu As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnBrightGiu As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnContrSu As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnContrGiu As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnCrop As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnFiltroInverti As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnFiltroBlur As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnDesaturaSu As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents PanelSfondoAltroLivello As System.Windows.Forms.Panel
  Friend WithEvents Panel3 As System.Windows.Forms.Panel
  Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
  Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
  Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
  Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
End Class
End Namespace
