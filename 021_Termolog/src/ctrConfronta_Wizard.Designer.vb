<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrConfronta_Wizard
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrConfronta_Wizard))
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPageUI = New DevComponents.DotNetBar.WizardPage()
        Me.Panel_Step1 = New System.Windows.Forms.Panel()
        Me.LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkTutteUI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.cmbLimiti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblLimiti = New System.Windows.Forms.Label()
        Me.WizardPageStrutture = New DevComponents.DotNetBar.WizardPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.ListViewEx1 = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkOpaca = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.WizardPagePonti = New DevComponents.DotNetBar.WizardPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ListViewEx2 = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Wizard1.SuspendLayout()
        Me.WizardPageUI.SuspendLayout()
        Me.Panel_Step1.SuspendLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageStrutture.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.WizardPagePonti.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.BackButtonWidth = 90
        Me.Wizard1.ButtonHeight = 28
        Me.Wizard1.CancelButtonWidth = 70
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FinishButtonWidth = 90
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
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.Wizard1.HelpButtonWidth = 70
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonWidth = 90
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPageUI, Me.WizardPageStrutture, Me.WizardPagePonti})
        '
        'WizardPageUI
        '
        resources.ApplyResources(Me.WizardPageUI, "WizardPageUI")
        Me.WizardPageUI.AntiAlias = False
        '
        '
        '
        Me.WizardPageUI.Controls.Add(Me.Panel_Step1)
        Me.WizardPageUI.Name = "WizardPageUI"
        Me.WizardPageUI.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageUI.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageUI.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel_Step1
        '
        Me.Panel_Step1.BackColor = System.Drawing.Color.White
        Me.Panel_Step1.Controls.Add(Me.LogicalTipBox1)
        Me.Panel_Step1.Controls.Add(Me.chkTutteUI)
        Me.Panel_Step1.Controls.Add(Me.cmbUI)
        Me.Panel_Step1.Controls.Add(Me.lblUI)
        Me.Panel_Step1.Controls.Add(Me.cmbLimiti)
        Me.Panel_Step1.Controls.Add(Me.lblLimiti)
        resources.ApplyResources(Me.Panel_Step1, "Panel_Step1")
        Me.Panel_Step1.Name = "Panel_Step1"
        '
        'LogicalTipBox1
        '
        Me.LogicalTipBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogicalTipBox1.Image = My.Resources.help_16
        resources.ApplyResources(Me.LogicalTipBox1, "LogicalTipBox1")
        Me.LogicalTipBox1.Name = "LogicalTipBox1"
        Me.LogicalTipBox1.TabStop = False
        '
        'chkTutteUI
        '
        resources.ApplyResources(Me.chkTutteUI, "chkTutteUI")
        '
        '
        '
        Me.chkTutteUI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTutteUI.FocusCuesEnabled = False
        Me.chkTutteUI.Name = "chkTutteUI"
        Me.chkTutteUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.Name = "lblUI"
        '
        'cmbLimiti
        '
        Me.cmbLimiti.DisplayMember = "Text"
        Me.cmbLimiti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLimiti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimiti.DropDownWidth = 400
        resources.ApplyResources(Me.cmbLimiti, "cmbLimiti")
        Me.cmbLimiti.ForeColor = System.Drawing.Color.Black
        Me.cmbLimiti.FormattingEnabled = True
        Me.cmbLimiti.Name = "cmbLimiti"
        Me.cmbLimiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblLimiti
        '
        resources.ApplyResources(Me.lblLimiti, "lblLimiti")
        Me.lblLimiti.Name = "lblLimiti"
        '
        'WizardPageStrutture
        '
        resources.ApplyResources(Me.WizardPageStrutture, "WizardPageStrutture")
        Me.WizardPageStrutture.AntiAlias = False
        '
        '
        '
        Me.WizardPageStrutture.Controls.Add(Me.Panel2)
        Me.WizardPageStrutture.Name = "WizardPageStrutture"
        Me.WizardPageStrutture.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageStrutture.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageStrutture.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.lblWarning)
        Me.Panel2.Controls.Add(Me.ListViewEx1)
        Me.Panel2.Controls.Add(Me.Panel4)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'lblWarning
        '
        resources.ApplyResources(Me.lblWarning, "lblWarning")
        Me.lblWarning.Name = "lblWarning"
        '
        'ListViewEx1
        '
        Me.ListViewEx1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ListViewEx1.Border.Class = "ListViewBorder"
        Me.ListViewEx1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewEx1.CheckBoxes = True
        Me.ListViewEx1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ListViewEx1.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ListViewEx1, "ListViewEx1")
        Me.ListViewEx1.ForeColor = System.Drawing.Color.Black
        Me.ListViewEx1.FullRowSelect = True
        Me.ListViewEx1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewEx1.HideSelection = False
        Me.ListViewEx1.Name = "ListViewEx1"
        Me.ListViewEx1.UseCompatibleStateImageBehavior = False
        Me.ListViewEx1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'ColumnHeader5
        '
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.chkOpaca)
        Me.Panel4.Controls.Add(Me.LinkLabel4)
        Me.Panel4.Controls.Add(Me.LinkLabel5)
        Me.Panel4.Controls.Add(Me.LinkLabel6)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'chkOpaca
        '
        resources.ApplyResources(Me.chkOpaca, "chkOpaca")
        '
        '
        '
        Me.chkOpaca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOpaca.Name = "chkOpaca"
        Me.chkOpaca.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabStop = True
        '
        'LinkLabel5
        '
        resources.ApplyResources(Me.LinkLabel5, "LinkLabel5")
        Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.TabStop = True
        '
        'LinkLabel6
        '
        resources.ApplyResources(Me.LinkLabel6, "LinkLabel6")
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.TabStop = True
        '
        'WizardPagePonti
        '
        resources.ApplyResources(Me.WizardPagePonti, "WizardPagePonti")
        Me.WizardPagePonti.AntiAlias = False
        '
        '
        '
        Me.WizardPagePonti.Controls.Add(Me.Panel1)
        Me.WizardPagePonti.Name = "WizardPagePonti"
        Me.WizardPagePonti.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPagePonti.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPagePonti.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.ListViewEx2)
        Me.Panel1.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ListViewEx2
        '
        Me.ListViewEx2.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ListViewEx2.Border.Class = "ListViewBorder"
        Me.ListViewEx2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewEx2.CheckBoxes = True
        Me.ListViewEx2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.ListViewEx2.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ListViewEx2, "ListViewEx2")
        Me.ListViewEx2.ForeColor = System.Drawing.Color.Black
        Me.ListViewEx2.FullRowSelect = True
        Me.ListViewEx2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewEx2.HideSelection = False
        Me.ListViewEx2.Name = "ListViewEx2"
        Me.ListViewEx2.UseCompatibleStateImageBehavior = False
        Me.ListViewEx2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        '
        'ColumnHeader7
        '
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        '
        'ColumnHeader8
        '
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        '
        'ColumnHeader9
        '
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LinkLabel3)
        Me.Panel3.Controls.Add(Me.LinkLabel2)
        Me.Panel3.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'ctrConfronta_Wizard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Wizard1)
        Me.Name = "ctrConfronta_Wizard"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPageUI.ResumeLayout(False)
        Me.Panel_Step1.ResumeLayout(False)
        Me.Panel_Step1.PerformLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageStrutture.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.WizardPagePonti.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPageUI As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel_Step1 As System.Windows.Forms.Panel
    Friend WithEvents WizardPageStrutture As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblLimiti As System.Windows.Forms.Label
    Private WithEvents cmbLimiti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ListViewEx1 As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkTutteUI As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblUI As System.Windows.Forms.Label
    Friend WithEvents WizardPagePonti As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ListViewEx2 As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LogicalTipBox1 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents chkOpaca As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblWarning As System.Windows.Forms.Label

End Class
