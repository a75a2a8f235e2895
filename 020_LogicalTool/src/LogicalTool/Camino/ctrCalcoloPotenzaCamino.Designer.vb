Namespace LogicalTool.Camino
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCalcoloPotenzaCamino
    Inherits System.Windows.Forms.UserControl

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
        Me.txtComune = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.lblComune = New DevComponents.DotNetBar.LabelX
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.lblIndirizzo = New DevComponents.DotNetBar.LabelX
        Me.txtProv = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtCAP = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtCivico = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtAltitudine = New RensaTra.Controlli.LogicalTextBox
        Me.lblAltitudine = New DevComponents.DotNetBar.LabelX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.cmbCaminetto = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.lblCaminetto = New DevComponents.DotNetBar.LabelX
        Me.lblCombustibile = New DevComponents.DotNetBar.LabelX
        Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.lblArea = New DevComponents.DotNetBar.LabelX
        Me.txtArea = New RensaTra.Controlli.LogicalTextBox
        Me.lblAltezza = New DevComponents.DotNetBar.LabelX
        Me.txtAltezza = New RensaTra.Controlli.LogicalTextBox
        Me.lblCurve = New DevComponents.DotNetBar.LabelX
        Me.txtCurve = New RensaTra.Controlli.LogicalTextBox
        Me.lblLunghezza = New DevComponents.DotNetBar.LabelX
        Me.txtLunghezza = New RensaTra.Controlli.LogicalTextBox
        Me.lblN = New DevComponents.DotNetBar.LabelX
        Me.lblK = New DevComponents.DotNetBar.LabelX
        Me.lblS = New DevComponents.DotNetBar.LabelX
        Me.lblH = New DevComponents.DotNetBar.LabelX
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX
        Me.lblPutile = New DevComponents.DotNetBar.LabelX
        Me.lblPkW = New DevComponents.DotNetBar.LabelX
        Me.lblP = New DevComponents.DotNetBar.LabelX
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX
        Me.LabelX18 = New DevComponents.DotNetBar.LabelX
        Me.LabelX19 = New DevComponents.DotNetBar.LabelX
        Me.LabelX20 = New DevComponents.DotNetBar.LabelX
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtComune
        '
        '
        '
        '
        Me.txtComune.Border.Class = "TextBoxBorder"
        Me.txtComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtComune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtComune.Location = New System.Drawing.Point(121, 23)
        Me.txtComune.Name = "txtComune"
        Me.txtComune.PreventEnterBeep = True
        Me.txtComune.Size = New System.Drawing.Size(563, 25)
        Me.txtComune.TabIndex = 0
        '
        'lblComune
        '
        Me.lblComune.AutoSize = True
        '
        '
        '
        Me.lblComune.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblComune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblComune.Location = New System.Drawing.Point(23, 25)
        Me.lblComune.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblComune.Name = "lblComune"
        Me.lblComune.Size = New System.Drawing.Size(52, 20)
        Me.lblComune.TabIndex = 1
        Me.lblComune.Text = "Comune"
        '
        'txtIndirizzo
        '
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtIndirizzo.Location = New System.Drawing.Point(121, 59)
        Me.txtIndirizzo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(563, 25)
        Me.txtIndirizzo.TabIndex = 3
        '
        'lblIndirizzo
        '
        Me.lblIndirizzo.AutoSize = True
        '
        '
        '
        Me.lblIndirizzo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblIndirizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblIndirizzo.Location = New System.Drawing.Point(23, 60)
        Me.lblIndirizzo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblIndirizzo.Name = "lblIndirizzo"
        Me.lblIndirizzo.Size = New System.Drawing.Size(52, 20)
        Me.lblIndirizzo.TabIndex = 3
        Me.lblIndirizzo.Text = "Indirizzo"
        '
        'txtProv
        '
        '
        '
        '
        Me.txtProv.Border.Class = "TextBoxBorder"
        Me.txtProv.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProv.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtProv.Location = New System.Drawing.Point(696, 23)
        Me.txtProv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtProv.Name = "txtProv"
        Me.txtProv.PreventEnterBeep = True
        Me.txtProv.Size = New System.Drawing.Size(40, 25)
        Me.txtProv.TabIndex = 1
        '
        'txtCAP
        '
        '
        '
        '
        Me.txtCAP.Border.Class = "TextBoxBorder"
        Me.txtCAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCAP.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCAP.Location = New System.Drawing.Point(747, 23)
        Me.txtCAP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.PreventEnterBeep = True
        Me.txtCAP.Size = New System.Drawing.Size(60, 25)
        Me.txtCAP.TabIndex = 2
        '
        'txtCivico
        '
        '
        '
        '
        Me.txtCivico.Border.Class = "TextBoxBorder"
        Me.txtCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCivico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCivico.Location = New System.Drawing.Point(696, 59)
        Me.txtCivico.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCivico.Name = "txtCivico"
        Me.txtCivico.PreventEnterBeep = True
        Me.txtCivico.Size = New System.Drawing.Size(111, 25)
        Me.txtCivico.TabIndex = 4
        '
        'txtAltitudine
        '
        Me.txtAltitudine.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAltitudine.Location = New System.Drawing.Point(121, 94)
        Me.txtAltitudine.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAltitudine.Name = "txtAltitudine"
        Me.txtAltitudine.Size = New System.Drawing.Size(60, 25)
        Me.txtAltitudine.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtAltitudine.TabIndex = 5
        Me.txtAltitudine.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtAltitudine.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtAltitudine.ValoreMaxValidazione = 0
        Me.txtAltitudine.ValoreMinValidazione = 0
        '
        'lblAltitudine
        '
        Me.lblAltitudine.AutoSize = True
        '
        '
        '
        Me.lblAltitudine.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAltitudine.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblAltitudine.Location = New System.Drawing.Point(23, 95)
        Me.lblAltitudine.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblAltitudine.Name = "lblAltitudine"
        Me.lblAltitudine.Size = New System.Drawing.Size(92, 20)
        Me.lblAltitudine.TabIndex = 8
        Me.lblAltitudine.Text = "Altitudine s.l.m."
        '
        'LabelX2
        '
        Me.LabelX2.AutoSize = True
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX2.Location = New System.Drawing.Point(187, 97)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(14, 20)
        Me.LabelX2.TabIndex = 9
        Me.LabelX2.Text = "m"
        '
        'cmbCaminetto
        '
        Me.cmbCaminetto.DisplayMember = "Text"
        Me.cmbCaminetto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCaminetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCaminetto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbCaminetto.FormattingEnabled = True
        Me.cmbCaminetto.ItemHeight = 19
        Me.cmbCaminetto.Location = New System.Drawing.Point(121, 128)
        Me.cmbCaminetto.Name = "cmbCaminetto"
        Me.cmbCaminetto.Size = New System.Drawing.Size(100, 25)
        Me.cmbCaminetto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbCaminetto.TabIndex = 6
        '
        'lblCaminetto
        '
        Me.lblCaminetto.AutoSize = True
        '
        '
        '
        Me.lblCaminetto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCaminetto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCaminetto.Location = New System.Drawing.Point(24, 130)
        Me.lblCaminetto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblCaminetto.Name = "lblCaminetto"
        Me.lblCaminetto.Size = New System.Drawing.Size(64, 20)
        Me.lblCaminetto.TabIndex = 11
        Me.lblCaminetto.Text = "Caminetto"
        '
        'lblCombustibile
        '
        Me.lblCombustibile.AutoSize = True
        '
        '
        '
        Me.lblCombustibile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCombustibile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCombustibile.Location = New System.Drawing.Point(24, 163)
        Me.lblCombustibile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblCombustibile.Name = "lblCombustibile"
        Me.lblCombustibile.Size = New System.Drawing.Size(80, 20)
        Me.lblCombustibile.TabIndex = 13
        Me.lblCombustibile.Text = "Combustibile"
        '
        'cmbCombustibile
        '
        Me.cmbCombustibile.DisplayMember = "Text"
        Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCombustibile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbCombustibile.FormattingEnabled = True
        Me.cmbCombustibile.ItemHeight = 19
        Me.cmbCombustibile.Location = New System.Drawing.Point(121, 161)
        Me.cmbCombustibile.Name = "cmbCombustibile"
        Me.cmbCombustibile.Size = New System.Drawing.Size(100, 25)
        Me.cmbCombustibile.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbCombustibile.TabIndex = 7
        '
        'lblArea
        '
        Me.lblArea.AutoSize = True
        '
        '
        '
        Me.lblArea.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblArea.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblArea.Location = New System.Drawing.Point(24, 198)
        Me.lblArea.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(48, 20)
        Me.lblArea.TabIndex = 15
        Me.lblArea.Text = "Sezione"
        '
        'txtArea
        '
        Me.txtArea.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtArea.Location = New System.Drawing.Point(121, 195)
        Me.txtArea.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(60, 25)
        Me.txtArea.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtArea.TabIndex = 8
        Me.txtArea.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtArea.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtArea.ValoreMaxValidazione = 0
        Me.txtArea.ValoreMinValidazione = 0
        '
        'lblAltezza
        '
        Me.lblAltezza.AutoSize = True
        '
        '
        '
        Me.lblAltezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAltezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblAltezza.Location = New System.Drawing.Point(24, 233)
        Me.lblAltezza.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblAltezza.Name = "lblAltezza"
        Me.lblAltezza.Size = New System.Drawing.Size(45, 20)
        Me.lblAltezza.TabIndex = 17
        Me.lblAltezza.Text = "Altezza"
        '
        'txtAltezza
        '
        Me.txtAltezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAltezza.Location = New System.Drawing.Point(121, 230)
        Me.txtAltezza.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAltezza.Name = "txtAltezza"
        Me.txtAltezza.Size = New System.Drawing.Size(60, 25)
        Me.txtAltezza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtAltezza.TabIndex = 9
        Me.txtAltezza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtAltezza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtAltezza.ValoreMaxValidazione = 0
        Me.txtAltezza.ValoreMinValidazione = 0
        '
        'lblCurve
        '
        Me.lblCurve.AutoSize = True
        '
        '
        '
        Me.lblCurve.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCurve.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCurve.Location = New System.Drawing.Point(24, 268)
        Me.lblCurve.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblCurve.Name = "lblCurve"
        Me.lblCurve.Size = New System.Drawing.Size(36, 20)
        Me.lblCurve.TabIndex = 19
        Me.lblCurve.Text = "Curve"
        '
        'txtCurve
        '
        Me.txtCurve.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCurve.Location = New System.Drawing.Point(121, 265)
        Me.txtCurve.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCurve.Name = "txtCurve"
        Me.txtCurve.Size = New System.Drawing.Size(60, 25)
        Me.txtCurve.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtCurve.TabIndex = 10
        Me.txtCurve.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtCurve.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtCurve.ValoreMaxValidazione = 0
        Me.txtCurve.ValoreMinValidazione = 0
        '
        'lblLunghezza
        '
        Me.lblLunghezza.AutoSize = True
        '
        '
        '
        Me.lblLunghezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLunghezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblLunghezza.Location = New System.Drawing.Point(24, 303)
        Me.lblLunghezza.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblLunghezza.Name = "lblLunghezza"
        Me.lblLunghezza.Size = New System.Drawing.Size(65, 20)
        Me.lblLunghezza.TabIndex = 21
        Me.lblLunghezza.Text = "Lunghezza"
        '
        'txtLunghezza
        '
        Me.txtLunghezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLunghezza.Location = New System.Drawing.Point(121, 300)
        Me.txtLunghezza.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLunghezza.Name = "txtLunghezza"
        Me.txtLunghezza.Size = New System.Drawing.Size(60, 25)
        Me.txtLunghezza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtLunghezza.TabIndex = 11
        Me.txtLunghezza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtLunghezza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtLunghezza.ValoreMaxValidazione = 0
        Me.txtLunghezza.ValoreMinValidazione = 0
        '
        'lblN
        '
        Me.lblN.AutoSize = True
        '
        '
        '
        Me.lblN.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblN.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblN.Location = New System.Drawing.Point(233, 131)
        Me.lblN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblN.Name = "lblN"
        Me.lblN.Size = New System.Drawing.Size(8, 20)
        Me.lblN.TabIndex = 22
        Me.lblN.Text = "-"
        '
        'lblK
        '
        Me.lblK.AutoSize = True
        '
        '
        '
        Me.lblK.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblK.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblK.Location = New System.Drawing.Point(233, 164)
        Me.lblK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblK.Name = "lblK"
        Me.lblK.Size = New System.Drawing.Size(8, 20)
        Me.lblK.TabIndex = 23
        Me.lblK.Text = "-"
        '
        'lblS
        '
        Me.lblS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblS.AutoSize = True
        '
        '
        '
        Me.lblS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblS.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblS.Location = New System.Drawing.Point(161, 5)
        Me.lblS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblS.Name = "lblS"
        Me.lblS.Size = New System.Drawing.Size(27, 20)
        Me.lblS.TabIndex = 24
        Me.lblS.Text = "0.00"
        Me.lblS.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lblH
        '
        Me.lblH.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblH.AutoSize = True
        '
        '
        '
        Me.lblH.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblH.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblH.Location = New System.Drawing.Point(161, 36)
        Me.lblH.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New System.Drawing.Size(27, 20)
        Me.lblH.TabIndex = 25
        Me.lblH.Text = "0.00"
        Me.lblH.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX1
        '
        Me.LabelX1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX1.AutoSize = True
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX1.Location = New System.Drawing.Point(3, 128)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.PaddingBottom = 3
        Me.LabelX1.Size = New System.Drawing.Size(130, 23)
        Me.LabelX1.TabIndex = 26
        Me.LabelX1.Text = "Potenza utile focolare"
        '
        'LabelX3
        '
        Me.LabelX3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX3.AutoSize = True
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX3.Location = New System.Drawing.Point(3, 97)
        Me.LabelX3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.PaddingBottom = 3
        Me.LabelX3.Size = New System.Drawing.Size(115, 23)
        Me.LabelX3.TabIndex = 27
        Me.LabelX3.Text = "Potenza al focolare"
        '
        'LabelX4
        '
        Me.LabelX4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX4.AutoSize = True
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX4.Location = New System.Drawing.Point(3, 66)
        Me.LabelX4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.PaddingBottom = 3
        Me.LabelX4.Size = New System.Drawing.Size(115, 23)
        Me.LabelX4.TabIndex = 28
        Me.LabelX4.Text = "Potenza al focolare"
        '
        'lblPutile
        '
        Me.lblPutile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPutile.AutoSize = True
        '
        '
        '
        Me.lblPutile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPutile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPutile.Location = New System.Drawing.Point(139, 129)
        Me.lblPutile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblPutile.Name = "lblPutile"
        Me.lblPutile.Size = New System.Drawing.Size(49, 20)
        Me.lblPutile.TabIndex = 29
        Me.lblPutile.Text = "0000.00"
        Me.lblPutile.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lblPkW
        '
        Me.lblPkW.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPkW.AutoSize = True
        '
        '
        '
        Me.lblPkW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblPkW.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPkW.Location = New System.Drawing.Point(139, 98)
        Me.lblPkW.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblPkW.Name = "lblPkW"
        Me.lblPkW.Size = New System.Drawing.Size(49, 20)
        Me.lblPkW.TabIndex = 30
        Me.lblPkW.Text = "0000.00"
        Me.lblPkW.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lblP
        '
        Me.lblP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblP.AutoSize = True
        '
        '
        '
        Me.lblP.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.lblP.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblP.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblP.Location = New System.Drawing.Point(139, 67)
        Me.lblP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(49, 20)
        Me.lblP.TabIndex = 31
        Me.lblP.Text = "0000.00"
        Me.lblP.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX5
        '
        Me.LabelX5.AutoSize = True
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.LabelX5.Location = New System.Drawing.Point(233, 197)
        Me.LabelX5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(147, 20)
        Me.LabelX5.TabIndex = 28
        Me.LabelX5.Text = "Sezione canna fumaria "
        '
        'LabelX6
        '
        Me.LabelX6.AutoSize = True
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.LabelX6.Location = New System.Drawing.Point(233, 232)
        Me.LabelX6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(657, 20)
        Me.LabelX6.TabIndex = 28
        Me.LabelX6.Text = "Altezza utile calcolata dal piano mediano della fiamma fino al termine della canna" & _
            " fumaria comignolo compreso"
        '
        'LabelX7
        '
        Me.LabelX7.AutoSize = True
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX7.Location = New System.Drawing.Point(188, 198)
        Me.LabelX7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(25, 20)
        Me.LabelX7.TabIndex = 28
        Me.LabelX7.Text = "cm²"
        '
        'LabelX8
        '
        Me.LabelX8.AutoSize = True
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX8.Location = New System.Drawing.Point(188, 231)
        Me.LabelX8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(14, 20)
        Me.LabelX8.TabIndex = 28
        Me.LabelX8.Text = "m"
        '
        'LabelX9
        '
        Me.LabelX9.AutoSize = True
        '
        '
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.LabelX9.Location = New System.Drawing.Point(233, 267)
        Me.LabelX9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(215, 20)
        Me.LabelX9.TabIndex = 28
        Me.LabelX9.Text = "Numero di curve o cambi di sezione"
        '
        'LabelX10
        '
        Me.LabelX10.AutoSize = True
        '
        '
        '
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.LabelX10.Location = New System.Drawing.Point(233, 302)
        Me.LabelX10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(279, 20)
        Me.LabelX10.TabIndex = 28
        Me.LabelX10.Text = "Lunghezza dei tratti orizzontali o poco inclinati"
        '
        'LabelX11
        '
        Me.LabelX11.AutoSize = True
        '
        '
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX11.Location = New System.Drawing.Point(188, 301)
        Me.LabelX11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(14, 20)
        Me.LabelX11.TabIndex = 28
        Me.LabelX11.Text = "m"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 653.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblPutile, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPkW, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblP, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX17, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX16, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblS, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX14, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblH, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX12, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX13, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX15, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX18, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX19, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX20, 2, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(22, 359)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(671, 158)
        Me.TableLayoutPanel1.TabIndex = 32
        '
        'LabelX17
        '
        Me.LabelX17.AutoSize = True
        '
        '
        '
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX17.Location = New System.Drawing.Point(194, 35)
        Me.LabelX17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX17.Name = "LabelX17"
        Me.LabelX17.Size = New System.Drawing.Size(14, 20)
        Me.LabelX17.TabIndex = 28
        Me.LabelX17.Text = "m"
        '
        'LabelX16
        '
        Me.LabelX16.AutoSize = True
        '
        '
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX16.Location = New System.Drawing.Point(194, 4)
        Me.LabelX16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(25, 20)
        Me.LabelX16.TabIndex = 28
        Me.LabelX16.Text = "cm²"
        '
        'LabelX14
        '
        Me.LabelX14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX14.AutoSize = True
        '
        '
        '
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.LabelX14.Location = New System.Drawing.Point(240, 5)
        Me.LabelX14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(259, 20)
        Me.LabelX14.TabIndex = 28
        Me.LabelX14.Text = "Sezione ricorretta in funzione dell'altitudine"
        '
        'LabelX12
        '
        Me.LabelX12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX12.AutoSize = True
        '
        '
        '
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX12.Location = New System.Drawing.Point(3, 4)
        Me.LabelX12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.PaddingBottom = 3
        Me.LabelX12.Size = New System.Drawing.Size(106, 23)
        Me.LabelX12.TabIndex = 24
        Me.LabelX12.Text = "Sezione ricorretta"
        '
        'LabelX13
        '
        Me.LabelX13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX13.AutoSize = True
        '
        '
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX13.Location = New System.Drawing.Point(3, 35)
        Me.LabelX13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.PaddingBottom = 3
        Me.LabelX13.Size = New System.Drawing.Size(102, 23)
        Me.LabelX13.TabIndex = 25
        Me.LabelX13.Text = "Altezza ricorretta"
        '
        'LabelX15
        '
        Me.LabelX15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelX15.AutoSize = True
        '
        '
        '
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.LabelX15.Location = New System.Drawing.Point(240, 36)
        Me.LabelX15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(367, 20)
        Me.LabelX15.TabIndex = 28
        Me.LabelX15.Text = "Altezza ricorretta in funzione delle curve e dei tratti orizzontali"
        '
        'LabelX18
        '
        Me.LabelX18.AutoSize = True
        '
        '
        '
        Me.LabelX18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX18.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX18.Location = New System.Drawing.Point(194, 66)
        Me.LabelX18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX18.Name = "LabelX18"
        Me.LabelX18.Size = New System.Drawing.Size(40, 20)
        Me.LabelX18.TabIndex = 28
        Me.LabelX18.Text = "kCal/h"
        '
        'LabelX19
        '
        Me.LabelX19.AutoSize = True
        '
        '
        '
        Me.LabelX19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX19.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX19.Location = New System.Drawing.Point(194, 97)
        Me.LabelX19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX19.Name = "LabelX19"
        Me.LabelX19.Size = New System.Drawing.Size(22, 20)
        Me.LabelX19.TabIndex = 28
        Me.LabelX19.Text = "kW"
        '
        'LabelX20
        '
        Me.LabelX20.AutoSize = True
        '
        '
        '
        Me.LabelX20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX20.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX20.Location = New System.Drawing.Point(194, 128)
        Me.LabelX20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX20.Name = "LabelX20"
        Me.LabelX20.Size = New System.Drawing.Size(22, 20)
        Me.LabelX20.TabIndex = 28
        Me.LabelX20.Text = "kW"
        '
        'Line1
        '
        Me.Line1.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(22, 334)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(785, 23)
        Me.Line1.TabIndex = 33
        Me.Line1.Text = "Line1"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(568, 98)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(116, 17)
        Me.LinkLabel1.TabIndex = 34
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Esempio numerico"
        '
        'ctrCalcoloPotenzaCamino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.LabelX10)
        Me.Controls.Add(Me.LabelX9)
        Me.Controls.Add(Me.LabelX6)
        Me.Controls.Add(Me.LabelX11)
        Me.Controls.Add(Me.LabelX8)
        Me.Controls.Add(Me.LabelX7)
        Me.Controls.Add(Me.LabelX5)
        Me.Controls.Add(Me.lblK)
        Me.Controls.Add(Me.lblN)
        Me.Controls.Add(Me.lblLunghezza)
        Me.Controls.Add(Me.txtLunghezza)
        Me.Controls.Add(Me.lblCurve)
        Me.Controls.Add(Me.txtCurve)
        Me.Controls.Add(Me.lblAltezza)
        Me.Controls.Add(Me.txtAltezza)
        Me.Controls.Add(Me.lblArea)
        Me.Controls.Add(Me.txtArea)
        Me.Controls.Add(Me.lblCombustibile)
        Me.Controls.Add(Me.cmbCombustibile)
        Me.Controls.Add(Me.lblCaminetto)
        Me.Controls.Add(Me.cmbCaminetto)
        Me.Controls.Add(Me.LabelX2)
        Me.Controls.Add(Me.lblAltitudine)
        Me.Controls.Add(Me.txtAltitudine)
        Me.Controls.Add(Me.txtCivico)
        Me.Controls.Add(Me.txtCAP)
        Me.Controls.Add(Me.txtProv)
        Me.Controls.Add(Me.lblIndirizzo)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.lblComune)
        Me.Controls.Add(Me.txtComune)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrCalcoloPotenzaCamino"
        Me.Size = New System.Drawing.Size(873, 554)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents lblComune As DevComponents.DotNetBar.LabelX
    Private WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents lblIndirizzo As DevComponents.DotNetBar.LabelX
    Private WithEvents txtProv As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtCAP As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtCivico As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents txtAltitudine As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblAltitudine As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Private WithEvents lblCaminetto As DevComponents.DotNetBar.LabelX
    Private WithEvents cmbCaminetto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblCombustibile As DevComponents.DotNetBar.LabelX
    Private WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblArea As DevComponents.DotNetBar.LabelX
    Private WithEvents lblAltezza As DevComponents.DotNetBar.LabelX
    Private WithEvents txtArea As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtAltezza As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblCurve As DevComponents.DotNetBar.LabelX
    Private WithEvents txtCurve As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblLunghezza As DevComponents.DotNetBar.LabelX
    Private WithEvents txtLunghezza As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblN As DevComponents.DotNetBar.LabelX
    Private WithEvents lblK As DevComponents.DotNetBar.LabelX
    Private WithEvents lblS As DevComponents.DotNetBar.LabelX
    Private WithEvents lblH As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Private WithEvents lblPutile As DevComponents.DotNetBar.LabelX
    Private WithEvents lblPkW As DevComponents.DotNetBar.LabelX
    Private WithEvents lblP As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX17 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX18 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX19 As DevComponents.DotNetBar.LabelX
    Private WithEvents LabelX20 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel

End Class
End Namespace
