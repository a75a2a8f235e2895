<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_ImportaXMLv5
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
    'Non modificarlo mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard_ImportaXMLv5))
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPageImporta = New DevComponents.DotNetBar.WizardPage()
        Me.tblImporta = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressImporta = New DevComponents.DotNetBar.Controls.CircularProgress()
        Me.WizardPageDatiGenerali = New DevComponents.DotNetBar.WizardPage()
        Me.CtrWizard_ImportaXMLv5_datiGen1 = New Termolog.ctrWizard_ImportaXMLv5_datiGen()
        Me.WizardPageAPE = New DevComponents.DotNetBar.WizardPage()
        Me.CtrWizard_ImportaXMLv5_ape1 = New Termolog.ctrWizard_ImportaXMLv5_ape()
        Me.WizardPageInvolucro = New DevComponents.DotNetBar.WizardPage()
        Me.CtrWizard_ImportaXMLv5_involucro1 = New Termolog.ctrWizard_importaXMLv5_involucro()
        Me.WizardPageImpianto = New DevComponents.DotNetBar.WizardPage()
        Me.CtrWizard_importaXMLv5_impianto1 = New Termolog.ctrWizard_importaXMLv5_impianto()
        Me.WizardPageFine = New DevComponents.DotNetBar.WizardPage()
        Me.tblFine = New System.Windows.Forms.TableLayoutPanel()
        Me.btnHoCapito = New LogicalTool.gAIa.ButtonHoCapito(Me.components)
        Me.lblFineTitolo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkFAQ = New System.Windows.Forms.LinkLabel()
        Me.btnFrecciaSX = New DevComponents.DotNetBar.ButtonX()
        Me.btnFrecciaDX = New DevComponents.DotNetBar.ButtonX()
        Me.LinePulsanti = New DevComponents.DotNetBar.Controls.Line()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.Wizard1.SuspendLayout()
        Me.WizardPageImporta.SuspendLayout()
        Me.tblImporta.SuspendLayout()
        Me.WizardPageDatiGenerali.SuspendLayout()
        Me.WizardPageAPE.SuspendLayout()
        Me.WizardPageInvolucro.SuspendLayout()
        Me.WizardPageImpianto.SuspendLayout()
        Me.WizardPageFine.SuspendLayout()
        Me.tblFine.SuspendLayout()
        Me.tblPulsanti.SuspendLayout()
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
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.Wizard1.HelpButtonVisible = False
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPageImporta, Me.WizardPageDatiGenerali, Me.WizardPageAPE, Me.WizardPageInvolucro, Me.WizardPageImpianto, Me.WizardPageFine})
        '
        'WizardPageImporta
        '
        resources.ApplyResources(Me.WizardPageImporta, "WizardPageImporta")
        Me.WizardPageImporta.AntiAlias = False
        Me.WizardPageImporta.BackColor = System.Drawing.Color.White
        Me.WizardPageImporta.Controls.Add(Me.tblImporta)
        Me.WizardPageImporta.Name = "WizardPageImporta"
        '
        '
        '
        Me.WizardPageImporta.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImporta.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImporta.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tblImporta
        '
        resources.ApplyResources(Me.tblImporta, "tblImporta")
        Me.tblImporta.Controls.Add(Me.ProgressImporta, 1, 1)
        Me.tblImporta.Name = "tblImporta"
        '
        'ProgressImporta
        '
        Me.ProgressImporta.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ProgressImporta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ProgressImporta, "ProgressImporta")
        Me.ProgressImporta.Name = "ProgressImporta"
        Me.ProgressImporta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressImporta.UseWaitCursor = True
        Me.ProgressImporta.Value = 100
        '
        'WizardPageDatiGenerali
        '
        resources.ApplyResources(Me.WizardPageDatiGenerali, "WizardPageDatiGenerali")
        Me.WizardPageDatiGenerali.AntiAlias = False
        Me.WizardPageDatiGenerali.Controls.Add(Me.CtrWizard_ImportaXMLv5_datiGen1)
        Me.WizardPageDatiGenerali.Name = "WizardPageDatiGenerali"
        '
        '
        '
        Me.WizardPageDatiGenerali.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageDatiGenerali.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageDatiGenerali.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrWizard_ImportaXMLv5_datiGen1
        '
        Me.CtrWizard_ImportaXMLv5_datiGen1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrWizard_ImportaXMLv5_datiGen1, "CtrWizard_ImportaXMLv5_datiGen1")
        Me.CtrWizard_ImportaXMLv5_datiGen1.Name = "CtrWizard_ImportaXMLv5_datiGen1"
        '
        'WizardPageAPE
        '
        resources.ApplyResources(Me.WizardPageAPE, "WizardPageAPE")
        Me.WizardPageAPE.AntiAlias = False
        Me.WizardPageAPE.Controls.Add(Me.CtrWizard_ImportaXMLv5_ape1)
        Me.WizardPageAPE.Name = "WizardPageAPE"
        '
        '
        '
        Me.WizardPageAPE.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAPE.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAPE.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrWizard_ImportaXMLv5_ape1
        '
        Me.CtrWizard_ImportaXMLv5_ape1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrWizard_ImportaXMLv5_ape1, "CtrWizard_ImportaXMLv5_ape1")
        Me.CtrWizard_ImportaXMLv5_ape1.Name = "CtrWizard_ImportaXMLv5_ape1"
        '
        'WizardPageInvolucro
        '
        resources.ApplyResources(Me.WizardPageInvolucro, "WizardPageInvolucro")
        Me.WizardPageInvolucro.AntiAlias = False
        Me.WizardPageInvolucro.Controls.Add(Me.CtrWizard_ImportaXMLv5_involucro1)
        Me.WizardPageInvolucro.Name = "WizardPageInvolucro"
        '
        '
        '
        Me.WizardPageInvolucro.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageInvolucro.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageInvolucro.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrWizard_ImportaXMLv5_involucro1
        '
        Me.CtrWizard_ImportaXMLv5_involucro1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrWizard_ImportaXMLv5_involucro1, "CtrWizard_ImportaXMLv5_involucro1")
        Me.CtrWizard_ImportaXMLv5_involucro1.Name = "CtrWizard_ImportaXMLv5_involucro1"
        '
        'WizardPageImpianto
        '
        resources.ApplyResources(Me.WizardPageImpianto, "WizardPageImpianto")
        Me.WizardPageImpianto.AntiAlias = False
        Me.WizardPageImpianto.Controls.Add(Me.CtrWizard_importaXMLv5_impianto1)
        Me.WizardPageImpianto.Name = "WizardPageImpianto"
        '
        '
        '
        Me.WizardPageImpianto.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImpianto.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageImpianto.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'CtrWizard_importaXMLv5_impianto1
        '
        Me.CtrWizard_importaXMLv5_impianto1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrWizard_importaXMLv5_impianto1, "CtrWizard_importaXMLv5_impianto1")
        Me.CtrWizard_importaXMLv5_impianto1.Name = "CtrWizard_importaXMLv5_impianto1"
        '
        'WizardPageFine
        '
        resources.ApplyResources(Me.WizardPageFine, "WizardPageFine")
        Me.WizardPageFine.AntiAlias = False
        Me.WizardPageFine.BackColor = System.Drawing.Color.White
        Me.WizardPageFine.Controls.Add(Me.tblFine)
        Me.WizardPageFine.Name = "WizardPageFine"
        '
        '
        '
        Me.WizardPageFine.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageFine.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageFine.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'tblFine
        '
        resources.ApplyResources(Me.tblFine, "tblFine")
        Me.tblFine.Controls.Add(Me.btnHoCapito, 0, 6)
        Me.tblFine.Controls.Add(Me.lblFineTitolo, 0, 0)
        Me.tblFine.Controls.Add(Me.Label2, 0, 4)
        Me.tblFine.Controls.Add(Me.Label1, 0, 2)
        Me.tblFine.Name = "tblFine"
        '
        'btnHoCapito
        '
        Me.btnHoCapito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnHoCapito, "btnHoCapito")
        Me.btnHoCapito.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnHoCapito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoCapito.Name = "btnHoCapito"
        '
        'lblFineTitolo
        '
        resources.ApplyResources(Me.lblFineTitolo, "lblFineTitolo")
        Me.lblFineTitolo.Name = "lblFineTitolo"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tblPulsanti
        '
        resources.ApplyResources(Me.tblPulsanti, "tblPulsanti")
        Me.tblPulsanti.Controls.Add(Me.LinkFAQ, 1, 0)
        Me.tblPulsanti.Controls.Add(Me.btnFrecciaSX, 0, 2)
        Me.tblPulsanti.Controls.Add(Me.btnFrecciaDX, 3, 2)
        Me.tblPulsanti.Controls.Add(Me.LinePulsanti, 0, 1)
        Me.tblPulsanti.Controls.Add(Me.btnAvanti, 2, 2)
        Me.tblPulsanti.Controls.Add(Me.btnIndietro, 1, 2)
        Me.tblPulsanti.Name = "tblPulsanti"
        '
        'LinkFAQ
        '
        Me.LinkFAQ.ActiveLinkColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LinkFAQ, "LinkFAQ")
        Me.tblPulsanti.SetColumnSpan(Me.LinkFAQ, 2)
        Me.LinkFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkFAQ.LinkColor = System.Drawing.Color.Black
        Me.LinkFAQ.Name = "LinkFAQ"
        Me.LinkFAQ.TabStop = True
        Me.LinkFAQ.VisitedLinkColor = System.Drawing.Color.Black
        '
        'btnFrecciaSX
        '
        Me.btnFrecciaSX.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFrecciaSX.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnFrecciaSX.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnFrecciaSX, "btnFrecciaSX")
        Me.btnFrecciaSX.Name = "btnFrecciaSX"
        Me.btnFrecciaSX.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnFrecciaSX.Symbol = ChrW(&HF053)
        Me.btnFrecciaSX.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFrecciaSX.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnFrecciaDX
        '
        Me.btnFrecciaDX.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFrecciaDX.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnFrecciaDX.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnFrecciaDX, "btnFrecciaDX")
        Me.btnFrecciaDX.Name = "btnFrecciaDX"
        Me.btnFrecciaDX.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnFrecciaDX.Symbol = ChrW(&HF054)
        Me.btnFrecciaDX.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFrecciaDX.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'LinePulsanti
        '
        Me.tblPulsanti.SetColumnSpan(Me.LinePulsanti, 4)
        resources.ApplyResources(Me.LinePulsanti, "LinePulsanti")
        Me.LinePulsanti.ForeColor = System.Drawing.Color.Silver
        Me.LinePulsanti.LineAlignment = DevComponents.DotNetBar.eItemAlignment.Near
        Me.LinePulsanti.Name = "LinePulsanti"
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAvanti, "btnAvanti")
        Me.btnAvanti.FocusCuesEnabled = False
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnAvanti.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.White
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIndietro, "btnIndietro")
        Me.btnIndietro.FocusCuesEnabled = False
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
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
        'frmWizard_ImportaXMLv5
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.tblPulsanti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmWizard_ImportaXMLv5"
        Me.ShowMaximizeBox = False
        Me.ShowMinimizeBox = False
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPageImporta.ResumeLayout(False)
        Me.tblImporta.ResumeLayout(False)
        Me.WizardPageDatiGenerali.ResumeLayout(False)
        Me.WizardPageAPE.ResumeLayout(False)
        Me.WizardPageInvolucro.ResumeLayout(False)
        Me.WizardPageImpianto.ResumeLayout(False)
        Me.WizardPageFine.ResumeLayout(False)
        Me.tblFine.ResumeLayout(False)
        Me.tblFine.PerformLayout()
        Me.tblPulsanti.ResumeLayout(False)
        Me.tblPulsanti.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents WizardPageDatiGenerali As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageInvolucro As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrWizard_ImportaXMLv5_datiGen1 As Termolog.ctrWizard_ImportaXMLv5_datiGen
    Friend WithEvents CtrWizard_ImportaXMLv5_involucro1 As Termolog.ctrWizard_importaXMLv5_involucro
    Private WithEvents tblPulsanti As TableLayoutPanel
    Private WithEvents LinePulsanti As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents WizardPageAPE As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrWizard_ImportaXMLv5_ape1 As Termolog.ctrWizard_ImportaXMLv5_ape
    Private WithEvents btnFrecciaSX As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnFrecciaDX As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Private WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents WizardPageImpianto As DevComponents.DotNetBar.WizardPage
    Friend WithEvents CtrWizard_importaXMLv5_impianto1 As Termolog.ctrWizard_importaXMLv5_impianto
    Friend WithEvents WizardPageFine As DevComponents.DotNetBar.WizardPage
    Private WithEvents btnHoCapito As LogicalTool.gAIa.ButtonHoCapito
    Friend WithEvents WizardPageImporta As DevComponents.DotNetBar.WizardPage
    Private WithEvents Label2 As Label
    Private WithEvents Label1 As Label
    Private WithEvents lblFineTitolo As Label
    Private WithEvents LinkFAQ As LinkLabel
    Private WithEvents tblFine As TableLayoutPanel
    Private WithEvents tblImporta As TableLayoutPanel
    Private WithEvents ProgressImporta As DevComponents.DotNetBar.Controls.CircularProgress
End Class
