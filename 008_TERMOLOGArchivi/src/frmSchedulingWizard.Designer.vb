Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchedulingWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchedulingWizard))
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.RadioButtonAnnuale = New System.Windows.Forms.RadioButton()
        Me.RadioButtonStagionale = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGiornaliera = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSettimanale = New System.Windows.Forms.RadioButton()
        Me.chkElimina = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage()
        Me.PanelSchedule1A = New System.Windows.Forms.Panel()
        Me.CtrScheduleNuovo1A = New TERMOLOG.Archivi.ctrScheduleNuovo()
        Me.WizardPage4 = New DevComponents.DotNetBar.WizardPage()
        Me.PanelSchedule1B = New System.Windows.Forms.Panel()
        Me.CtrScheduleNuovo1B = New TERMOLOG.Archivi.ctrScheduleNuovo()
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.PanelSchedule2A = New System.Windows.Forms.Panel()
        Me.CtrScheduleNuovo2A = New TERMOLOG.Archivi.ctrScheduleNuovo()
        Me.WizardPage6 = New DevComponents.DotNetBar.WizardPage()
        Me.PanelSchedule2B = New System.Windows.Forms.Panel()
        Me.CtrScheduleNuovo2B = New TERMOLOG.Archivi.ctrScheduleNuovo()
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.PanelSchedule1A.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.PanelSchedule1B.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.PanelSchedule2A.SuspendLayout()
        Me.WizardPage6.SuspendLayout()
        Me.PanelSchedule2B.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        '
        '
        '
        Me.Wizard1.BackButtonWidth = 86
        Me.Wizard1.CancelButtonWidth = 86
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FinishButtonWidth = 86
        Me.Wizard1.FooterHeight = 53
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Double
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderHeight = 69
        Me.Wizard1.HeaderImage = My.Resources.wizard_24
        Me.Wizard1.HeaderImageSize = New System.Drawing.Size(42, 28)
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Double
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Wizard1.HelpButtonWidth = 86
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonWidth = 86
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage2, Me.WizardPage4, Me.WizardPage3, Me.WizardPage6})
        '
        'WizardPage1
        '
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Controls.Add(Me.Panel2)
        Me.WizardPage1.Name = "WizardPage1"
        '
        '
        '
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Controls.Add(Me.chkElimina)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RadioButtonAnnuale, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RadioButtonStagionale, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.RadioButtonGiornaliera, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.RadioButtonSettimanale, 0, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.Label3)
        Me.FlowLayoutPanel2.Controls.Add(Me.DateTimePicker3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'DateTimePicker3
        '
        resources.ApplyResources(Me.DateTimePicker3, "DateTimePicker3")
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.ShowUpDown = True
        Me.DateTimePicker3.Value = New Date(2010, 1, 1, 0, 0, 0, 0)
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.DateTimePicker1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.DateTimePicker2)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowUpDown = True
        Me.DateTimePicker1.Value = New Date(2010, 1, 1, 0, 0, 0, 0)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'DateTimePicker2
        '
        resources.ApplyResources(Me.DateTimePicker2, "DateTimePicker2")
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.ShowUpDown = True
        Me.DateTimePicker2.Value = New Date(2010, 12, 31, 0, 0, 0, 0)
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.PaddingLeft = 18
        Me.LabelX3.WordWrap = True
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX4, "LabelX4")
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.PaddingLeft = 18
        Me.LabelX4.WordWrap = True
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.PaddingLeft = 18
        Me.LabelX2.WordWrap = True
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.PaddingLeft = 18
        Me.LabelX1.WordWrap = True
        '
        'RadioButtonAnnuale
        '
        resources.ApplyResources(Me.RadioButtonAnnuale, "RadioButtonAnnuale")
        Me.RadioButtonAnnuale.Checked = True
        Me.RadioButtonAnnuale.Name = "RadioButtonAnnuale"
        Me.RadioButtonAnnuale.TabStop = True
        Me.RadioButtonAnnuale.UseVisualStyleBackColor = True
        '
        'RadioButtonStagionale
        '
        resources.ApplyResources(Me.RadioButtonStagionale, "RadioButtonStagionale")
        Me.RadioButtonStagionale.Name = "RadioButtonStagionale"
        Me.RadioButtonStagionale.UseVisualStyleBackColor = True
        '
        'RadioButtonGiornaliera
        '
        resources.ApplyResources(Me.RadioButtonGiornaliera, "RadioButtonGiornaliera")
        Me.RadioButtonGiornaliera.Name = "RadioButtonGiornaliera"
        Me.RadioButtonGiornaliera.UseVisualStyleBackColor = True
        '
        'RadioButtonSettimanale
        '
        resources.ApplyResources(Me.RadioButtonSettimanale, "RadioButtonSettimanale")
        Me.RadioButtonSettimanale.Name = "RadioButtonSettimanale"
        Me.RadioButtonSettimanale.UseVisualStyleBackColor = True
        '
        'chkElimina
        '
        resources.ApplyResources(Me.chkElimina, "chkElimina")
        '
        '
        '
        Me.chkElimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkElimina.Name = "chkElimina"
        Me.chkElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'WizardPage2
        '
        resources.ApplyResources(Me.WizardPage2, "WizardPage2")
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.Controls.Add(Me.PanelSchedule1A)
        Me.WizardPage2.Name = "WizardPage2"
        '
        '
        '
        Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelSchedule1A
        '
        Me.PanelSchedule1A.BackColor = System.Drawing.Color.White
        Me.PanelSchedule1A.Controls.Add(Me.CtrScheduleNuovo1A)
        resources.ApplyResources(Me.PanelSchedule1A, "PanelSchedule1A")
        Me.PanelSchedule1A.Name = "PanelSchedule1A"
        '
        'CtrScheduleNuovo1A
        '
        Me.CtrScheduleNuovo1A.Al = #12:00:00 AM#
        Me.CtrScheduleNuovo1A.Area = 0R
        resources.ApplyResources(Me.CtrScheduleNuovo1A, "CtrScheduleNuovo1A")
        Me.CtrScheduleNuovo1A.BackColor = System.Drawing.Color.White
        Me.CtrScheduleNuovo1A.Colore = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CtrScheduleNuovo1A.Dal = #12:00:00 AM#
        Me.CtrScheduleNuovo1A.Destinazione = TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale
        Me.CtrScheduleNuovo1A.Hum_max = 0R
        Me.CtrScheduleNuovo1A.Hum_min = 0R
        Me.CtrScheduleNuovo1A.IG_max = 0R
        Me.CtrScheduleNuovo1A.IG_min = 0R
        Me.CtrScheduleNuovo1A.MostraDate = False
        Me.CtrScheduleNuovo1A.Name = "CtrScheduleNuovo1A"
        Me.CtrScheduleNuovo1A.Nome = Nothing
        Me.CtrScheduleNuovo1A.TC_setBack = 0R
        Me.CtrScheduleNuovo1A.TC_setPoint = 0R
        Me.CtrScheduleNuovo1A.TH_setBack = 0R
        Me.CtrScheduleNuovo1A.TH_setPoint = 0R
        Me.CtrScheduleNuovo1A.TImm_Max = 0R
        Me.CtrScheduleNuovo1A.TImm_Min = 0R
        Me.CtrScheduleNuovo1A.V_max = 0R
        Me.CtrScheduleNuovo1A.V_min = 0R
        Me.CtrScheduleNuovo1A.Volume = 0R
        '
        'WizardPage4
        '
        resources.ApplyResources(Me.WizardPage4, "WizardPage4")
        Me.WizardPage4.AntiAlias = False
        Me.WizardPage4.Controls.Add(Me.PanelSchedule1B)
        Me.WizardPage4.Name = "WizardPage4"
        '
        '
        '
        Me.WizardPage4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelSchedule1B
        '
        Me.PanelSchedule1B.BackColor = System.Drawing.Color.White
        Me.PanelSchedule1B.Controls.Add(Me.CtrScheduleNuovo1B)
        resources.ApplyResources(Me.PanelSchedule1B, "PanelSchedule1B")
        Me.PanelSchedule1B.Name = "PanelSchedule1B"
        '
        'CtrScheduleNuovo1B
        '
        Me.CtrScheduleNuovo1B.Al = #12:00:00 AM#
        Me.CtrScheduleNuovo1B.Area = 0R
        resources.ApplyResources(Me.CtrScheduleNuovo1B, "CtrScheduleNuovo1B")
        Me.CtrScheduleNuovo1B.BackColor = System.Drawing.Color.White
        Me.CtrScheduleNuovo1B.Colore = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CtrScheduleNuovo1B.Dal = #12:00:00 AM#
        Me.CtrScheduleNuovo1B.Destinazione = TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale
        Me.CtrScheduleNuovo1B.Hum_max = 0R
        Me.CtrScheduleNuovo1B.Hum_min = 0R
        Me.CtrScheduleNuovo1B.IG_max = 0R
        Me.CtrScheduleNuovo1B.IG_min = 0R
        Me.CtrScheduleNuovo1B.MostraDate = False
        Me.CtrScheduleNuovo1B.Name = "CtrScheduleNuovo1B"
        Me.CtrScheduleNuovo1B.Nome = Nothing
        Me.CtrScheduleNuovo1B.TC_setBack = 0R
        Me.CtrScheduleNuovo1B.TC_setPoint = 0R
        Me.CtrScheduleNuovo1B.TH_setBack = 0R
        Me.CtrScheduleNuovo1B.TH_setPoint = 0R
        Me.CtrScheduleNuovo1B.TImm_Max = 0R
        Me.CtrScheduleNuovo1B.TImm_Min = 0R
        Me.CtrScheduleNuovo1B.V_max = 0R
        Me.CtrScheduleNuovo1B.V_min = 0R
        Me.CtrScheduleNuovo1B.Volume = 0R
        '
        'WizardPage3
        '
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.Controls.Add(Me.PanelSchedule2A)
        Me.WizardPage3.Name = "WizardPage3"
        '
        '
        '
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelSchedule2A
        '
        Me.PanelSchedule2A.BackColor = System.Drawing.Color.White
        Me.PanelSchedule2A.Controls.Add(Me.CtrScheduleNuovo2A)
        resources.ApplyResources(Me.PanelSchedule2A, "PanelSchedule2A")
        Me.PanelSchedule2A.Name = "PanelSchedule2A"
        '
        'CtrScheduleNuovo2A
        '
        Me.CtrScheduleNuovo2A.Al = #12:00:00 AM#
        Me.CtrScheduleNuovo2A.Area = 0R
        resources.ApplyResources(Me.CtrScheduleNuovo2A, "CtrScheduleNuovo2A")
        Me.CtrScheduleNuovo2A.BackColor = System.Drawing.Color.White
        Me.CtrScheduleNuovo2A.Colore = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CtrScheduleNuovo2A.Dal = #12:00:00 AM#
        Me.CtrScheduleNuovo2A.Destinazione = TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale
        Me.CtrScheduleNuovo2A.Hum_max = 0R
        Me.CtrScheduleNuovo2A.Hum_min = 0R
        Me.CtrScheduleNuovo2A.IG_max = 0R
        Me.CtrScheduleNuovo2A.IG_min = 0R
        Me.CtrScheduleNuovo2A.MostraDate = False
        Me.CtrScheduleNuovo2A.Name = "CtrScheduleNuovo2A"
        Me.CtrScheduleNuovo2A.Nome = Nothing
        Me.CtrScheduleNuovo2A.TC_setBack = 0R
        Me.CtrScheduleNuovo2A.TC_setPoint = 0R
        Me.CtrScheduleNuovo2A.TH_setBack = 0R
        Me.CtrScheduleNuovo2A.TH_setPoint = 0R
        Me.CtrScheduleNuovo2A.TImm_Max = 0R
        Me.CtrScheduleNuovo2A.TImm_Min = 0R
        Me.CtrScheduleNuovo2A.V_max = 0R
        Me.CtrScheduleNuovo2A.V_min = 0R
        Me.CtrScheduleNuovo2A.Volume = 0R
        '
        'WizardPage6
        '
        resources.ApplyResources(Me.WizardPage6, "WizardPage6")
        Me.WizardPage6.AntiAlias = False
        Me.WizardPage6.Controls.Add(Me.PanelSchedule2B)
        Me.WizardPage6.Name = "WizardPage6"
        '
        '
        '
        Me.WizardPage6.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage6.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage6.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelSchedule2B
        '
        Me.PanelSchedule2B.BackColor = System.Drawing.Color.White
        Me.PanelSchedule2B.Controls.Add(Me.CtrScheduleNuovo2B)
        resources.ApplyResources(Me.PanelSchedule2B, "PanelSchedule2B")
        Me.PanelSchedule2B.Name = "PanelSchedule2B"
        '
        'CtrScheduleNuovo2B
        '
        Me.CtrScheduleNuovo2B.Al = #12:00:00 AM#
        Me.CtrScheduleNuovo2B.Area = 0R
        resources.ApplyResources(Me.CtrScheduleNuovo2B, "CtrScheduleNuovo2B")
        Me.CtrScheduleNuovo2B.BackColor = System.Drawing.Color.White
        Me.CtrScheduleNuovo2B.Colore = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CtrScheduleNuovo2B.Dal = #12:00:00 AM#
        Me.CtrScheduleNuovo2B.Destinazione = TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale
        Me.CtrScheduleNuovo2B.Hum_max = 0R
        Me.CtrScheduleNuovo2B.Hum_min = 0R
        Me.CtrScheduleNuovo2B.IG_max = 0R
        Me.CtrScheduleNuovo2B.IG_min = 0R
        Me.CtrScheduleNuovo2B.MostraDate = False
        Me.CtrScheduleNuovo2B.Name = "CtrScheduleNuovo2B"
        Me.CtrScheduleNuovo2B.Nome = Nothing
        Me.CtrScheduleNuovo2B.TC_setBack = 0R
        Me.CtrScheduleNuovo2B.TC_setPoint = 0R
        Me.CtrScheduleNuovo2B.TH_setBack = 0R
        Me.CtrScheduleNuovo2B.TH_setPoint = 0R
        Me.CtrScheduleNuovo2B.TImm_Max = 0R
        Me.CtrScheduleNuovo2B.TImm_Min = 0R
        Me.CtrScheduleNuovo2B.V_max = 0R
        Me.CtrScheduleNuovo2B.V_min = 0R
        Me.CtrScheduleNuovo2B.Volume = 0R
        '
        'frmSchedulingWizard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSchedulingWizard"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.WizardPage2.ResumeLayout(False)
        Me.PanelSchedule1A.ResumeLayout(False)
        Me.WizardPage4.ResumeLayout(False)
        Me.PanelSchedule1B.ResumeLayout(False)
        Me.WizardPage3.ResumeLayout(False)
        Me.PanelSchedule2A.ResumeLayout(False)
        Me.WizardPage6.ResumeLayout(False)
        Me.PanelSchedule2B.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelSchedule1A As Panel
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelSchedule2A As Panel
    Friend WithEvents CtrScheduleNuovo1A As ctrScheduleNuovo
    Friend WithEvents CtrScheduleNuovo2A As ctrScheduleNuovo
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents RadioButtonAnnuale As RadioButton
    Friend WithEvents chkElimina As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioButtonStagionale As RadioButton
    Friend WithEvents RadioButtonGiornaliera As RadioButton
    Friend WithEvents RadioButtonSettimanale As RadioButton
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents WizardPage4 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelSchedule1B As Panel
    Friend WithEvents CtrScheduleNuovo1B As ctrScheduleNuovo
    Friend WithEvents WizardPage6 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelSchedule2B As Panel
    Friend WithEvents CtrScheduleNuovo2B As ctrScheduleNuovo
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents DateTimePicker3 As DateTimePicker
End Class
