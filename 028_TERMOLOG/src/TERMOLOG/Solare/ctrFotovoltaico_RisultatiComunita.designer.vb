Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFotovoltaico_RisultatiComunita
    Inherits System.Windows.Forms.UserControl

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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewXRis = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.DataGridViewXPrezziEnergia = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.DataGridViewXGen = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.txtIncentivo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtValoreTotale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCuAfm = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTrase = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtBTAU = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRisparmio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmbAlriIncentivi = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.DataGridViewXPrel = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTensione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelRisultati = New System.Windows.Forms.Panel()
        Me.lblCorrezione = New System.Windows.Forms.Label()
        Me.lblZona = New System.Windows.Forms.Label()
        Me.lblTariffaPremio = New System.Windows.Forms.Label()
        Me.DataGridViewXTariffaPremio = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnPrezzoEnergia = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrezzoDic2021 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPrezzoGiu2022 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPrezzoDic2022 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPrezzoGiu2023 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPrezzoDic2023 = New DevComponents.DotNetBar.ButtonItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SymbolBox2 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.tblRisultati = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.DataGridViewXRis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewXPrezziEnergia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewXGen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewXPrel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRisultati.SuspendLayout()
        CType(Me.DataGridViewXTariffaPremio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.tblRisultati.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewXRis
        '
        Me.DataGridViewXRis.AllowUserToAddRows = False
        Me.DataGridViewXRis.AllowUserToDeleteRows = False
        Me.DataGridViewXRis.AllowUserToResizeColumns = False
        Me.DataGridViewXRis.AllowUserToResizeRows = False
        Me.DataGridViewXRis.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewXRis.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridViewXRis.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXRis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewXRis.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewXRis.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewXRis.HighlightSelectedColumnHeaders = False
        Me.DataGridViewXRis.Location = New System.Drawing.Point(20, 697)
        Me.DataGridViewXRis.Name = "DataGridViewXRis"
        Me.DataGridViewXRis.ReadOnly = True
        Me.DataGridViewXRis.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXRis.RowHeadersVisible = False
        Me.DataGridViewXRis.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewXRis.Size = New System.Drawing.Size(1149, 155)
        Me.DataGridViewXRis.TabIndex = 11
        '
        'DataGridViewXPrezziEnergia
        '
        Me.DataGridViewXPrezziEnergia.AllowUserToAddRows = False
        Me.DataGridViewXPrezziEnergia.AllowUserToDeleteRows = False
        Me.DataGridViewXPrezziEnergia.AllowUserToResizeColumns = False
        Me.DataGridViewXPrezziEnergia.AllowUserToResizeRows = False
        Me.DataGridViewXPrezziEnergia.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewXPrezziEnergia.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXPrezziEnergia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewXPrezziEnergia.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewXPrezziEnergia.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewXPrezziEnergia.HighlightSelectedColumnHeaders = False
        Me.DataGridViewXPrezziEnergia.Location = New System.Drawing.Point(20, 39)
        Me.DataGridViewXPrezziEnergia.Name = "DataGridViewXPrezziEnergia"
        Me.DataGridViewXPrezziEnergia.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXPrezziEnergia.RowHeadersVisible = False
        Me.DataGridViewXPrezziEnergia.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewXPrezziEnergia.Size = New System.Drawing.Size(1149, 46)
        Me.DataGridViewXPrezziEnergia.TabIndex = 0
        '
        'DataGridViewXGen
        '
        Me.DataGridViewXGen.AllowUserToAddRows = False
        Me.DataGridViewXGen.AllowUserToDeleteRows = False
        Me.DataGridViewXGen.AllowUserToResizeColumns = False
        Me.DataGridViewXGen.AllowUserToResizeRows = False
        Me.DataGridViewXGen.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewXGen.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridViewXGen.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXGen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewXGen.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewXGen.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewXGen.HighlightSelectedColumnHeaders = False
        Me.DataGridViewXGen.Location = New System.Drawing.Point(20, 383)
        Me.DataGridViewXGen.Name = "DataGridViewXGen"
        Me.DataGridViewXGen.ReadOnly = True
        Me.DataGridViewXGen.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXGen.RowHeadersVisible = False
        Me.DataGridViewXGen.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewXGen.Size = New System.Drawing.Size(1149, 168)
        Me.DataGridViewXGen.TabIndex = 9
        '
        'txtIncentivo
        '
        Me.txtIncentivo.BackColor = System.Drawing.Color.Gainsboro
        '
        '
        '
        Me.txtIncentivo.Border.Class = "TextBoxBorder"
        Me.txtIncentivo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIncentivo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIncentivo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtIncentivo.ForeColor = System.Drawing.Color.Black
        Me.txtIncentivo.Location = New System.Drawing.Point(984, 47)
        Me.txtIncentivo.Name = "txtIncentivo"
        Me.txtIncentivo.PreventEnterBeep = True
        Me.txtIncentivo.ReadOnly = True
        Me.txtIncentivo.Size = New System.Drawing.Size(68, 25)
        Me.txtIncentivo.TabIndex = 38
        Me.txtIncentivo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIncentivo.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(49, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 21)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Incentivo"
        '
        'txtValoreTotale
        '
        Me.txtValoreTotale.BackColor = System.Drawing.Color.Gainsboro
        '
        '
        '
        Me.txtValoreTotale.Border.Class = "TextBoxBorder"
        Me.txtValoreTotale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtValoreTotale.DisabledBackColor = System.Drawing.Color.White
        Me.txtValoreTotale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtValoreTotale.ForeColor = System.Drawing.Color.Black
        Me.txtValoreTotale.Location = New System.Drawing.Point(984, 17)
        Me.txtValoreTotale.Name = "txtValoreTotale"
        Me.txtValoreTotale.PreventEnterBeep = True
        Me.txtValoreTotale.ReadOnly = True
        Me.txtValoreTotale.Size = New System.Drawing.Size(68, 25)
        Me.txtValoreTotale.TabIndex = 36
        Me.txtValoreTotale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValoreTotale.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(49, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 21)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Valore energia"
        '
        'txtCuAfm
        '
        Me.txtCuAfm.BackColor = System.Drawing.Color.Gainsboro
        '
        '
        '
        Me.txtCuAfm.Border.Class = "TextBoxBorder"
        Me.txtCuAfm.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCuAfm.DisabledBackColor = System.Drawing.Color.White
        Me.txtCuAfm.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCuAfm.ForeColor = System.Drawing.Color.Black
        Me.txtCuAfm.Location = New System.Drawing.Point(731, 220)
        Me.txtCuAfm.Name = "txtCuAfm"
        Me.txtCuAfm.PreventEnterBeep = True
        Me.txtCuAfm.ReadOnly = True
        Me.txtCuAfm.Size = New System.Drawing.Size(68, 25)
        Me.txtCuAfm.TabIndex = 3
        Me.txtCuAfm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label19.Location = New System.Drawing.Point(353, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(239, 19)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "Incentivazione dell'energia condivisa"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label18.Location = New System.Drawing.Point(353, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(491, 19)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Valore dell'energia condivisa in termini di contributo economico riconosciuto"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(214, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 21)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "€/anno"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(214, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 21)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "€/anno"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(805, 225)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 19)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "c€/kWh"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(20, 674)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(196, 21)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Energia condivisa [kWh]"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(20, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(343, 21)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Prezzo mensile zonale dell'energia [€/kWh]"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(20, 359)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(420, 21)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Produzione e consumo impianto condominiale [kWh]"
        '
        'txtTrase
        '
        Me.txtTrase.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtTrase.Border.Class = "TextBoxBorder"
        Me.txtTrase.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTrase.DisabledBackColor = System.Drawing.Color.White
        Me.txtTrase.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrase.ForeColor = System.Drawing.Color.Black
        Me.txtTrase.Location = New System.Drawing.Point(352, 220)
        Me.txtTrase.Name = "txtTrase"
        Me.txtTrase.PreventEnterBeep = True
        Me.txtTrase.Size = New System.Drawing.Size(68, 25)
        Me.txtTrase.TabIndex = 1
        Me.txtTrase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(20, 225)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(273, 19)
        Me.Label21.TabIndex = 46
        Me.Label21.Text = "Corrispettivo unitario di scambio forfettario"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(426, 225)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 19)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "c€/kWh"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(607, 225)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 19)
        Me.Label23.TabIndex = 45
        Me.Label23.Text = "c€/kWh"
        '
        'txtBTAU
        '
        Me.txtBTAU.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtBTAU.Border.Class = "TextBoxBorder"
        Me.txtBTAU.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBTAU.DisabledBackColor = System.Drawing.Color.White
        Me.txtBTAU.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBTAU.ForeColor = System.Drawing.Color.Black
        Me.txtBTAU.Location = New System.Drawing.Point(533, 219)
        Me.txtBTAU.Name = "txtBTAU"
        Me.txtBTAU.PreventEnterBeep = True
        Me.txtBTAU.Size = New System.Drawing.Size(68, 25)
        Me.txtBTAU.TabIndex = 2
        Me.txtBTAU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(299, 225)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(47, 19)
        Me.Label24.TabIndex = 48
        Me.Label24.Text = "TRASE"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(486, 225)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 19)
        Me.Label25.TabIndex = 49
        Me.Label25.Text = "BTAU"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(669, 225)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 19)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "CUAf,m"
        '
        'txtRisparmio
        '
        Me.txtRisparmio.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtRisparmio.Border.Class = "TextBoxBorder"
        Me.txtRisparmio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRisparmio.DisabledBackColor = System.Drawing.Color.White
        Me.txtRisparmio.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRisparmio.ForeColor = System.Drawing.Color.Black
        Me.txtRisparmio.Location = New System.Drawing.Point(162, 253)
        Me.txtRisparmio.Name = "txtRisparmio"
        Me.txtRisparmio.PreventEnterBeep = True
        Me.txtRisparmio.Size = New System.Drawing.Size(68, 25)
        Me.txtRisparmio.TabIndex = 4
        Me.txtRisparmio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(237, 255)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 19)
        Me.Label26.TabIndex = 52
        Me.Label26.Text = "c€/kWh"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(20, 255)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(131, 19)
        Me.Label27.TabIndex = 51
        Me.Label27.Text = "Risparmio sui servizi"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(20, 319)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(136, 19)
        Me.Label30.TabIndex = 42
        Me.Label30.Text = "Altri incentivi previsti"
        '
        'cmbAlriIncentivi
        '
        Me.cmbAlriIncentivi.DisplayMember = "Text"
        Me.cmbAlriIncentivi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAlriIncentivi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlriIncentivi.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAlriIncentivi.ForeColor = System.Drawing.Color.Black
        Me.cmbAlriIncentivi.FormattingEnabled = True
        Me.cmbAlriIncentivi.ItemHeight = 19
        Me.cmbAlriIncentivi.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbAlriIncentivi.Location = New System.Drawing.Point(162, 313)
        Me.cmbAlriIncentivi.Name = "cmbAlriIncentivi"
        Me.cmbAlriIncentivi.Size = New System.Drawing.Size(121, 25)
        Me.cmbAlriIncentivi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbAlriIncentivi.TabIndex = 7
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Nessuno"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Superbonus"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Bonus Casa"
        '
        'DataGridViewXPrel
        '
        Me.DataGridViewXPrel.AllowUserToAddRows = False
        Me.DataGridViewXPrel.AllowUserToDeleteRows = False
        Me.DataGridViewXPrel.AllowUserToResizeColumns = False
        Me.DataGridViewXPrel.AllowUserToResizeRows = False
        Me.DataGridViewXPrel.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewXPrel.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridViewXPrel.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXPrel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewXPrel.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewXPrel.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewXPrel.HighlightSelectedColumnHeaders = False
        Me.DataGridViewXPrel.Location = New System.Drawing.Point(20, 591)
        Me.DataGridViewXPrel.Name = "DataGridViewXPrel"
        Me.DataGridViewXPrel.ReadOnly = True
        Me.DataGridViewXPrel.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXPrel.RowHeadersVisible = False
        Me.DataGridViewXPrel.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewXPrel.Size = New System.Drawing.Size(1149, 65)
        Me.DataGridViewXPrel.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(20, 568)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(210, 21)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Prelievo delle unità [kWh]"
        '
        'cmbTensione
        '
        Me.cmbTensione.DisplayMember = "Text"
        Me.cmbTensione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTensione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTensione.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTensione.ForeColor = System.Drawing.Color.Black
        Me.cmbTensione.FormattingEnabled = True
        Me.cmbTensione.ItemHeight = 19
        Me.cmbTensione.Items.AddRange(New Object() {Me.ComboItem5, Me.ComboItem6})
        Me.cmbTensione.Location = New System.Drawing.Point(162, 282)
        Me.cmbTensione.Name = "cmbTensione"
        Me.cmbTensione.Size = New System.Drawing.Size(121, 25)
        Me.cmbTensione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTensione.TabIndex = 8
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Bassa"
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "Media"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 287)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 19)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Tensione impianto"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(49, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 21)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "TOTALE"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(214, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 21)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "€/anno"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label8.Location = New System.Drawing.Point(353, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(289, 19)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Totale del valore dell'energia e dell'incentivo"
        '
        'PanelRisultati
        '
        Me.PanelRisultati.AutoScroll = True
        Me.PanelRisultati.Controls.Add(Me.lblCorrezione)
        Me.PanelRisultati.Controls.Add(Me.lblZona)
        Me.PanelRisultati.Controls.Add(Me.lblTariffaPremio)
        Me.PanelRisultati.Controls.Add(Me.DataGridViewXTariffaPremio)
        Me.PanelRisultati.Controls.Add(Me.Label12)
        Me.PanelRisultati.Controls.Add(Me.btnPrezzoEnergia)
        Me.PanelRisultati.Controls.Add(Me.Panel3)
        Me.PanelRisultati.Controls.Add(Me.cmbTensione)
        Me.PanelRisultati.Controls.Add(Me.Label2)
        Me.PanelRisultati.Controls.Add(Me.DataGridViewXPrel)
        Me.PanelRisultati.Controls.Add(Me.cmbAlriIncentivi)
        Me.PanelRisultati.Controls.Add(Me.txtRisparmio)
        Me.PanelRisultati.Controls.Add(Me.Label26)
        Me.PanelRisultati.Controls.Add(Me.Label27)
        Me.PanelRisultati.Controls.Add(Me.Label3)
        Me.PanelRisultati.Controls.Add(Me.Label25)
        Me.PanelRisultati.Controls.Add(Me.Label24)
        Me.PanelRisultati.Controls.Add(Me.txtBTAU)
        Me.PanelRisultati.Controls.Add(Me.txtTrase)
        Me.PanelRisultati.Controls.Add(Me.Label23)
        Me.PanelRisultati.Controls.Add(Me.Label21)
        Me.PanelRisultati.Controls.Add(Me.Label22)
        Me.PanelRisultati.Controls.Add(Me.Label30)
        Me.PanelRisultati.Controls.Add(Me.DataGridViewXRis)
        Me.PanelRisultati.Controls.Add(Me.DataGridViewXPrezziEnergia)
        Me.PanelRisultati.Controls.Add(Me.DataGridViewXGen)
        Me.PanelRisultati.Controls.Add(Me.txtCuAfm)
        Me.PanelRisultati.Controls.Add(Me.Label9)
        Me.PanelRisultati.Controls.Add(Me.Label15)
        Me.PanelRisultati.Controls.Add(Me.Label14)
        Me.PanelRisultati.Controls.Add(Me.Label1)
        Me.PanelRisultati.Controls.Add(Me.Label13)
        Me.PanelRisultati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRisultati.Location = New System.Drawing.Point(25, 20)
        Me.PanelRisultati.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelRisultati.Name = "PanelRisultati"
        Me.PanelRisultati.Size = New System.Drawing.Size(1200, 643)
        Me.PanelRisultati.TabIndex = 59
        '
        'lblCorrezione
        '
        Me.lblCorrezione.AutoSize = True
        Me.lblCorrezione.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorrezione.Location = New System.Drawing.Point(299, 195)
        Me.lblCorrezione.Name = "lblCorrezione"
        Me.lblCorrezione.Size = New System.Drawing.Size(135, 19)
        Me.lblCorrezione.TabIndex = 66
        Me.lblCorrezione.Text = "Fattore di correzione"
        '
        'lblZona
        '
        Me.lblZona.AutoSize = True
        Me.lblZona.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZona.Location = New System.Drawing.Point(20, 195)
        Me.lblZona.Name = "lblZona"
        Me.lblZona.Size = New System.Drawing.Size(107, 19)
        Me.lblZona.TabIndex = 65
        Me.lblZona.Text = "Zona geografica"
        '
        'lblTariffaPremio
        '
        Me.lblTariffaPremio.AutoSize = True
        Me.lblTariffaPremio.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTariffaPremio.Location = New System.Drawing.Point(20, 170)
        Me.lblTariffaPremio.Name = "lblTariffaPremio"
        Me.lblTariffaPremio.Size = New System.Drawing.Size(346, 19)
        Me.lblTariffaPremio.TabIndex = 64
        Me.lblTariffaPremio.Text = "* Tariffa premio prevista per impianti di potenza RANGE"
        '
        'DataGridViewXTariffaPremio
        '
        Me.DataGridViewXTariffaPremio.AllowUserToAddRows = False
        Me.DataGridViewXTariffaPremio.AllowUserToDeleteRows = False
        Me.DataGridViewXTariffaPremio.AllowUserToResizeColumns = False
        Me.DataGridViewXTariffaPremio.AllowUserToResizeRows = False
        Me.DataGridViewXTariffaPremio.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewXTariffaPremio.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXTariffaPremio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewXTariffaPremio.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewXTariffaPremio.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewXTariffaPremio.HighlightSelectedColumnHeaders = False
        Me.DataGridViewXTariffaPremio.Location = New System.Drawing.Point(20, 121)
        Me.DataGridViewXTariffaPremio.Name = "DataGridViewXTariffaPremio"
        Me.DataGridViewXTariffaPremio.ReadOnly = True
        Me.DataGridViewXTariffaPremio.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridViewXTariffaPremio.RowHeadersVisible = False
        Me.DataGridViewXTariffaPremio.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewXTariffaPremio.Size = New System.Drawing.Size(1149, 46)
        Me.DataGridViewXTariffaPremio.TabIndex = 63
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(20, 97)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(524, 21)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "Tariffa premio [€/MWh] – Allegato Decreto MASE 414 del 7/12/2023"
        '
        'btnPrezzoEnergia
        '
        Me.btnPrezzoEnergia.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrezzoEnergia.AutoExpandOnClick = True
        Me.btnPrezzoEnergia.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnPrezzoEnergia.FocusCuesEnabled = False
        Me.btnPrezzoEnergia.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Underline)
        Me.btnPrezzoEnergia.Location = New System.Drawing.Point(370, 14)
        Me.btnPrezzoEnergia.Name = "btnPrezzoEnergia"
        Me.btnPrezzoEnergia.ShowSubItems = False
        Me.btnPrezzoEnergia.Size = New System.Drawing.Size(100, 23)
        Me.btnPrezzoEnergia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPrezzoEnergia.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPrezzoDic2021, Me.btnPrezzoGiu2022, Me.btnPrezzoDic2022, Me.btnPrezzoGiu2023, Me.btnPrezzoDic2023})
        Me.btnPrezzoEnergia.TabIndex = 61
        Me.btnPrezzoEnergia.Text = "Cambia prezzo"
        '
        'btnPrezzoDic2021
        '
        Me.btnPrezzoDic2021.Name = "btnPrezzoDic2021"
        Me.btnPrezzoDic2021.Text = "Dicembre 2021"
        '
        'btnPrezzoGiu2022
        '
        Me.btnPrezzoGiu2022.Name = "btnPrezzoGiu2022"
        Me.btnPrezzoGiu2022.Text = "Giugno 2022"
        '
        'btnPrezzoDic2022
        '
        Me.btnPrezzoDic2022.Name = "btnPrezzoDic2022"
        Me.btnPrezzoDic2022.Text = "Dicembre 2022"
        '
        'btnPrezzoGiu2023
        '
        Me.btnPrezzoGiu2023.Name = "btnPrezzoGiu2023"
        Me.btnPrezzoGiu2023.Text = "Giugno 2023"
        '
        'btnPrezzoDic2023
        '
        Me.btnPrezzoDic2023.Name = "btnPrezzoDic2023"
        Me.btnPrezzoDic2023.Text = "Dicembre 2023"
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(20, 858)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(110, 46)
        Me.Panel3.TabIndex = 59
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.SymbolBox2)
        Me.Panel2.Controls.Add(Me.SymbolBox1)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtIncentivo)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtValoreTotale)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1250, 110)
        Me.Panel2.TabIndex = 60
        '
        'SymbolBox2
        '
        Me.SymbolBox2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox2.Location = New System.Drawing.Point(14, 47)
        Me.SymbolBox2.Name = "SymbolBox2"
        Me.SymbolBox2.Size = New System.Drawing.Size(29, 23)
        Me.SymbolBox2.Symbol = ChrW(&HF111)
        Me.SymbolBox2.SymbolColor = System.Drawing.Color.SlateBlue
        Me.SymbolBox2.TabIndex = 59
        Me.SymbolBox2.Text = "SymbolBox1"
        '
        'SymbolBox1
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Location = New System.Drawing.Point(14, 17)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(29, 23)
        Me.SymbolBox1.Symbol = ChrW(&HF111)
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.MediumSeaGreen
        Me.SymbolBox1.TabIndex = 59
        Me.SymbolBox1.Text = "SymbolBox1"
        '
        'tblRisultati
        '
        Me.tblRisultati.ColumnCount = 3
        Me.tblRisultati.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblRisultati.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblRisultati.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblRisultati.Controls.Add(Me.PanelRisultati, 1, 1)
        Me.tblRisultati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblRisultati.Location = New System.Drawing.Point(0, 110)
        Me.tblRisultati.Name = "tblRisultati"
        Me.tblRisultati.RowCount = 2
        Me.tblRisultati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblRisultati.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRisultati.Size = New System.Drawing.Size(1250, 663)
        Me.tblRisultati.TabIndex = 61
        '
        'ctrFotovoltaico_RisultatiComunita
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblRisultati)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrFotovoltaico_RisultatiComunita"
        Me.Size = New System.Drawing.Size(1250, 773)
        CType(Me.DataGridViewXRis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewXPrezziEnergia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewXGen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewXPrel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRisultati.ResumeLayout(False)
        Me.PanelRisultati.PerformLayout()
        CType(Me.DataGridViewXTariffaPremio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tblRisultati.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridViewXRis As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewXPrezziEnergia As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewXGen As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents txtIncentivo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtValoreTotale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCuAfm As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTrase As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtBTAU As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRisparmio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cmbAlriIncentivi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents DataGridViewXPrel As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTensione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelRisultati As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SymbolBox2 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnPrezzoEnergia As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrezzoDic2021 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrezzoGiu2022 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrezzoDic2022 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnPrezzoGiu2023 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tblRisultati As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblCorrezione As System.Windows.Forms.Label
    Friend WithEvents lblZona As System.Windows.Forms.Label
    Friend WithEvents lblTariffaPremio As System.Windows.Forms.Label
    Friend WithEvents DataGridViewXTariffaPremio As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnPrezzoDic2023 As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
