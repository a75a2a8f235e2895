<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotoreOrario_PreCalcolo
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMotoreOrario_PreCalcolo))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFrom = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkSpecificaIntervallo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.WarningBox1 = New DevComponents.DotNetBar.Controls.WarningBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbCosaCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLocale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.chkLogFolle = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkImpiantoOrario = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel_Zona = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblunitàdicalcolo = New System.Windows.Forms.Label()
        Me.Panel_Impianto = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblintervallodicalcolo = New System.Windows.Forms.Label()
        Me.Panel_Data = New System.Windows.Forms.Panel()
        Me.lblGGcaldo = New System.Windows.Forms.Label()
        Me.DatePickCAM = New RensaTra.Controlli.LogicalDatePicker(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel_Intervallo = New System.Windows.Forms.Panel()
        Me.lblGGcam = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PanelPulsanti1 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PanelPulsanti2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelDettagli = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnDettagli = New DevComponents.DotNetBar.ButtonX()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtrMotoreOrario_DatiGenerali1 = New Termolog.ctrMotoreOrario_DatiGenerali()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbldettagli = New System.Windows.Forms.Label()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.PanelUp = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Bottom = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel_Zona.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel_Impianto.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel_Data.SuspendLayout()
        Me.Panel_Intervallo.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPulsanti1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPulsanti2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        Me.PanelDettagli.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.PanelUp.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Bottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.Color.White
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.Color.White
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'cmbZona
        '
        resources.ApplyResources(Me.cmbZona, "cmbZona")
        Me.cmbZona.DisplayMember = "Text"
        Me.cmbZona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZona.ForeColor = System.Drawing.Color.Black
        Me.cmbZona.FormattingEnabled = True
        Me.cmbZona.Name = "cmbZona"
        Me.cmbZona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbZona, resources.GetString("cmbZona.ToolTip"))
        '
        'cmbFrom
        '
        Me.cmbFrom.DisplayMember = "Text"
        Me.cmbFrom.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFrom, "cmbFrom")
        Me.cmbFrom.ForeColor = System.Drawing.Color.Black
        Me.cmbFrom.FormattingEnabled = True
        Me.cmbFrom.Name = "cmbFrom"
        Me.cmbFrom.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbTo
        '
        Me.cmbTo.DisplayMember = "Text"
        Me.cmbTo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTo, "cmbTo")
        Me.cmbTo.ForeColor = System.Drawing.Color.Black
        Me.cmbTo.FormattingEnabled = True
        Me.cmbTo.Name = "cmbTo"
        Me.cmbTo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkSpecificaIntervallo
        '
        resources.ApplyResources(Me.chkSpecificaIntervallo, "chkSpecificaIntervallo")
        '
        '
        '
        Me.chkSpecificaIntervallo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSpecificaIntervallo.Name = "chkSpecificaIntervallo"
        Me.chkSpecificaIntervallo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'WarningBox1
        '
        Me.WarningBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.WarningBox1.CloseButtonVisible = False
        resources.ApplyResources(Me.WarningBox1, "WarningBox1")
        Me.WarningBox1.ForeColor = System.Drawing.Color.Black
        Me.WarningBox1.Name = "WarningBox1"
        '
        'cmbCosaCalcolo
        '
        resources.ApplyResources(Me.cmbCosaCalcolo, "cmbCosaCalcolo")
        Me.cmbCosaCalcolo.DisplayMember = "Text"
        Me.cmbCosaCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCosaCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCosaCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbCosaCalcolo.FormattingEnabled = True
        Me.cmbCosaCalcolo.Name = "cmbCosaCalcolo"
        Me.cmbCosaCalcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbCosaCalcolo, resources.GetString("cmbCosaCalcolo.ToolTip"))
        '
        'cmbUI
        '
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbUI, resources.GetString("cmbUI.ToolTip"))
        '
        'cmbLocale
        '
        resources.ApplyResources(Me.cmbLocale, "cmbLocale")
        Me.cmbLocale.DisplayMember = "Text"
        Me.cmbLocale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLocale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocale.ForeColor = System.Drawing.Color.Black
        Me.cmbLocale.FormattingEnabled = True
        Me.cmbLocale.Name = "cmbLocale"
        Me.cmbLocale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.cmbLocale, resources.GetString("cmbLocale.ToolTip"))
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, resources.GetString("LinkLabel2.ToolTip"))
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel3, resources.GetString("LinkLabel3.ToolTip"))
        '
        'chkLogFolle
        '
        resources.ApplyResources(Me.chkLogFolle, "chkLogFolle")
        '
        '
        '
        Me.chkLogFolle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLogFolle.Name = "chkLogFolle"
        Me.chkLogFolle.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkImpiantoOrario
        '
        resources.ApplyResources(Me.chkImpiantoOrario, "chkImpiantoOrario")
        '
        '
        '
        Me.chkImpiantoOrario.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImpiantoOrario.Name = "chkImpiantoOrario"
        Me.chkImpiantoOrario.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel_Zona
        '
        Me.Panel_Zona.Controls.Add(Me.cmbCosaCalcolo)
        Me.Panel_Zona.Controls.Add(Me.cmbUI)
        Me.Panel_Zona.Controls.Add(Me.cmbZona)
        Me.Panel_Zona.Controls.Add(Me.cmbLocale)
        resources.ApplyResources(Me.Panel_Zona, "Panel_Zona")
        Me.Panel_Zona.Name = "Panel_Zona"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblunitàdicalcolo)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabel2)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Name = "Label4"
        '
        'lblunitàdicalcolo
        '
        resources.ApplyResources(Me.lblunitàdicalcolo, "lblunitàdicalcolo")
        Me.lblunitàdicalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblunitàdicalcolo.Name = "lblunitàdicalcolo"
        '
        'Panel_Impianto
        '
        resources.ApplyResources(Me.Panel_Impianto, "Panel_Impianto")
        Me.Panel_Impianto.BackColor = System.Drawing.Color.White
        Me.Panel_Impianto.Controls.Add(Me.chkLogFolle)
        Me.Panel_Impianto.Controls.Add(Me.chkImpiantoOrario)
        Me.Panel_Impianto.Name = "Panel_Impianto"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblintervallodicalcolo)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel1)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Name = "Label2"
        '
        'lblintervallodicalcolo
        '
        resources.ApplyResources(Me.lblintervallodicalcolo, "lblintervallodicalcolo")
        Me.lblintervallodicalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblintervallodicalcolo.Name = "lblintervallodicalcolo"
        '
        'Panel_Data
        '
        resources.ApplyResources(Me.Panel_Data, "Panel_Data")
        Me.Panel_Data.BackColor = System.Drawing.Color.White
        Me.Panel_Data.Controls.Add(Me.lblGGcaldo)
        Me.Panel_Data.Controls.Add(Me.DatePickCAM)
        Me.Panel_Data.Controls.Add(Me.Label8)
        Me.Panel_Data.Controls.Add(Me.Label7)
        Me.Panel_Data.Name = "Panel_Data"
        '
        'lblGGcaldo
        '
        resources.ApplyResources(Me.lblGGcaldo, "lblGGcaldo")
        Me.lblGGcaldo.Name = "lblGGcaldo"
        '
        'DatePickCAM
        '
        resources.ApplyResources(Me.DatePickCAM, "DatePickCAM")
        Me.DatePickCAM.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DatePickCAM.Name = "DatePickCAM"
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
        'Panel_Intervallo
        '
        resources.ApplyResources(Me.Panel_Intervallo, "Panel_Intervallo")
        Me.Panel_Intervallo.BackColor = System.Drawing.Color.White
        Me.Panel_Intervallo.Controls.Add(Me.lblGGcam)
        Me.Panel_Intervallo.Controls.Add(Me.chkSpecificaIntervallo)
        Me.Panel_Intervallo.Controls.Add(Me.cmbTo)
        Me.Panel_Intervallo.Controls.Add(Me.cmbFrom)
        Me.Panel_Intervallo.Name = "Panel_Intervallo"
        '
        'lblGGcam
        '
        resources.ApplyResources(Me.lblGGcam, "lblGGcam")
        Me.lblGGcam.Name = "lblGGcam"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.PictureBox4)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Image = My.Resources.Resources.dinamico_potenzainf_check
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'PanelPulsanti1
        '
        Me.PanelPulsanti1.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PanelPulsanti1.Controls.Add(Me.Panel7)
        Me.PanelPulsanti1.Controls.Add(Me.Panel9)
        resources.ApplyResources(Me.PanelPulsanti1, "PanelPulsanti1")
        Me.PanelPulsanti1.Name = "PanelPulsanti1"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.PictureBox3)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Image = My.Resources.Resources.dinamico_fabbideale_check
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'PanelPulsanti2
        '
        Me.PanelPulsanti2.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PanelPulsanti2.Controls.Add(Me.Panel3)
        Me.PanelPulsanti2.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.PanelPulsanti2, "PanelPulsanti2")
        Me.PanelPulsanti2.Name = "PanelPulsanti2"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox2)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Image = My.Resources.Resources.dinamico_noimpianto_check
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.Resources.dinamico_reale
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PanelDettagli)
        Me.PanelMain.Controls.Add(Me.PanelTop)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelDettagli
        '
        resources.ApplyResources(Me.PanelDettagli, "PanelDettagli")
        Me.PanelDettagli.Controls.Add(Me.Panel5)
        Me.PanelDettagli.Name = "PanelDettagli"
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Controls.Add(Me.btnDettagli)
        Me.Panel5.Name = "Panel5"
        '
        'btnDettagli
        '
        Me.btnDettagli.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDettagli.AutoCheckOnClick = True
        Me.btnDettagli.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnDettagli.FocusCuesEnabled = False
        resources.ApplyResources(Me.btnDettagli, "btnDettagli")
        Me.btnDettagli.Name = "btnDettagli"
        Me.btnDettagli.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelTop
        '
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelTop.Name = "PanelTop"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.CtrMotoreOrario_DatiGenerali1, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel_Impianto, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel_Zona, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel_Data, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel_Intervallo, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'CtrMotoreOrario_DatiGenerali1
        '
        resources.ApplyResources(Me.CtrMotoreOrario_DatiGenerali1, "CtrMotoreOrario_DatiGenerali1")
        Me.CtrMotoreOrario_DatiGenerali1.BackColor = System.Drawing.Color.White
        Me.CtrMotoreOrario_DatiGenerali1.CosaCalcolo = TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.ZR
        Me.CtrMotoreOrario_DatiGenerali1.Name = "CtrMotoreOrario_DatiGenerali1"
        '
        'FlowLayoutPanel3
        '
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel3.Controls.Add(Me.lbldettagli)
        Me.FlowLayoutPanel3.Controls.Add(Me.LinkLabel3)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Name = "Label1"
        '
        'lbldettagli
        '
        resources.ApplyResources(Me.lbldettagli, "lbldettagli")
        Me.lbldettagli.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldettagli.Name = "lbldettagli"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(167, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(167, Byte), Integer))
        Me.Line1.Name = "Line1"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'PanelUp
        '
        resources.ApplyResources(Me.PanelUp, "PanelUp")
        Me.PanelUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PanelUp.Controls.Add(Me.Line1)
        Me.PanelUp.Controls.Add(Me.PanelPulsanti1)
        Me.PanelUp.Controls.Add(Me.PanelPulsanti2)
        Me.PanelUp.Controls.Add(Me.Panel4)
        Me.PanelUp.Name = "PanelUp"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Panel4.Controls.Add(Me.lblTitolo)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Bottom
        '
        Me.Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Bottom.Controls.Add(Me.TableLayoutPanel1)
        Me.Bottom.Controls.Add(Me.WarningBox1)
        resources.ApplyResources(Me.Bottom, "Bottom")
        Me.Bottom.Name = "Bottom"
        '
        'frmMotoreOrario_PreCalcolo
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Bottom)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelUp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMotoreOrario_PreCalcolo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel_Zona.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.Panel_Impianto.ResumeLayout(False)
        Me.Panel_Impianto.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel_Data.ResumeLayout(False)
        Me.Panel_Data.PerformLayout()
        Me.Panel_Intervallo.ResumeLayout(False)
        Me.Panel_Intervallo.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPulsanti1.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPulsanti2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelDettagli.ResumeLayout(False)
        Me.PanelDettagli.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.PanelUp.ResumeLayout(False)
        Me.PanelUp.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Bottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CtrMotoreOrario_DatiGenerali1 As ctrMotoreOrario_DatiGenerali
    Friend WithEvents cmbZona As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFrom As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkSpecificaIntervallo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents WarningBox1 As DevComponents.DotNetBar.Controls.WarningBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbCosaCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkImpiantoOrario As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkLogFolle As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel_Data As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel_Intervallo As System.Windows.Forms.Panel
    Friend WithEvents DatePickCAM As RensaTra.Controlli.LogicalDatePicker
    Friend WithEvents Panel_Impianto As System.Windows.Forms.Panel
    Friend WithEvents lblGGcaldo As System.Windows.Forms.Label
    Friend WithEvents cmbLocale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblGGcam As System.Windows.Forms.Label
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblunitàdicalcolo As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblintervallodicalcolo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel_Zona As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelPulsanti1 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelPulsanti2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents PanelDettagli As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnDettagli As DevComponents.DotNetBar.ButtonX
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbldettagli As System.Windows.Forms.Label
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents PanelUp As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Bottom As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
End Class
