<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGEN_MiniEolico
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_MiniEolico))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtQEolico_1 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtQEolico_2 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtQEolico_3 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtQEolico_4 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtQEolico_5 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtQEolico_6 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtQEolico_7 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtQEolico_8 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtQEolico_9 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtQEolico_10 = New RensaTra.Controlli.LogicalTextBox()
        Me.txtQEolico_12 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtQEolico_11 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtNomeGen = New RensaTra.Controlli.LogicalTextBox()
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.txtAnnoInstallazione = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ListViewUI = New System.Windows.Forms.ListView()
        Me.txtPot = New RensaTra.Controlli.LogicalTextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ExpandablePanel1.SuspendLayout()
        CType(Me.txtAnnoInstallazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'txtQEolico_1
        '
        resources.ApplyResources(Me.txtQEolico_1, "txtQEolico_1")
        Me.txtQEolico_1.Name = "txtQEolico_1"
        Me.txtQEolico_1.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_1.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_1.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_1.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_1.ValoreMinValidazione = 0.0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        '
        'txtQEolico_2
        '
        resources.ApplyResources(Me.txtQEolico_2, "txtQEolico_2")
        Me.txtQEolico_2.Name = "txtQEolico_2"
        Me.txtQEolico_2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_2.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_2.ValoreMinValidazione = 0.0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'txtQEolico_3
        '
        resources.ApplyResources(Me.txtQEolico_3, "txtQEolico_3")
        Me.txtQEolico_3.Name = "txtQEolico_3"
        Me.txtQEolico_3.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_3.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_3.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_3.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_3.ValoreMinValidazione = 0.0R
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'txtQEolico_4
        '
        resources.ApplyResources(Me.txtQEolico_4, "txtQEolico_4")
        Me.txtQEolico_4.Name = "txtQEolico_4"
        Me.txtQEolico_4.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_4.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_4.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_4.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_4.ValoreMinValidazione = 0.0R
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'txtQEolico_5
        '
        resources.ApplyResources(Me.txtQEolico_5, "txtQEolico_5")
        Me.txtQEolico_5.Name = "txtQEolico_5"
        Me.txtQEolico_5.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_5.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_5.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_5.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_5.ValoreMinValidazione = 0.0R
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'txtQEolico_6
        '
        resources.ApplyResources(Me.txtQEolico_6, "txtQEolico_6")
        Me.txtQEolico_6.Name = "txtQEolico_6"
        Me.txtQEolico_6.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_6.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_6.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_6.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_6.ValoreMinValidazione = 0.0R
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'txtQEolico_7
        '
        resources.ApplyResources(Me.txtQEolico_7, "txtQEolico_7")
        Me.txtQEolico_7.Name = "txtQEolico_7"
        Me.txtQEolico_7.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_7.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_7.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_7.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_7.ValoreMinValidazione = 0.0R
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        '
        'txtQEolico_8
        '
        resources.ApplyResources(Me.txtQEolico_8, "txtQEolico_8")
        Me.txtQEolico_8.Name = "txtQEolico_8"
        Me.txtQEolico_8.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_8.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_8.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_8.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_8.ValoreMinValidazione = 0.0R
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Name = "Label10"
        '
        'txtQEolico_9
        '
        resources.ApplyResources(Me.txtQEolico_9, "txtQEolico_9")
        Me.txtQEolico_9.Name = "txtQEolico_9"
        Me.txtQEolico_9.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_9.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_9.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_9.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_9.ValoreMinValidazione = 0.0R
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Name = "Label11"
        '
        'txtQEolico_10
        '
        resources.ApplyResources(Me.txtQEolico_10, "txtQEolico_10")
        Me.txtQEolico_10.Name = "txtQEolico_10"
        Me.txtQEolico_10.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_10.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_10.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_10.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_10.ValoreMinValidazione = 0.0R
        '
        'txtQEolico_12
        '
        resources.ApplyResources(Me.txtQEolico_12, "txtQEolico_12")
        Me.txtQEolico_12.Name = "txtQEolico_12"
        Me.txtQEolico_12.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_12.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_12.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_12.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_12.ValoreMinValidazione = 0.0R
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Name = "Label12"
        '
        'txtQEolico_11
        '
        resources.ApplyResources(Me.txtQEolico_11, "txtQEolico_11")
        Me.txtQEolico_11.Name = "txtQEolico_11"
        Me.txtQEolico_11.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtQEolico_11.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtQEolico_11.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtQEolico_11.ValoreMaxValidazione = 0.0R
        Me.txtQEolico_11.ValoreMinValidazione = 0.0R
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Name = "Label17"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Name = "Label22"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Name = "Label25"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Name = "Label61"
        '
        'txtNomeGen
        '
        resources.ApplyResources(Me.txtNomeGen, "txtNomeGen")
        Me.txtNomeGen.Name = "txtNomeGen"
        Me.txtNomeGen.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtNomeGen.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtNomeGen.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtNomeGen.ValoreMaxValidazione = 0.0R
        Me.txtNomeGen.ValoreMinValidazione = 0.0R
        '
        'ExpandablePanel1
        '
        Me.ExpandablePanel1.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanel1.Controls.Add(Me.txtAnnoInstallazione)
        Me.ExpandablePanel1.Controls.Add(Me.Label30)
        Me.ExpandablePanel1.Controls.Add(Me.cmbTipo)
        Me.ExpandablePanel1.Controls.Add(Me.Label28)
        Me.ExpandablePanel1.Controls.Add(Me.ListViewUI)
        Me.ExpandablePanel1.Controls.Add(Me.txtPot)
        Me.ExpandablePanel1.Controls.Add(Me.Label27)
        Me.ExpandablePanel1.Controls.Add(Me.Label29)
        Me.ExpandablePanel1.Controls.Add(Me.Label26)
        Me.ExpandablePanel1.Controls.Add(Me.Label61)
        Me.ExpandablePanel1.Controls.Add(Me.txtNomeGen)
        Me.ExpandablePanel1.Controls.Add(Me.Label24)
        Me.ExpandablePanel1.Controls.Add(Me.Label25)
        Me.ExpandablePanel1.Controls.Add(Me.Label19)
        Me.ExpandablePanel1.Controls.Add(Me.Label20)
        Me.ExpandablePanel1.Controls.Add(Me.Label21)
        Me.ExpandablePanel1.Controls.Add(Me.Label22)
        Me.ExpandablePanel1.Controls.Add(Me.Label23)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_12)
        Me.ExpandablePanel1.Controls.Add(Me.Label12)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_11)
        Me.ExpandablePanel1.Controls.Add(Me.Label13)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_10)
        Me.ExpandablePanel1.Controls.Add(Me.Label11)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_9)
        Me.ExpandablePanel1.Controls.Add(Me.Label10)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_8)
        Me.ExpandablePanel1.Controls.Add(Me.Label9)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_7)
        Me.ExpandablePanel1.Controls.Add(Me.Label8)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_6)
        Me.ExpandablePanel1.Controls.Add(Me.Label7)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_5)
        Me.ExpandablePanel1.Controls.Add(Me.Label6)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_4)
        Me.ExpandablePanel1.Controls.Add(Me.Label5)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_3)
        Me.ExpandablePanel1.Controls.Add(Me.Label4)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_2)
        Me.ExpandablePanel1.Controls.Add(Me.Label3)
        Me.ExpandablePanel1.Controls.Add(Me.txtQEolico_1)
        Me.ExpandablePanel1.Controls.Add(Me.Label18)
        Me.ExpandablePanel1.Controls.Add(Me.Label17)
        Me.ExpandablePanel1.Controls.Add(Me.Label16)
        Me.ExpandablePanel1.Controls.Add(Me.Label15)
        Me.ExpandablePanel1.Controls.Add(Me.Label14)
        Me.ExpandablePanel1.Controls.Add(Me.Label2)
        Me.ExpandablePanel1.Controls.Add(Me.Label1)
        Me.ExpandablePanel1.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel1, "ExpandablePanel1")
        Me.ExpandablePanel1.HideControlsWhenCollapsed = True
        Me.ExpandablePanel1.Name = "ExpandablePanel1"
        Me.ExpandablePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanel1.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.Style.GradientAngle = 90
        Me.ExpandablePanel1.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanel1.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.TitleStyle.GradientAngle = 90
        '
        'txtAnnoInstallazione
        '
        resources.ApplyResources(Me.txtAnnoInstallazione, "txtAnnoInstallazione")
        Me.txtAnnoInstallazione.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.txtAnnoInstallazione.Minimum = New Decimal(New Integer() {1920, 0, 0, 0})
        Me.txtAnnoInstallazione.Name = "txtAnnoInstallazione"
        Me.txtAnnoInstallazione.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Name = "Label30"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Name = "Label28"
        '
        'ListViewUI
        '
        Me.ListViewUI.CheckBoxes = True
        resources.ApplyResources(Me.ListViewUI, "ListViewUI")
        Me.ListViewUI.HideSelection = False
        Me.ListViewUI.Name = "ListViewUI"
        Me.ListViewUI.UseCompatibleStateImageBehavior = False
        '
        'txtPot
        '
        resources.ApplyResources(Me.txtPot, "txtPot")
        Me.txtPot.Name = "txtPot"
        Me.txtPot.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtPot.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtPot.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtPot.ValoreMaxValidazione = 0.0R
        Me.txtPot.ValoreMinValidazione = 0.0R
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Name = "Label27"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Name = "Label29"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Name = "Label26"
        '
        'ctrGEN_MiniEolico
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel1)
        Me.Name = "ctrGEN_MiniEolico"
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.ExpandablePanel1.PerformLayout()
        CType(Me.txtAnnoInstallazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_1 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_2 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_3 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_4 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_5 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_6 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_7 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_8 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_9 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_10 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtQEolico_12 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtQEolico_11 As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtNomeGen As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents txtPot As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ListViewUI As System.Windows.Forms.ListView
    Private WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents Label30 As Label
    Friend WithEvents txtAnnoInstallazione As NumericUpDown
End Class
