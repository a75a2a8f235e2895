<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSACE_ER_2016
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSACE_ER_2016))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridRangeStyle1 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.butEsporta = New System.Windows.Forms.Button()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.cmbChiusureTrasparenti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbChiusureBasamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbChiusureCoperturaOpache = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbChiusureVerticaliOpache = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCaratteristicheCostruttive = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipologiaEdilizia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbOrigineDati = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSottoTipoMetodologiaCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.butAnnulla = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbMetodologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbTipoIntervento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtAltro_Opache = New System.Windows.Forms.TextBox()
        Me.txtAltro_Coperture = New System.Windows.Forms.TextBox()
        Me.txtAltro_Basamento = New System.Windows.Forms.TextBox()
        Me.txtAltro_Traspa = New System.Windows.Forms.TextBox()
        Me.Txtaltro_carat = New System.Windows.Forms.TextBox()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbSistemaDistribuzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.gridStrutture = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.chkAccediSITO = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        CType(Me.gridStrutture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'butEsporta
        '
        resources.ApplyResources(Me.butEsporta, "butEsporta")
        Me.butEsporta.Name = "butEsporta"
        Me.butEsporta.UseVisualStyleBackColor = True
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.Name = "cmbUI"
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.Name = "lblUI"
        '
        'cmbChiusureTrasparenti
        '
        resources.ApplyResources(Me.cmbChiusureTrasparenti, "cmbChiusureTrasparenti")
        Me.cmbChiusureTrasparenti.DisplayMember = "Text"
        Me.cmbChiusureTrasparenti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbChiusureTrasparenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChiusureTrasparenti.ForeColor = System.Drawing.Color.Black
        Me.cmbChiusureTrasparenti.FormattingEnabled = True
        Me.cmbChiusureTrasparenti.Name = "cmbChiusureTrasparenti"
        '
        'cmbChiusureBasamento
        '
        resources.ApplyResources(Me.cmbChiusureBasamento, "cmbChiusureBasamento")
        Me.cmbChiusureBasamento.DisplayMember = "Text"
        Me.cmbChiusureBasamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbChiusureBasamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChiusureBasamento.ForeColor = System.Drawing.Color.Black
        Me.cmbChiusureBasamento.FormattingEnabled = True
        Me.cmbChiusureBasamento.Name = "cmbChiusureBasamento"
        '
        'cmbChiusureCoperturaOpache
        '
        resources.ApplyResources(Me.cmbChiusureCoperturaOpache, "cmbChiusureCoperturaOpache")
        Me.cmbChiusureCoperturaOpache.DisplayMember = "Text"
        Me.cmbChiusureCoperturaOpache.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbChiusureCoperturaOpache.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChiusureCoperturaOpache.ForeColor = System.Drawing.Color.Black
        Me.cmbChiusureCoperturaOpache.FormattingEnabled = True
        Me.cmbChiusureCoperturaOpache.Name = "cmbChiusureCoperturaOpache"
        '
        'cmbChiusureVerticaliOpache
        '
        resources.ApplyResources(Me.cmbChiusureVerticaliOpache, "cmbChiusureVerticaliOpache")
        Me.cmbChiusureVerticaliOpache.DisplayMember = "Text"
        Me.cmbChiusureVerticaliOpache.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbChiusureVerticaliOpache.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChiusureVerticaliOpache.ForeColor = System.Drawing.Color.Black
        Me.cmbChiusureVerticaliOpache.FormattingEnabled = True
        Me.cmbChiusureVerticaliOpache.Name = "cmbChiusureVerticaliOpache"
        '
        'cmbCaratteristicheCostruttive
        '
        Me.cmbCaratteristicheCostruttive.DisplayMember = "Text"
        Me.cmbCaratteristicheCostruttive.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCaratteristicheCostruttive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCaratteristicheCostruttive.ForeColor = System.Drawing.Color.Black
        Me.cmbCaratteristicheCostruttive.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCaratteristicheCostruttive, "cmbCaratteristicheCostruttive")
        Me.cmbCaratteristicheCostruttive.Name = "cmbCaratteristicheCostruttive"
        '
        'cmbTipologiaEdilizia
        '
        Me.cmbTipologiaEdilizia.DisplayMember = "Text"
        Me.cmbTipologiaEdilizia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaEdilizia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaEdilizia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaEdilizia.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologiaEdilizia, "cmbTipologiaEdilizia")
        Me.cmbTipologiaEdilizia.Name = "cmbTipologiaEdilizia"
        '
        'cmbOrigineDati
        '
        Me.cmbOrigineDati.DisplayMember = "Text"
        Me.cmbOrigineDati.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrigineDati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrigineDati.ForeColor = System.Drawing.Color.Black
        Me.cmbOrigineDati.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOrigineDati, "cmbOrigineDati")
        Me.cmbOrigineDati.Name = "cmbOrigineDati"
        '
        'cmbSottoTipoMetodologiaCalcolo
        '
        Me.cmbSottoTipoMetodologiaCalcolo.DisplayMember = "Text"
        Me.cmbSottoTipoMetodologiaCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSottoTipoMetodologiaCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSottoTipoMetodologiaCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbSottoTipoMetodologiaCalcolo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSottoTipoMetodologiaCalcolo, "cmbSottoTipoMetodologiaCalcolo")
        Me.cmbSottoTipoMetodologiaCalcolo.Name = "cmbSottoTipoMetodologiaCalcolo"
        '
        'butAnnulla
        '
        resources.ApplyResources(Me.butAnnulla, "butAnnulla")
        Me.butAnnulla.Name = "butAnnulla"
        Me.butAnnulla.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.cmbMetodologia, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbUI, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUI, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbSottoTipoMetodologiaCalcolo, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbOrigineDati, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'cmbMetodologia
        '
        Me.cmbMetodologia.DisplayMember = "Text"
        Me.cmbMetodologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodologia.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodologia.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMetodologia, "cmbMetodologia")
        Me.cmbMetodologia.Name = "cmbMetodologia"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'cmbTipoIntervento
        '
        Me.cmbTipoIntervento.DisplayMember = "Text"
        Me.cmbTipoIntervento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoIntervento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoIntervento.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoIntervento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoIntervento, "cmbTipoIntervento")
        Me.cmbTipoIntervento.Name = "cmbTipoIntervento"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipoIntervento, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipologiaEdilizia, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbChiusureTrasparenti, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbChiusureBasamento, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbChiusureCoperturaOpache, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbChiusureVerticaliOpache, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbCaratteristicheCostruttive, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAltro_Opache, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAltro_Coperture, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAltro_Basamento, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAltro_Traspa, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Txtaltro_carat, 2, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'txtAltro_Opache
        '
        resources.ApplyResources(Me.txtAltro_Opache, "txtAltro_Opache")
        Me.txtAltro_Opache.Name = "txtAltro_Opache"
        '
        'txtAltro_Coperture
        '
        resources.ApplyResources(Me.txtAltro_Coperture, "txtAltro_Coperture")
        Me.txtAltro_Coperture.Name = "txtAltro_Coperture"
        '
        'txtAltro_Basamento
        '
        resources.ApplyResources(Me.txtAltro_Basamento, "txtAltro_Basamento")
        Me.txtAltro_Basamento.Name = "txtAltro_Basamento"
        '
        'txtAltro_Traspa
        '
        resources.ApplyResources(Me.txtAltro_Traspa, "txtAltro_Traspa")
        Me.txtAltro_Traspa.Name = "txtAltro_Traspa"
        '
        'Txtaltro_carat
        '
        resources.ApplyResources(Me.Txtaltro_carat, "Txtaltro_carat")
        Me.Txtaltro_carat.Name = "Txtaltro_carat"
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
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderImage = My.Resources.Resources.warning_n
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
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage3})
        '
        'WizardPage1
        '
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        Me.WizardPage1.AntiAlias = False
        '
        '
        '
        Me.WizardPage1.BackColor = System.Drawing.Color.White
        Me.WizardPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.WizardPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.WizardPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbSistemaDistribuzione, 1, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbSistemaDistribuzione
        '
        Me.cmbSistemaDistribuzione.DisplayMember = "Text"
        Me.cmbSistemaDistribuzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSistemaDistribuzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSistemaDistribuzione.ForeColor = System.Drawing.Color.Black
        Me.cmbSistemaDistribuzione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSistemaDistribuzione, "cmbSistemaDistribuzione")
        Me.cmbSistemaDistribuzione.Name = "cmbSistemaDistribuzione"
        '
        'WizardPage3
        '
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        Me.WizardPage3.AntiAlias = False
        '
        '
        '
        Me.WizardPage3.Controls.Add(Me.gridStrutture)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'gridStrutture
        '
        Me.gridStrutture.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.None
        Me.gridStrutture.AllowDrop = True
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = True
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle2.Name = "Standard"
        GridBaseStyle2.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle3.Name = "Column Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridStrutture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridStrutture.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridStrutture.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridStrutture.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Double
        Me.gridStrutture.DefaultRowHeight = 20
        resources.ApplyResources(Me.gridStrutture, "gridStrutture")
        Me.gridStrutture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridStrutture.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridStrutture.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridStrutture.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridStrutture.Name = "gridStrutture"
        Me.gridStrutture.OptimizeInsertRemoveCells = True
        GridRangeStyle1.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table()
        GridRangeStyle1.StyleInfo.Font.Bold = False
        GridRangeStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridRangeStyle1.StyleInfo.Font.Italic = False
        GridRangeStyle1.StyleInfo.Font.Size = 10!
        GridRangeStyle1.StyleInfo.Font.Strikeout = False
        GridRangeStyle1.StyleInfo.Font.Underline = False
        GridRangeStyle1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridStrutture.RangeStyles.AddRange(New Syncfusion.Windows.Forms.Grid.GridRangeStyle() {GridRangeStyle1})
        Me.gridStrutture.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridStrutture.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.gridStrutture.SmartSizeBox = False
        Me.gridStrutture.ThemeName = "Office2007Silver"
        Me.gridStrutture.ThemesEnabled = True
        Me.gridStrutture.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'chkAccediSITO
        '
        resources.ApplyResources(Me.chkAccediSITO, "chkAccediSITO")
        Me.chkAccediSITO.Name = "chkAccediSITO"
        Me.chkAccediSITO.UseVisualStyleBackColor = True
        '
        'frmSACE_ER_2016
        '
        Me.AcceptButton = Me.butEsporta
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.chkAccediSITO)
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.butAnnulla)
        Me.Controls.Add(Me.butEsporta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSACE_ER_2016"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.WizardPage3.ResumeLayout(False)
        CType(Me.gridStrutture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label16 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents butEsporta As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents lblUI As Label
    Friend WithEvents butAnnulla As Button
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbSottoTipoMetodologiaCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbChiusureTrasparenti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbChiusureBasamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbChiusureCoperturaOpache As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbChiusureVerticaliOpache As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbCaratteristicheCostruttive As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTipologiaEdilizia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbOrigineDati As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents cmbMetodologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label7 As Label
    Private WithEvents cmbTipoIntervento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents txtAltro_Opache As TextBox
    Friend WithEvents txtAltro_Coperture As TextBox
    Friend WithEvents txtAltro_Basamento As TextBox
    Friend WithEvents txtAltro_Traspa As TextBox
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents gridStrutture As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label14 As Label
    Friend WithEvents Label9 As Label
    Private WithEvents cmbSistemaDistribuzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkAccediSITO As CheckBox
    Friend WithEvents Txtaltro_carat As TextBox
End Class
