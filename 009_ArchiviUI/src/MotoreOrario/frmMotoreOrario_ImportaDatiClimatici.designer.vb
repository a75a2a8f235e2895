Namespace MotoreOrario
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotoreOrario_ImportaDatiClimatici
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMotoreOrario_ImportaDatiClimatici))
        Dim standardBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim headerBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim rowHeaderBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim columnHeaderBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPageImport = New DevComponents.DotNetBar.WizardPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelImport = New DevComponents.DotNetBar.ExpandablePanel()
        Me.txtAnno = New System.Windows.Forms.NumericUpDown()
        Me.lblDescrImportazione = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDescrDirDiff = New System.Windows.Forms.Label()
        Me.lblDescrIrrad = New System.Windows.Forms.Label()
        Me.chkH = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkEsempio = New System.Windows.Forms.LinkLabel()
        Me.chkDirDiff = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIrrad = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblDescrH = New System.Windows.Forms.Label()
        Me.PanelFile = New DevComponents.DotNetBar.ExpandablePanel()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.lblnomefile = New System.Windows.Forms.Label()
        Me.chkSaltaPrimaRiga = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.WizardPageFoglio = New DevComponents.DotNetBar.WizardPage()
        Me.Panel_wizard3 = New System.Windows.Forms.Panel()
        Me.PanelCol_DirDiff = New System.Windows.Forms.Panel()
        Me.cmbCol_IrrDiff = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCol_IrrDir = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PanelCol_Orientamento = New System.Windows.Forms.Panel()
        Me.cmbCol_IrrO = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCol_IrrE = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCol_IrrS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCol_IrrN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbCol_IrrH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCol_V = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCol_H = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCol_T = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbCol_Ora = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbCol_Mese = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCol_Giorno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel_DatiClimatici = New System.Windows.Forms.Panel()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.gridDati = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_1_Titolo = New System.Windows.Forms.Panel()
        Me.chkRicalcola = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblGriglia = New System.Windows.Forms.Label()
        Me.cmbCol_Anno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.WizardPageFine = New DevComponents.DotNetBar.WizardPage()
        Me.Panel_wizardFine = New System.Windows.Forms.Panel()
        Me.Progress = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.Wizard1.SuspendLayout()
        Me.WizardPageImport.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelImport.SuspendLayout()
        CType(Me.txtAnno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFile.SuspendLayout()
        Me.WizardPageFoglio.SuspendLayout()
        Me.Panel_wizard3.SuspendLayout()
        Me.PanelCol_DirDiff.SuspendLayout()
        Me.PanelCol_Orientamento.SuspendLayout()
        Me.Panel_DatiClimatici.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.gridDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_1_Titolo.SuspendLayout()
        Me.WizardPageFine.SuspendLayout()
        Me.Panel_wizardFine.SuspendLayout()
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
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.Color.White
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
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderHeight = 50
        Me.Wizard1.HeaderImageSize = New System.Drawing.Size(24, 24)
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
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPageImport, Me.WizardPageFoglio, Me.WizardPageFine})
        '
        'WizardPageImport
        '
        resources.ApplyResources(Me.WizardPageImport, "WizardPageImport")
        Me.WizardPageImport.AntiAlias = False
        Me.WizardPageImport.Controls.Add(Me.Panel2)
        Me.WizardPageImport.Name = "WizardPageImport"
        '
        '
        '
        Me.WizardPageImport.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageImport.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageImport.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.PanelImport)
        Me.Panel2.Controls.Add(Me.PanelFile)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'PanelImport
        '
        Me.PanelImport.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelImport.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelImport.Controls.Add(Me.txtAnno)
        Me.PanelImport.Controls.Add(Me.lblDescrImportazione)
        Me.PanelImport.Controls.Add(Me.Label2)
        Me.PanelImport.Controls.Add(Me.Label1)
        Me.PanelImport.Controls.Add(Me.lblDescrDirDiff)
        Me.PanelImport.Controls.Add(Me.lblDescrIrrad)
        Me.PanelImport.Controls.Add(Me.chkH)
        Me.PanelImport.Controls.Add(Me.LinkEsempio)
        Me.PanelImport.Controls.Add(Me.chkDirDiff)
        Me.PanelImport.Controls.Add(Me.chkIrrad)
        Me.PanelImport.Controls.Add(Me.lblDescrH)
        Me.PanelImport.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.PanelImport, "PanelImport")
        Me.PanelImport.HideControlsWhenCollapsed = True
        Me.PanelImport.Name = "PanelImport"
        Me.PanelImport.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelImport.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelImport.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelImport.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelImport.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.PanelImport.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelImport.Style.GradientAngle = 90
        Me.PanelImport.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelImport.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelImport.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelImport.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PanelImport.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelImport.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelImport.TitleStyle.GradientAngle = 90
        '
        'txtAnno
        '
        resources.ApplyResources(Me.txtAnno, "txtAnno")
        Me.txtAnno.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.txtAnno.Minimum = New Decimal(New Integer() {1980, 0, 0, 0})
        Me.txtAnno.Name = "txtAnno"
        Me.txtAnno.Value = New Decimal(New Integer() {1980, 0, 0, 0})
        '
        'lblDescrImportazione
        '
        resources.ApplyResources(Me.lblDescrImportazione, "lblDescrImportazione")
        Me.lblDescrImportazione.BackColor = System.Drawing.Color.Transparent
        Me.lblDescrImportazione.Name = "lblDescrImportazione"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'lblDescrDirDiff
        '
        resources.ApplyResources(Me.lblDescrDirDiff, "lblDescrDirDiff")
        Me.lblDescrDirDiff.BackColor = System.Drawing.Color.Transparent
        Me.lblDescrDirDiff.Name = "lblDescrDirDiff"
        '
        'lblDescrIrrad
        '
        resources.ApplyResources(Me.lblDescrIrrad, "lblDescrIrrad")
        Me.lblDescrIrrad.BackColor = System.Drawing.Color.Transparent
        Me.lblDescrIrrad.Name = "lblDescrIrrad"
        '
        'chkH
        '
        resources.ApplyResources(Me.chkH, "chkH")
        Me.chkH.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkH.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkH.Name = "chkH"
        Me.chkH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'LinkEsempio
        '
        resources.ApplyResources(Me.LinkEsempio, "LinkEsempio")
        Me.LinkEsempio.BackColor = System.Drawing.Color.Transparent
        Me.LinkEsempio.LinkColor = System.Drawing.Color.Black
        Me.LinkEsempio.Name = "LinkEsempio"
        Me.LinkEsempio.TabStop = True
        '
        'chkDirDiff
        '
        resources.ApplyResources(Me.chkDirDiff, "chkDirDiff")
        Me.chkDirDiff.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkDirDiff.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDirDiff.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkDirDiff.Name = "chkDirDiff"
        Me.chkDirDiff.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkIrrad
        '
        resources.ApplyResources(Me.chkIrrad, "chkIrrad")
        Me.chkIrrad.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkIrrad.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIrrad.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkIrrad.Name = "chkIrrad"
        Me.chkIrrad.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblDescrH
        '
        resources.ApplyResources(Me.lblDescrH, "lblDescrH")
        Me.lblDescrH.BackColor = System.Drawing.Color.Transparent
        Me.lblDescrH.Name = "lblDescrH"
        '
        'PanelFile
        '
        Me.PanelFile.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelFile.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelFile.Controls.Add(Me.lblFile)
        Me.PanelFile.Controls.Add(Me.btnSfoglia)
        Me.PanelFile.Controls.Add(Me.lblnomefile)
        Me.PanelFile.Controls.Add(Me.chkSaltaPrimaRiga)
        Me.PanelFile.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.PanelFile, "PanelFile")
        Me.PanelFile.HideControlsWhenCollapsed = True
        Me.PanelFile.Name = "PanelFile"
        Me.PanelFile.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelFile.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelFile.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelFile.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelFile.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.PanelFile.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelFile.Style.GradientAngle = 90
        Me.PanelFile.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelFile.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelFile.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelFile.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.PanelFile.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelFile.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelFile.TitleStyle.GradientAngle = 90
        '
        'lblFile
        '
        resources.ApplyResources(Me.lblFile, "lblFile")
        Me.lblFile.BackColor = System.Drawing.Color.Transparent
        Me.lblFile.Name = "lblFile"
        '
        'btnSfoglia
        '
        resources.ApplyResources(Me.btnSfoglia, "btnSfoglia")
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.UseVisualStyleBackColor = True
        '
        'lblnomefile
        '
        resources.ApplyResources(Me.lblnomefile, "lblnomefile")
        Me.lblnomefile.BackColor = System.Drawing.Color.Transparent
        Me.lblnomefile.ForeColor = System.Drawing.Color.Gray
        Me.lblnomefile.Name = "lblnomefile"
        '
        'chkSaltaPrimaRiga
        '
        resources.ApplyResources(Me.chkSaltaPrimaRiga, "chkSaltaPrimaRiga")
        Me.chkSaltaPrimaRiga.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkSaltaPrimaRiga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSaltaPrimaRiga.Checked = True
        Me.chkSaltaPrimaRiga.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaltaPrimaRiga.CheckValue = "Y"
        Me.chkSaltaPrimaRiga.Name = "chkSaltaPrimaRiga"
        Me.chkSaltaPrimaRiga.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'WizardPageFoglio
        '
        resources.ApplyResources(Me.WizardPageFoglio, "WizardPageFoglio")
        Me.WizardPageFoglio.AntiAlias = False
        Me.WizardPageFoglio.Controls.Add(Me.Panel_wizard3)
        Me.WizardPageFoglio.Name = "WizardPageFoglio"
        '
        '
        '
        Me.WizardPageFoglio.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageFoglio.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageFoglio.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel_wizard3
        '
        Me.Panel_wizard3.BackColor = System.Drawing.Color.White
        Me.Panel_wizard3.Controls.Add(Me.PanelCol_DirDiff)
        Me.Panel_wizard3.Controls.Add(Me.PanelCol_Orientamento)
        Me.Panel_wizard3.Controls.Add(Me.cmbCol_IrrH)
        Me.Panel_wizard3.Controls.Add(Me.cmbCol_V)
        Me.Panel_wizard3.Controls.Add(Me.cmbCol_H)
        Me.Panel_wizard3.Controls.Add(Me.cmbCol_T)
        Me.Panel_wizard3.Controls.Add(Me.Label9)
        Me.Panel_wizard3.Controls.Add(Me.Label8)
        Me.Panel_wizard3.Controls.Add(Me.Label7)
        Me.Panel_wizard3.Controls.Add(Me.Label5)
        Me.Panel_wizard3.Controls.Add(Me.Label3)
        Me.Panel_wizard3.Controls.Add(Me.Label4)
        Me.Panel_wizard3.Controls.Add(Me.cmbCol_Ora)
        Me.Panel_wizard3.Controls.Add(Me.Label17)
        Me.Panel_wizard3.Controls.Add(Me.Label6)
        Me.Panel_wizard3.Controls.Add(Me.cmbCol_Mese)
        Me.Panel_wizard3.Controls.Add(Me.cmbCol_Giorno)
        Me.Panel_wizard3.Controls.Add(Me.Panel_DatiClimatici)
        Me.Panel_wizard3.Controls.Add(Me.cmbCol_Anno)
        resources.ApplyResources(Me.Panel_wizard3, "Panel_wizard3")
        Me.Panel_wizard3.Name = "Panel_wizard3"
        '
        'PanelCol_DirDiff
        '
        Me.PanelCol_DirDiff.Controls.Add(Me.cmbCol_IrrDiff)
        Me.PanelCol_DirDiff.Controls.Add(Me.cmbCol_IrrDir)
        Me.PanelCol_DirDiff.Controls.Add(Me.Label16)
        Me.PanelCol_DirDiff.Controls.Add(Me.Label18)
        resources.ApplyResources(Me.PanelCol_DirDiff, "PanelCol_DirDiff")
        Me.PanelCol_DirDiff.Name = "PanelCol_DirDiff"
        '
        'cmbCol_IrrDiff
        '
        Me.cmbCol_IrrDiff.DisplayMember = "Text"
        Me.cmbCol_IrrDiff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_IrrDiff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_IrrDiff.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_IrrDiff.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_IrrDiff, "cmbCol_IrrDiff")
        Me.cmbCol_IrrDiff.Name = "cmbCol_IrrDiff"
        Me.cmbCol_IrrDiff.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCol_IrrDir
        '
        Me.cmbCol_IrrDir.DisplayMember = "Text"
        Me.cmbCol_IrrDir.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_IrrDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_IrrDir.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_IrrDir.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_IrrDir, "cmbCol_IrrDir")
        Me.cmbCol_IrrDir.Name = "cmbCol_IrrDir"
        Me.cmbCol_IrrDir.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'PanelCol_Orientamento
        '
        Me.PanelCol_Orientamento.Controls.Add(Me.cmbCol_IrrO)
        Me.PanelCol_Orientamento.Controls.Add(Me.cmbCol_IrrE)
        Me.PanelCol_Orientamento.Controls.Add(Me.cmbCol_IrrS)
        Me.PanelCol_Orientamento.Controls.Add(Me.cmbCol_IrrN)
        Me.PanelCol_Orientamento.Controls.Add(Me.Label10)
        Me.PanelCol_Orientamento.Controls.Add(Me.Label11)
        Me.PanelCol_Orientamento.Controls.Add(Me.Label12)
        Me.PanelCol_Orientamento.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.PanelCol_Orientamento, "PanelCol_Orientamento")
        Me.PanelCol_Orientamento.Name = "PanelCol_Orientamento"
        '
        'cmbCol_IrrO
        '
        Me.cmbCol_IrrO.DisplayMember = "Text"
        Me.cmbCol_IrrO.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_IrrO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_IrrO.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_IrrO.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_IrrO, "cmbCol_IrrO")
        Me.cmbCol_IrrO.Name = "cmbCol_IrrO"
        Me.cmbCol_IrrO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCol_IrrE
        '
        Me.cmbCol_IrrE.DisplayMember = "Text"
        Me.cmbCol_IrrE.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_IrrE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_IrrE.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_IrrE.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_IrrE, "cmbCol_IrrE")
        Me.cmbCol_IrrE.Name = "cmbCol_IrrE"
        Me.cmbCol_IrrE.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCol_IrrS
        '
        Me.cmbCol_IrrS.DisplayMember = "Text"
        Me.cmbCol_IrrS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_IrrS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_IrrS.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_IrrS.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_IrrS, "cmbCol_IrrS")
        Me.cmbCol_IrrS.Name = "cmbCol_IrrS"
        Me.cmbCol_IrrS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCol_IrrN
        '
        Me.cmbCol_IrrN.DisplayMember = "Text"
        Me.cmbCol_IrrN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_IrrN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_IrrN.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_IrrN.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_IrrN, "cmbCol_IrrN")
        Me.cmbCol_IrrN.Name = "cmbCol_IrrN"
        Me.cmbCol_IrrN.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'cmbCol_IrrH
        '
        Me.cmbCol_IrrH.DisplayMember = "Text"
        Me.cmbCol_IrrH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_IrrH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_IrrH.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_IrrH.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_IrrH, "cmbCol_IrrH")
        Me.cmbCol_IrrH.Name = "cmbCol_IrrH"
        Me.cmbCol_IrrH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCol_V
        '
        Me.cmbCol_V.DisplayMember = "Text"
        Me.cmbCol_V.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_V.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_V.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_V, "cmbCol_V")
        Me.cmbCol_V.Name = "cmbCol_V"
        Me.cmbCol_V.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCol_H
        '
        Me.cmbCol_H.DisplayMember = "Text"
        Me.cmbCol_H.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_H.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_H.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_H.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_H, "cmbCol_H")
        Me.cmbCol_H.Name = "cmbCol_H"
        Me.cmbCol_H.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCol_T
        '
        Me.cmbCol_T.DisplayMember = "Text"
        Me.cmbCol_T.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_T.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_T.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_T, "cmbCol_T")
        Me.cmbCol_T.Name = "cmbCol_T"
        Me.cmbCol_T.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbCol_Ora
        '
        Me.cmbCol_Ora.DisplayMember = "Text"
        Me.cmbCol_Ora.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_Ora.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_Ora.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_Ora.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_Ora, "cmbCol_Ora")
        Me.cmbCol_Ora.Name = "cmbCol_Ora"
        Me.cmbCol_Ora.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'cmbCol_Mese
        '
        Me.cmbCol_Mese.DisplayMember = "Text"
        Me.cmbCol_Mese.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_Mese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_Mese.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_Mese.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_Mese, "cmbCol_Mese")
        Me.cmbCol_Mese.Name = "cmbCol_Mese"
        Me.cmbCol_Mese.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCol_Giorno
        '
        Me.cmbCol_Giorno.DisplayMember = "Text"
        Me.cmbCol_Giorno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_Giorno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_Giorno.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_Giorno.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_Giorno, "cmbCol_Giorno")
        Me.cmbCol_Giorno.Name = "cmbCol_Giorno"
        Me.cmbCol_Giorno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel_DatiClimatici
        '
        resources.ApplyResources(Me.Panel_DatiClimatici, "Panel_DatiClimatici")
        Me.Panel_DatiClimatici.BackColor = System.Drawing.Color.White
        Me.Panel_DatiClimatici.Controls.Add(Me.PanelGrid)
        Me.Panel_DatiClimatici.Controls.Add(Me.Panel_1_Titolo)
        Me.Panel_DatiClimatici.Name = "Panel_DatiClimatici"
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.gridDati)
        resources.ApplyResources(Me.PanelGrid, "PanelGrid")
        Me.PanelGrid.Name = "PanelGrid"
        '
        'gridDati
        '
        standardBaseStyle10.Name = "Standard"
        standardBaseStyle10.StyleInfo.Font.Facename = "Tahoma"
        standardBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        headerBaseStyle10.Name = "Header"
        headerBaseStyle10.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        headerBaseStyle10.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        headerBaseStyle10.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        headerBaseStyle10.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        headerBaseStyle10.StyleInfo.CellType = "Header"
        headerBaseStyle10.StyleInfo.Font.Bold = True
        headerBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        headerBaseStyle10.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        rowHeaderBaseStyle10.Name = "Row Header"
        rowHeaderBaseStyle10.StyleInfo.BaseStyle = "Header"
        rowHeaderBaseStyle10.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        rowHeaderBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        columnHeaderBaseStyle10.Name = "Column Header"
        columnHeaderBaseStyle10.StyleInfo.BaseStyle = "Header"
        columnHeaderBaseStyle10.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridDati.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {standardBaseStyle10, headerBaseStyle10, rowHeaderBaseStyle10, columnHeaderBaseStyle10})
        Me.gridDati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gridDati.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridDati.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        resources.ApplyResources(Me.gridDati, "gridDati")
        Me.gridDati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridDati.Name = "gridDati"
        Me.gridDati.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridDati.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridDati.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridDati.SmartSizeBox = False
        Me.gridDati.UseRightToLeftCompatibleTextBox = True
        '
        'Panel_1_Titolo
        '
        Me.Panel_1_Titolo.Controls.Add(Me.chkRicalcola)
        Me.Panel_1_Titolo.Controls.Add(Me.lblGriglia)
        resources.ApplyResources(Me.Panel_1_Titolo, "Panel_1_Titolo")
        Me.Panel_1_Titolo.Name = "Panel_1_Titolo"
        '
        'chkRicalcola
        '
        resources.ApplyResources(Me.chkRicalcola, "chkRicalcola")
        '
        '
        '
        Me.chkRicalcola.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRicalcola.Checked = True
        Me.chkRicalcola.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRicalcola.CheckValue = "Y"
        Me.chkRicalcola.Name = "chkRicalcola"
        Me.chkRicalcola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGriglia
        '
        resources.ApplyResources(Me.lblGriglia, "lblGriglia")
        Me.lblGriglia.ForeColor = System.Drawing.Color.Black
        Me.lblGriglia.Name = "lblGriglia"
        '
        'cmbCol_Anno
        '
        Me.cmbCol_Anno.DisplayMember = "Text"
        Me.cmbCol_Anno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCol_Anno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCol_Anno.ForeColor = System.Drawing.Color.Black
        Me.cmbCol_Anno.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCol_Anno, "cmbCol_Anno")
        Me.cmbCol_Anno.Name = "cmbCol_Anno"
        Me.cmbCol_Anno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'WizardPageFine
        '
        resources.ApplyResources(Me.WizardPageFine, "WizardPageFine")
        Me.WizardPageFine.AntiAlias = False
        Me.WizardPageFine.Controls.Add(Me.Panel_wizardFine)
        Me.WizardPageFine.Name = "WizardPageFine"
        '
        '
        '
        Me.WizardPageFine.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageFine.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageFine.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel_wizardFine
        '
        Me.Panel_wizardFine.BackColor = System.Drawing.Color.White
        Me.Panel_wizardFine.Controls.Add(Me.Progress)
        resources.ApplyResources(Me.Panel_wizardFine, "Panel_wizardFine")
        Me.Panel_wizardFine.Name = "Panel_wizardFine"
        '
        'Progress
        '
        '
        '
        '
        Me.Progress.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.Progress, "Progress")
        Me.Progress.Name = "Progress"
        Me.Progress.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frmMotoreOrario_ImportaDatiClimatici
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Wizard1)
        Me.Name = "frmMotoreOrario_ImportaDatiClimatici"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPageImport.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PanelImport.ResumeLayout(False)
        Me.PanelImport.PerformLayout()
        CType(Me.txtAnno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFile.ResumeLayout(False)
        Me.PanelFile.PerformLayout()
        Me.WizardPageFoglio.ResumeLayout(False)
        Me.Panel_wizard3.ResumeLayout(False)
        Me.Panel_wizard3.PerformLayout()
        Me.PanelCol_DirDiff.ResumeLayout(False)
        Me.PanelCol_DirDiff.PerformLayout()
        Me.PanelCol_Orientamento.ResumeLayout(False)
        Me.PanelCol_Orientamento.PerformLayout()
        Me.Panel_DatiClimatici.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.gridDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_1_Titolo.ResumeLayout(False)
        Me.Panel_1_Titolo.PerformLayout()
        Me.WizardPageFine.ResumeLayout(False)
        Me.Panel_wizardFine.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPageImport As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblnomefile As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents WizardPageFoglio As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel_wizard3 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbCol_Mese As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCol_Anno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCol_Giorno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkSaltaPrimaRiga As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDirDiff As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkH As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel_DatiClimatici As System.Windows.Forms.Panel
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents gridDati As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel_1_Titolo As System.Windows.Forms.Panel
    Friend WithEvents lblGriglia As System.Windows.Forms.Label
    Friend WithEvents LinkEsempio As System.Windows.Forms.LinkLabel
    Friend WithEvents chkIrrad As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbCol_IrrH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCol_V As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCol_H As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCol_T As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbCol_Ora As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelCol_DirDiff As System.Windows.Forms.Panel
    Friend WithEvents cmbCol_IrrDiff As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCol_IrrDir As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PanelCol_Orientamento As System.Windows.Forms.Panel
    Friend WithEvents cmbCol_IrrO As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCol_IrrE As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCol_IrrS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCol_IrrN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblDescrIrrad As System.Windows.Forms.Label
    Friend WithEvents lblDescrDirDiff As System.Windows.Forms.Label
    Friend WithEvents lblDescrH As System.Windows.Forms.Label
    Friend WithEvents lblDescrImportazione As System.Windows.Forms.Label
    Friend WithEvents chkRicalcola As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents WizardPageFine As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel_wizardFine As System.Windows.Forms.Panel
    Friend WithEvents Progress As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents PanelImport As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelFile As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents txtAnno As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As Label
End Class
End Namespace
