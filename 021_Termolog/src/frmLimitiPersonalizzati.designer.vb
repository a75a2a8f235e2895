<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLimitiPersonalizzati
    Inherits DevComponents.DotNetBar.RibbonForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLimitiPersonalizzati))
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GridControl2 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageU_Legge90_Nuovo = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage27 = New System.Windows.Forms.TabPage()
        Me.GridControl_U_2015_Nuovo = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPage28 = New System.Windows.Forms.TabPage()
        Me.GridControl_U_2019_Nuovo = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TabPageU_Legge90_Riqua = New System.Windows.Forms.TabPage()
        Me.TabControl6 = New System.Windows.Forms.TabControl()
        Me.TabPage29 = New System.Windows.Forms.TabPage()
        Me.GridControl_U_2015_Riqua = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPage30 = New System.Windows.Forms.TabPage()
        Me.GridControl_U_2019_Riqua = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.lblFisso = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GridControl3 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GridControl4 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GridControl5 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.GridControl6 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.GridControl7 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.GridControl8 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TabControl5 = New System.Windows.Forms.TabControl()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.GridControl9 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPage20 = New System.Windows.Forms.TabPage()
        Me.GridControl10 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPage21 = New System.Windows.Forms.TabPage()
        Me.GridControl11 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TabPage22 = New System.Windows.Forms.TabPage()
        Me.GridControl12 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TabPage23 = New System.Windows.Forms.TabPage()
        Me.GridControl13 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBar5 = New DevComponents.DotNetBar.RibbonBar()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.cmbListaLimiti = New DevComponents.DotNetBar.ComboBoxItem()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.butOkLimitiPerProgettoCorrente = New DevComponents.DotNetBar.ButtonItem()
        Me.OK_Button = New DevComponents.DotNetBar.ButtonItem()
        Me.butCreaNuovo_Legge90 = New DevComponents.DotNetBar.ButtonItem()
        Me.butElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonTabItem1 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageU_Legge90_Nuovo.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage27.SuspendLayout()
        CType(Me.GridControl_U_2015_Nuovo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage28.SuspendLayout()
        CType(Me.GridControl_U_2019_Nuovo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageU_Legge90_Riqua.SuspendLayout()
        Me.TabControl6.SuspendLayout()
        Me.TabPage29.SuspendLayout()
        CType(Me.GridControl_U_2015_Riqua, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage30.SuspendLayout()
        CType(Me.GridControl_U_2019_Riqua, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.GridControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.GridControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        CType(Me.GridControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage16.SuspendLayout()
        CType(Me.GridControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage17.SuspendLayout()
        CType(Me.GridControl8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage18.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControl5.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        CType(Me.GridControl9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage20.SuspendLayout()
        CType(Me.GridControl10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage21.SuspendLayout()
        CType(Me.GridControl11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage22.SuspendLayout()
        CType(Me.GridControl12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage23.SuspendLayout()
        CType(Me.GridControl13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label14.Name = "Label14"
        '
        'GridControl1
        '
        resources.ApplyResources(Me.GridControl1, "GridControl1")
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl1.SmartSizeBox = False
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label18.Name = "Label18"
        '
        'GridControl2
        '
        resources.ApplyResources(Me.GridControl2, "GridControl2")
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl2.SmartSizeBox = False
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label20.Name = "Label20"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Name = "Label25"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageU_Legge90_Nuovo)
        Me.TabControl1.Controls.Add(Me.TabPageU_Legge90_Riqua)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPageU_Legge90_Nuovo
        '
        Me.TabPageU_Legge90_Nuovo.Controls.Add(Me.TabControl2)
        Me.TabPageU_Legge90_Nuovo.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.TabPageU_Legge90_Nuovo, "TabPageU_Legge90_Nuovo")
        Me.TabPageU_Legge90_Nuovo.Name = "TabPageU_Legge90_Nuovo"
        Me.TabPageU_Legge90_Nuovo.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage27)
        Me.TabControl2.Controls.Add(Me.TabPage28)
        resources.ApplyResources(Me.TabControl2, "TabControl2")
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        '
        'TabPage27
        '
        Me.TabPage27.Controls.Add(Me.GridControl_U_2015_Nuovo)
        resources.ApplyResources(Me.TabPage27, "TabPage27")
        Me.TabPage27.Name = "TabPage27"
        Me.TabPage27.UseVisualStyleBackColor = True
        '
        'GridControl_U_2015_Nuovo
        '
        resources.ApplyResources(Me.GridControl_U_2015_Nuovo, "GridControl_U_2015_Nuovo")
        Me.GridControl_U_2015_Nuovo.Name = "GridControl_U_2015_Nuovo"
        Me.GridControl_U_2015_Nuovo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl_U_2015_Nuovo.SmartSizeBox = False
        '
        'TabPage28
        '
        Me.TabPage28.Controls.Add(Me.GridControl_U_2019_Nuovo)
        resources.ApplyResources(Me.TabPage28, "TabPage28")
        Me.TabPage28.Name = "TabPage28"
        Me.TabPage28.UseVisualStyleBackColor = True
        '
        'GridControl_U_2019_Nuovo
        '
        resources.ApplyResources(Me.GridControl_U_2019_Nuovo, "GridControl_U_2019_Nuovo")
        Me.GridControl_U_2019_Nuovo.Name = "GridControl_U_2019_Nuovo"
        Me.GridControl_U_2019_Nuovo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl_U_2019_Nuovo.SmartSizeBox = False
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.ForeColor = System.Drawing.Color.Gray
        Me.Label46.Name = "Label46"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Name = "Label47"
        '
        'TabPageU_Legge90_Riqua
        '
        Me.TabPageU_Legge90_Riqua.Controls.Add(Me.TabControl6)
        Me.TabPageU_Legge90_Riqua.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.TabPageU_Legge90_Riqua, "TabPageU_Legge90_Riqua")
        Me.TabPageU_Legge90_Riqua.Name = "TabPageU_Legge90_Riqua"
        Me.TabPageU_Legge90_Riqua.UseVisualStyleBackColor = True
        '
        'TabControl6
        '
        Me.TabControl6.Controls.Add(Me.TabPage29)
        Me.TabControl6.Controls.Add(Me.TabPage30)
        resources.ApplyResources(Me.TabControl6, "TabControl6")
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.SelectedIndex = 0
        '
        'TabPage29
        '
        Me.TabPage29.Controls.Add(Me.GridControl_U_2015_Riqua)
        resources.ApplyResources(Me.TabPage29, "TabPage29")
        Me.TabPage29.Name = "TabPage29"
        Me.TabPage29.UseVisualStyleBackColor = True
        '
        'GridControl_U_2015_Riqua
        '
        resources.ApplyResources(Me.GridControl_U_2015_Riqua, "GridControl_U_2015_Riqua")
        Me.GridControl_U_2015_Riqua.Name = "GridControl_U_2015_Riqua"
        Me.GridControl_U_2015_Riqua.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl_U_2015_Riqua.SmartSizeBox = False
        '
        'TabPage30
        '
        Me.TabPage30.Controls.Add(Me.GridControl_U_2019_Riqua)
        resources.ApplyResources(Me.TabPage30, "TabPage30")
        Me.TabPage30.Name = "TabPage30"
        Me.TabPage30.UseVisualStyleBackColor = True
        '
        'GridControl_U_2019_Riqua
        '
        resources.ApplyResources(Me.GridControl_U_2019_Riqua, "GridControl_U_2019_Riqua")
        Me.GridControl_U_2019_Riqua.Name = "GridControl_U_2019_Riqua"
        Me.GridControl_U_2019_Riqua.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl_U_2019_Riqua.SmartSizeBox = False
        '
        'lblFisso
        '
        resources.ApplyResources(Me.lblFisso, "lblFisso")
        Me.lblFisso.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblFisso.ForeColor = System.Drawing.Color.Black
        Me.lblFisso.Name = "lblFisso"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabControl3)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label27)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        resources.ApplyResources(Me.TabControl3, "TabControl3")
        Me.TabControl3.Controls.Add(Me.TabPage2)
        Me.TabControl3.Controls.Add(Me.TabPage3)
        Me.TabControl3.Controls.Add(Me.TabPage4)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GridControl3)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GridControl3
        '
        resources.ApplyResources(Me.GridControl3, "GridControl3")
        Me.GridControl3.Name = "GridControl3"
        Me.GridControl3.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl3.SmartSizeBox = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GridControl4)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GridControl4
        '
        resources.ApplyResources(Me.GridControl4, "GridControl4")
        Me.GridControl4.Name = "GridControl4"
        Me.GridControl4.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl4.SmartSizeBox = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GridControl5)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GridControl5
        '
        resources.ApplyResources(Me.GridControl5, "GridControl5")
        Me.GridControl5.Name = "GridControl5"
        Me.GridControl5.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl5.SmartSizeBox = False
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Name = "Label27"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TabControl4)
        Me.TabPage5.Controls.Add(Me.Label28)
        Me.TabPage5.Controls.Add(Me.Label29)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        resources.ApplyResources(Me.TabControl4, "TabControl4")
        Me.TabControl4.Controls.Add(Me.TabPage14)
        Me.TabControl4.Controls.Add(Me.TabPage16)
        Me.TabControl4.Controls.Add(Me.TabPage17)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.GridControl6)
        resources.ApplyResources(Me.TabPage14, "TabPage14")
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'GridControl6
        '
        resources.ApplyResources(Me.GridControl6, "GridControl6")
        Me.GridControl6.Name = "GridControl6"
        Me.GridControl6.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl6.SmartSizeBox = False
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.GridControl7)
        resources.ApplyResources(Me.TabPage16, "TabPage16")
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'GridControl7
        '
        resources.ApplyResources(Me.GridControl7, "GridControl7")
        Me.GridControl7.Name = "GridControl7"
        Me.GridControl7.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl7.SmartSizeBox = False
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.GridControl8)
        resources.ApplyResources(Me.TabPage17, "TabPage17")
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'GridControl8
        '
        resources.ApplyResources(Me.GridControl8, "GridControl8")
        Me.GridControl8.Name = "GridControl8"
        Me.GridControl8.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl8.SmartSizeBox = False
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Name = "Label29"
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.Panel3)
        Me.TabPage18.Controls.Add(Me.TabControl5)
        Me.TabPage18.Controls.Add(Me.Label35)
        Me.TabPage18.Controls.Add(Me.Label36)
        resources.ApplyResources(Me.TabPage18, "TabPage18")
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.TextBox1)
        Me.Panel3.Controls.Add(Me.TextBox2)
        Me.Panel3.Controls.Add(Me.Label31)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Controls.Add(Me.Label33)
        Me.Panel3.Controls.Add(Me.Label34)
        Me.Panel3.Name = "Panel3"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Name = "Label30"
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'TextBox2
        '
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.Name = "TextBox2"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Name = "Label32"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Name = "Label33"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Name = "Label34"
        '
        'TabControl5
        '
        Me.TabControl5.Controls.Add(Me.TabPage19)
        Me.TabControl5.Controls.Add(Me.TabPage20)
        Me.TabControl5.Controls.Add(Me.TabPage21)
        resources.ApplyResources(Me.TabControl5, "TabControl5")
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.GridControl9)
        resources.ApplyResources(Me.TabPage19, "TabPage19")
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'GridControl9
        '
        resources.ApplyResources(Me.GridControl9, "GridControl9")
        Me.GridControl9.Name = "GridControl9"
        Me.GridControl9.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl9.SmartSizeBox = False
        '
        'TabPage20
        '
        Me.TabPage20.Controls.Add(Me.GridControl10)
        resources.ApplyResources(Me.TabPage20, "TabPage20")
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.UseVisualStyleBackColor = True
        '
        'GridControl10
        '
        resources.ApplyResources(Me.GridControl10, "GridControl10")
        Me.GridControl10.Name = "GridControl10"
        Me.GridControl10.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl10.SmartSizeBox = False
        '
        'TabPage21
        '
        Me.TabPage21.Controls.Add(Me.GridControl11)
        resources.ApplyResources(Me.TabPage21, "TabPage21")
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.UseVisualStyleBackColor = True
        '
        'GridControl11
        '
        resources.ApplyResources(Me.GridControl11, "GridControl11")
        Me.GridControl11.Name = "GridControl11"
        Me.GridControl11.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl11.SmartSizeBox = False
        '
        'Label35
        '
        Me.Label35.ForeColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Name = "Label36"
        '
        'TabPage22
        '
        Me.TabPage22.Controls.Add(Me.GridControl12)
        Me.TabPage22.Controls.Add(Me.Label37)
        Me.TabPage22.Controls.Add(Me.Label38)
        resources.ApplyResources(Me.TabPage22, "TabPage22")
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.UseVisualStyleBackColor = True
        '
        'GridControl12
        '
        resources.ApplyResources(Me.GridControl12, "GridControl12")
        Me.GridControl12.Name = "GridControl12"
        Me.GridControl12.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl12.SmartSizeBox = False
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Name = "Label38"
        '
        'TabPage23
        '
        Me.TabPage23.Controls.Add(Me.GridControl13)
        Me.TabPage23.Controls.Add(Me.Label39)
        Me.TabPage23.Controls.Add(Me.Label40)
        resources.ApplyResources(Me.TabPage23, "TabPage23")
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.UseVisualStyleBackColor = True
        '
        'GridControl13
        '
        resources.ApplyResources(Me.GridControl13, "GridControl13")
        Me.GridControl13.Name = "GridControl13"
        Me.GridControl13.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridControl13.SmartSizeBox = False
        '
        'Label39
        '
        Me.Label39.ForeColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Name = "Label40"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RibbonControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl1.CaptionVisible = True
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel1)
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        Me.RibbonControl1.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RibbonTabItem1})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.RibbonStripFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.RibbonControl1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RibbonControl1.SystemText.MaximizeRibbonText = resources.GetString("RibbonControl1.SystemText.MaximizeRibbonText")
        Me.RibbonControl1.SystemText.MinimizeRibbonText = resources.GetString("RibbonControl1.SystemText.MinimizeRibbonText")
        Me.RibbonControl1.SystemText.QatAddItemText = resources.GetString("RibbonControl1.SystemText.QatAddItemText")
        Me.RibbonControl1.SystemText.QatCustomizeMenuLabel = resources.GetString("RibbonControl1.SystemText.QatCustomizeMenuLabel")
        Me.RibbonControl1.SystemText.QatCustomizeText = resources.GetString("RibbonControl1.SystemText.QatCustomizeText")
        Me.RibbonControl1.SystemText.QatDialogAddButton = resources.GetString("RibbonControl1.SystemText.QatDialogAddButton")
        Me.RibbonControl1.SystemText.QatDialogCancelButton = resources.GetString("RibbonControl1.SystemText.QatDialogCancelButton")
        Me.RibbonControl1.SystemText.QatDialogCaption = resources.GetString("RibbonControl1.SystemText.QatDialogCaption")
        Me.RibbonControl1.SystemText.QatDialogCategoriesLabel = resources.GetString("RibbonControl1.SystemText.QatDialogCategoriesLabel")
        Me.RibbonControl1.SystemText.QatDialogOkButton = resources.GetString("RibbonControl1.SystemText.QatDialogOkButton")
        Me.RibbonControl1.SystemText.QatDialogPlacementCheckbox = resources.GetString("RibbonControl1.SystemText.QatDialogPlacementCheckbox")
        Me.RibbonControl1.SystemText.QatDialogRemoveButton = resources.GetString("RibbonControl1.SystemText.QatDialogRemoveButton")
        Me.RibbonControl1.SystemText.QatPlaceAboveRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceAboveRibbonText")
        Me.RibbonControl1.SystemText.QatPlaceBelowRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceBelowRibbonText")
        Me.RibbonControl1.SystemText.QatRemoveItemText = resources.GetString("RibbonControl1.SystemText.QatRemoveItemText")
        Me.RibbonControl1.TabGroupHeight = 14
        Me.RibbonControl1.TitleText = "Valori limite"
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar2)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar5)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar1)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.StretchLastRibbonBar = True
        Me.RibbonPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = True
        Me.RibbonBar2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar2, "RibbonBar2")
        Me.RibbonBar2.DragDropSupport = True
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RibbonBar2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleVisible = False
        '
        'RibbonBar5
        '
        Me.RibbonBar5.AutoOverflowEnabled = True
        Me.RibbonBar5.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar5, "RibbonBar5")
        Me.RibbonBar5.DragDropSupport = True
        Me.RibbonBar5.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.cmbListaLimiti})
        Me.RibbonBar5.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar5.Name = "RibbonBar5"
        Me.RibbonBar5.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RibbonBar5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.TitleVisible = False
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = "LabelItem1"
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        '
        'cmbListaLimiti
        '
        Me.cmbListaLimiti.ComboWidth = 250
        Me.cmbListaLimiti.DropDownHeight = 106
        Me.cmbListaLimiti.ItemHeight = 16
        Me.cmbListaLimiti.Name = "cmbListaLimiti"
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar1, "RibbonBar1")
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butOkLimitiPerProgettoCorrente, Me.OK_Button, Me.butCreaNuovo_Legge90, Me.butElimina})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'butOkLimitiPerProgettoCorrente
        '
        Me.butOkLimitiPerProgettoCorrente.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butOkLimitiPerProgettoCorrente.Name = "butOkLimitiPerProgettoCorrente"
        Me.butOkLimitiPerProgettoCorrente.SubItemsExpandWidth = 14
        Me.butOkLimitiPerProgettoCorrente.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.SubItemsExpandWidth = 14
        Me.OK_Button.Visible = False
        '
        'butCreaNuovo_Legge90
        '
        Me.butCreaNuovo_Legge90.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butCreaNuovo_Legge90.Name = "butCreaNuovo_Legge90"
        Me.butCreaNuovo_Legge90.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butCreaNuovo_Legge90, "butCreaNuovo_Legge90")
        Me.butCreaNuovo_Legge90.Visible = False
        '
        'butElimina
        '
        Me.butElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butElimina.Name = "butElimina"
        Me.butElimina.SubItemsExpandWidth = 14
        Me.butElimina.Visible = False
        '
        'RibbonTabItem1
        '
        Me.RibbonTabItem1.Checked = True
        Me.RibbonTabItem1.Name = "RibbonTabItem1"
        Me.RibbonTabItem1.Panel = Me.RibbonPanel1
        resources.ApplyResources(Me.RibbonTabItem1, "RibbonTabItem1")
        '
        'PanelTop
        '
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Controls.Add(Me.txtNome)
        Me.PanelTop.Controls.Add(Me.Label25)
        Me.PanelTop.Controls.Add(Me.lblFisso)
        Me.PanelTop.Name = "PanelTop"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label46)
        Me.Panel1.Controls.Add(Me.Label47)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'frmLimitiPersonalizzati
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.RibbonControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLimitiPersonalizzati"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageU_Legge90_Nuovo.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage27.ResumeLayout(False)
        CType(Me.GridControl_U_2015_Nuovo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage28.ResumeLayout(False)
        CType(Me.GridControl_U_2019_Nuovo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageU_Legge90_Riqua.ResumeLayout(False)
        Me.TabControl6.ResumeLayout(False)
        Me.TabPage29.ResumeLayout(False)
        CType(Me.GridControl_U_2015_Riqua, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage30.ResumeLayout(False)
        CType(Me.GridControl_U_2019_Riqua, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.GridControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.GridControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        CType(Me.GridControl6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage16.ResumeLayout(False)
        CType(Me.GridControl7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage17.ResumeLayout(False)
        CType(Me.GridControl8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage18.ResumeLayout(False)
        Me.TabPage18.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabControl5.ResumeLayout(False)
        Me.TabPage19.ResumeLayout(False)
        CType(Me.GridControl9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage20.ResumeLayout(False)
        CType(Me.GridControl10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage21.ResumeLayout(False)
        CType(Me.GridControl11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage22.ResumeLayout(False)
        Me.TabPage22.PerformLayout()
        CType(Me.GridControl12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage23.ResumeLayout(False)
        Me.TabPage23.PerformLayout()
        CType(Me.GridControl13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GridControl1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GridControl2 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lblFisso As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl3 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl4 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl5 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl6 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl7 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl8 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TabControl5 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage19 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl9 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPage20 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl10 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPage21 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl11 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TabPage22 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl12 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TabPage23 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl13 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TabPageU_Legge90_Nuovo As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage27 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl_U_2015_Nuovo As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPage28 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl_U_2019_Nuovo As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TabPageU_Legge90_Riqua As System.Windows.Forms.TabPage
    Friend WithEvents TabControl6 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage29 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl_U_2015_Riqua As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPage30 As System.Windows.Forms.TabPage
    Friend WithEvents GridControl_U_2019_Riqua As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Private WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Private WithEvents RibbonPanel1 As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonBar5 As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Private WithEvents OK_Button As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butElimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonTabItem1 As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents RibbonBar2 As DevComponents.DotNetBar.RibbonBar
    Private WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Public WithEvents cmbListaLimiti As DevComponents.DotNetBar.ComboBoxItem
    Private WithEvents butCreaNuovo_Legge90 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butOkLimitiPerProgettoCorrente As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
