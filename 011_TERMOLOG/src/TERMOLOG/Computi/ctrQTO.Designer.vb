Namespace TERMOLOG.Computi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrQTO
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.chkArea = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.chkNumero = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.chkBase = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.chkAltezza = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.chkUtente = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.txtValoreUtente = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.txtArea = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.txtNumero = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.txtBase = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.txtAltezza = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txt_Utente_Larghezza = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.txt_Utente_Altezza = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.txt_Utente_Lunghezza = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.txt_Utente_Simili = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.lblLunghezza = New DevComponents.DotNetBar.LabelX()
        Me.lblAltezza = New DevComponents.DotNetBar.LabelX()
        Me.lblLArghezza = New DevComponents.DotNetBar.LabelX()
        Me.lblSimili = New DevComponents.DotNetBar.LabelX()
        Me.chkPerimetro = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.txtPerimetro = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.chkVolume = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.txtVolume = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Location = New System.Drawing.Point(216, 7)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(75, 23)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonX1.TabIndex = 22
        Me.ButtonX1.Text = "OK"
        '
        'chkArea
        '
        Me.chkArea.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkArea.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkArea.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkArea.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkArea.ForeColor = System.Drawing.Color.Black
        Me.chkArea.Location = New System.Drawing.Point(19, 8)
        Me.chkArea.Name = "chkArea"
        Me.chkArea.Size = New System.Drawing.Size(56, 23)
        Me.chkArea.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkArea.TabIndex = 0
        Me.chkArea.Text = "Area"
        '
        'chkNumero
        '
        Me.chkNumero.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkNumero.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNumero.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkNumero.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkNumero.ForeColor = System.Drawing.Color.Black
        Me.chkNumero.Location = New System.Drawing.Point(19, 35)
        Me.chkNumero.Name = "chkNumero"
        Me.chkNumero.Size = New System.Drawing.Size(56, 23)
        Me.chkNumero.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkNumero.TabIndex = 2
        Me.chkNumero.Text = "Numero"
        '
        'chkBase
        '
        Me.chkBase.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkBase.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkBase.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkBase.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkBase.ForeColor = System.Drawing.Color.Black
        Me.chkBase.Location = New System.Drawing.Point(161, 8)
        Me.chkBase.Name = "chkBase"
        Me.chkBase.Size = New System.Drawing.Size(56, 23)
        Me.chkBase.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkBase.TabIndex = 6
        Me.chkBase.Text = "Base"
        '
        'chkAltezza
        '
        Me.chkAltezza.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkAltezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAltezza.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkAltezza.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkAltezza.ForeColor = System.Drawing.Color.Black
        Me.chkAltezza.Location = New System.Drawing.Point(161, 35)
        Me.chkAltezza.Name = "chkAltezza"
        Me.chkAltezza.Size = New System.Drawing.Size(55, 23)
        Me.chkAltezza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkAltezza.TabIndex = 8
        Me.chkAltezza.Text = "Altezza"
        '
        'chkUtente
        '
        Me.chkUtente.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkUtente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUtente.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkUtente.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkUtente.ForeColor = System.Drawing.Color.Black
        Me.chkUtente.Location = New System.Drawing.Point(19, 101)
        Me.chkUtente.Name = "chkUtente"
        Me.chkUtente.Size = New System.Drawing.Size(55, 23)
        Me.chkUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkUtente.TabIndex = 12
        Me.chkUtente.Text = "Utente"
        '
        'txtValoreUtente
        '
        Me.txtValoreUtente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtValoreUtente.Border.Class = "TextBoxBorder"
        Me.txtValoreUtente.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtValoreUtente.DisabledBackColor = System.Drawing.Color.White
        Me.txtValoreUtente.Enabled = False
        Me.txtValoreUtente.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtValoreUtente.ForeColor = System.Drawing.Color.Black
        Me.txtValoreUtente.Location = New System.Drawing.Point(78, 103)
        Me.txtValoreUtente.Name = "txtValoreUtente"
        Me.txtValoreUtente.PreventEnterBeep = True
        Me.txtValoreUtente.Size = New System.Drawing.Size(61, 21)
        Me.txtValoreUtente.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txtValoreUtente.TabIndex = 13
        Me.txtValoreUtente.Text = "0"
        Me.txtValoreUtente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValoreUtente.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txtValoreUtente.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FORMATO_AZIENDA
        Me.txtValoreUtente.ValoreMaxValidazione = 0R
        Me.txtValoreUtente.ValoreMinValidazione = 0R
        Me.txtValoreUtente.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtArea
        '
        Me.txtArea.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtArea.Border.Class = "TextBoxBorder"
        Me.txtArea.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtArea.DisabledBackColor = System.Drawing.Color.White
        Me.txtArea.Enabled = False
        Me.txtArea.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtArea.ForeColor = System.Drawing.Color.Black
        Me.txtArea.Location = New System.Drawing.Point(78, 10)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.PreventEnterBeep = True
        Me.txtArea.Size = New System.Drawing.Size(61, 21)
        Me.txtArea.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txtArea.TabIndex = 1
        Me.txtArea.Text = "0"
        Me.txtArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtArea.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txtArea.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FORMATO_AZIENDA
        Me.txtArea.ValoreMaxValidazione = 0R
        Me.txtArea.ValoreMinValidazione = 0R
        Me.txtArea.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtNumero
        '
        Me.txtNumero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtNumero.Border.Class = "TextBoxBorder"
        Me.txtNumero.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNumero.DisabledBackColor = System.Drawing.Color.White
        Me.txtNumero.Enabled = False
        Me.txtNumero.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtNumero.ForeColor = System.Drawing.Color.Black
        Me.txtNumero.Location = New System.Drawing.Point(78, 37)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.PreventEnterBeep = True
        Me.txtNumero.Size = New System.Drawing.Size(61, 21)
        Me.txtNumero.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txtNumero.TabIndex = 3
        Me.txtNumero.Text = "0"
        Me.txtNumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumero.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txtNumero.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FORMATO_AZIENDA
        Me.txtNumero.ValoreMaxValidazione = 0R
        Me.txtNumero.ValoreMinValidazione = 0R
        Me.txtNumero.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtBase
        '
        Me.txtBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtBase.Border.Class = "TextBoxBorder"
        Me.txtBase.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBase.DisabledBackColor = System.Drawing.Color.White
        Me.txtBase.Enabled = False
        Me.txtBase.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtBase.ForeColor = System.Drawing.Color.Black
        Me.txtBase.Location = New System.Drawing.Point(230, 10)
        Me.txtBase.Name = "txtBase"
        Me.txtBase.PreventEnterBeep = True
        Me.txtBase.Size = New System.Drawing.Size(61, 21)
        Me.txtBase.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txtBase.TabIndex = 7
        Me.txtBase.Text = "0"
        Me.txtBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBase.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txtBase.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FORMATO_AZIENDA
        Me.txtBase.ValoreMaxValidazione = 0R
        Me.txtBase.ValoreMinValidazione = 0R
        Me.txtBase.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txtAltezza
        '
        Me.txtAltezza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtAltezza.Border.Class = "TextBoxBorder"
        Me.txtAltezza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAltezza.DisabledBackColor = System.Drawing.Color.White
        Me.txtAltezza.Enabled = False
        Me.txtAltezza.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtAltezza.ForeColor = System.Drawing.Color.Black
        Me.txtAltezza.Location = New System.Drawing.Point(230, 37)
        Me.txtAltezza.Name = "txtAltezza"
        Me.txtAltezza.PreventEnterBeep = True
        Me.txtAltezza.Size = New System.Drawing.Size(61, 21)
        Me.txtAltezza.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txtAltezza.TabIndex = 9
        Me.txtAltezza.Text = "0"
        Me.txtAltezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAltezza.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txtAltezza.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FORMATO_AZIENDA
        Me.txtAltezza.ValoreMaxValidazione = 0R
        Me.txtAltezza.ValoreMinValidazione = 0R
        Me.txtAltezza.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(307, 193)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(310, 36)
        Me.Panel1.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtValoreUtente)
        Me.Panel2.Controls.Add(Me.chkUtente)
        Me.Panel2.Controls.Add(Me.txt_Utente_Larghezza)
        Me.Panel2.Controls.Add(Me.txt_Utente_Altezza)
        Me.Panel2.Controls.Add(Me.txt_Utente_Lunghezza)
        Me.Panel2.Controls.Add(Me.txt_Utente_Simili)
        Me.Panel2.Controls.Add(Me.lblLunghezza)
        Me.Panel2.Controls.Add(Me.lblAltezza)
        Me.Panel2.Controls.Add(Me.lblLArghezza)
        Me.Panel2.Controls.Add(Me.lblSimili)
        Me.Panel2.Controls.Add(Me.chkPerimetro)
        Me.Panel2.Controls.Add(Me.txtPerimetro)
        Me.Panel2.Controls.Add(Me.chkVolume)
        Me.Panel2.Controls.Add(Me.txtVolume)
        Me.Panel2.Controls.Add(Me.chkArea)
        Me.Panel2.Controls.Add(Me.chkNumero)
        Me.Panel2.Controls.Add(Me.txtAltezza)
        Me.Panel2.Controls.Add(Me.chkBase)
        Me.Panel2.Controls.Add(Me.txtBase)
        Me.Panel2.Controls.Add(Me.chkAltezza)
        Me.Panel2.Controls.Add(Me.txtNumero)
        Me.Panel2.Controls.Add(Me.txtArea)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(307, 18)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(310, 175)
        Me.Panel2.TabIndex = 1
        '
        'txt_Utente_Larghezza
        '
        Me.txt_Utente_Larghezza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txt_Utente_Larghezza.Border.Class = "TextBoxBorder"
        Me.txt_Utente_Larghezza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Utente_Larghezza.DisabledBackColor = System.Drawing.Color.White
        Me.txt_Utente_Larghezza.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txt_Utente_Larghezza.ForeColor = System.Drawing.Color.Black
        Me.txt_Utente_Larghezza.Location = New System.Drawing.Point(89, 145)
        Me.txt_Utente_Larghezza.Name = "txt_Utente_Larghezza"
        Me.txt_Utente_Larghezza.PreventEnterBeep = True
        Me.txt_Utente_Larghezza.Size = New System.Drawing.Size(61, 21)
        Me.txt_Utente_Larghezza.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txt_Utente_Larghezza.TabIndex = 17
        Me.txt_Utente_Larghezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_Utente_Larghezza.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txt_Utente_Larghezza.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txt_Utente_Larghezza.ValoreMaxValidazione = 0R
        Me.txt_Utente_Larghezza.ValoreMinValidazione = 0R
        Me.txt_Utente_Larghezza.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txt_Utente_Altezza
        '
        Me.txt_Utente_Altezza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txt_Utente_Altezza.Border.Class = "TextBoxBorder"
        Me.txt_Utente_Altezza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Utente_Altezza.DisabledBackColor = System.Drawing.Color.White
        Me.txt_Utente_Altezza.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txt_Utente_Altezza.ForeColor = System.Drawing.Color.Black
        Me.txt_Utente_Altezza.Location = New System.Drawing.Point(160, 145)
        Me.txt_Utente_Altezza.Name = "txt_Utente_Altezza"
        Me.txt_Utente_Altezza.PreventEnterBeep = True
        Me.txt_Utente_Altezza.Size = New System.Drawing.Size(61, 21)
        Me.txt_Utente_Altezza.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txt_Utente_Altezza.TabIndex = 19
        Me.txt_Utente_Altezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_Utente_Altezza.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txt_Utente_Altezza.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txt_Utente_Altezza.ValoreMaxValidazione = 0R
        Me.txt_Utente_Altezza.ValoreMinValidazione = 0R
        Me.txt_Utente_Altezza.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txt_Utente_Lunghezza
        '
        Me.txt_Utente_Lunghezza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txt_Utente_Lunghezza.Border.Class = "TextBoxBorder"
        Me.txt_Utente_Lunghezza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Utente_Lunghezza.DisabledBackColor = System.Drawing.Color.White
        Me.txt_Utente_Lunghezza.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txt_Utente_Lunghezza.ForeColor = System.Drawing.Color.Black
        Me.txt_Utente_Lunghezza.Location = New System.Drawing.Point(230, 145)
        Me.txt_Utente_Lunghezza.Name = "txt_Utente_Lunghezza"
        Me.txt_Utente_Lunghezza.PreventEnterBeep = True
        Me.txt_Utente_Lunghezza.Size = New System.Drawing.Size(61, 21)
        Me.txt_Utente_Lunghezza.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txt_Utente_Lunghezza.TabIndex = 21
        Me.txt_Utente_Lunghezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_Utente_Lunghezza.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txt_Utente_Lunghezza.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txt_Utente_Lunghezza.ValoreMaxValidazione = 0R
        Me.txt_Utente_Lunghezza.ValoreMinValidazione = 0R
        Me.txt_Utente_Lunghezza.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'txt_Utente_Simili
        '
        Me.txt_Utente_Simili.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txt_Utente_Simili.Border.Class = "TextBoxBorder"
        Me.txt_Utente_Simili.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Utente_Simili.DisabledBackColor = System.Drawing.Color.White
        Me.txt_Utente_Simili.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txt_Utente_Simili.ForeColor = System.Drawing.Color.Black
        Me.txt_Utente_Simili.Location = New System.Drawing.Point(19, 145)
        Me.txt_Utente_Simili.Name = "txt_Utente_Simili"
        Me.txt_Utente_Simili.PreventEnterBeep = True
        Me.txt_Utente_Simili.Size = New System.Drawing.Size(61, 21)
        Me.txt_Utente_Simili.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txt_Utente_Simili.TabIndex = 15
        Me.txt_Utente_Simili.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_Utente_Simili.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txt_Utente_Simili.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.NUMERICO_DECIMALI
        Me.txt_Utente_Simili.ValoreMaxValidazione = 0R
        Me.txt_Utente_Simili.ValoreMinValidazione = 0R
        Me.txt_Utente_Simili.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblLunghezza
        '
        '
        '
        '
        Me.lblLunghezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLunghezza.Location = New System.Drawing.Point(230, 124)
        Me.lblLunghezza.Name = "lblLunghezza"
        Me.lblLunghezza.Size = New System.Drawing.Size(61, 23)
        Me.lblLunghezza.TabIndex = 20
        Me.lblLunghezza.Text = "Lunghezza"
        '
        'lblAltezza
        '
        '
        '
        '
        Me.lblAltezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAltezza.Location = New System.Drawing.Point(160, 124)
        Me.lblAltezza.Name = "lblAltezza"
        Me.lblAltezza.Size = New System.Drawing.Size(61, 23)
        Me.lblAltezza.TabIndex = 18
        Me.lblAltezza.Text = "Altezza"
        '
        'lblLArghezza
        '
        '
        '
        '
        Me.lblLArghezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLArghezza.Location = New System.Drawing.Point(89, 124)
        Me.lblLArghezza.Name = "lblLArghezza"
        Me.lblLArghezza.Size = New System.Drawing.Size(61, 23)
        Me.lblLArghezza.TabIndex = 16
        Me.lblLArghezza.Text = "Larghezza"
        '
        'lblSimili
        '
        '
        '
        '
        Me.lblSimili.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSimili.Location = New System.Drawing.Point(19, 124)
        Me.lblSimili.Name = "lblSimili"
        Me.lblSimili.Size = New System.Drawing.Size(61, 23)
        Me.lblSimili.TabIndex = 14
        Me.lblSimili.Text = "Simili"
        '
        'chkPerimetro
        '
        Me.chkPerimetro.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkPerimetro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPerimetro.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkPerimetro.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkPerimetro.ForeColor = System.Drawing.Color.Black
        Me.chkPerimetro.Location = New System.Drawing.Point(161, 62)
        Me.chkPerimetro.Name = "chkPerimetro"
        Me.chkPerimetro.Size = New System.Drawing.Size(63, 23)
        Me.chkPerimetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkPerimetro.TabIndex = 10
        Me.chkPerimetro.Text = "Perimetro"
        '
        'txtPerimetro
        '
        Me.txtPerimetro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtPerimetro.Border.Class = "TextBoxBorder"
        Me.txtPerimetro.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPerimetro.DisabledBackColor = System.Drawing.Color.White
        Me.txtPerimetro.Enabled = False
        Me.txtPerimetro.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtPerimetro.ForeColor = System.Drawing.Color.Black
        Me.txtPerimetro.Location = New System.Drawing.Point(230, 64)
        Me.txtPerimetro.Name = "txtPerimetro"
        Me.txtPerimetro.PreventEnterBeep = True
        Me.txtPerimetro.Size = New System.Drawing.Size(61, 21)
        Me.txtPerimetro.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txtPerimetro.TabIndex = 11
        Me.txtPerimetro.Text = "0"
        Me.txtPerimetro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerimetro.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txtPerimetro.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FORMATO_AZIENDA
        Me.txtPerimetro.ValoreMaxValidazione = 0R
        Me.txtPerimetro.ValoreMinValidazione = 0R
        Me.txtPerimetro.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'chkVolume
        '
        Me.chkVolume.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkVolume.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVolume.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkVolume.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkVolume.ForeColor = System.Drawing.Color.Black
        Me.chkVolume.Location = New System.Drawing.Point(19, 62)
        Me.chkVolume.Name = "chkVolume"
        Me.chkVolume.Size = New System.Drawing.Size(56, 23)
        Me.chkVolume.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkVolume.TabIndex = 4
        Me.chkVolume.Text = "Volume"
        '
        'txtVolume
        '
        Me.txtVolume.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtVolume.Border.Class = "TextBoxBorder"
        Me.txtVolume.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVolume.DisabledBackColor = System.Drawing.Color.White
        Me.txtVolume.Enabled = False
        Me.txtVolume.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtVolume.ForeColor = System.Drawing.Color.Black
        Me.txtVolume.Location = New System.Drawing.Point(78, 64)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.PreventEnterBeep = True
        Me.txtVolume.Size = New System.Drawing.Size(61, 21)
        Me.txtVolume.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Normale
        Me.txtVolume.TabIndex = 5
        Me.txtVolume.Text = "0"
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVolume.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.FORMATO_AZIENDA
        Me.txtVolume.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.FORMATO_AZIENDA
        Me.txtVolume.ValoreMaxValidazione = 0R
        Me.txtVolume.ValoreMinValidazione = 0R
        Me.txtVolume.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(307, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(310, 18)
        Me.Panel3.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1.Image = My.Resources.Resources.triangolo
        Me.PictureBox1.ImageLocation = ""
        Me.PictureBox1.Location = New System.Drawing.Point(170, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Padding = New System.Windows.Forms.Padding(0, 0, 90, 0)
        Me.PictureBox1.Size = New System.Drawing.Size(140, 18)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 310.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(617, 234)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ctrQTO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrQTO"
        Me.Size = New System.Drawing.Size(617, 234)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkArea As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents chkNumero As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents chkBase As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents chkAltezza As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents chkUtente As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents txtValoreUtente As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents txtArea As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents txtNumero As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents txtBase As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents txtAltezza As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkVolume As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents txtVolume As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents chkPerimetro As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents txtPerimetro As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents txt_Utente_Larghezza As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents txt_Utente_Altezza As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents txt_Utente_Lunghezza As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents txt_Utente_Simili As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents lblLunghezza As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblAltezza As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblLArghezza As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblSimili As DevComponents.DotNetBar.LabelX

End Class
End Namespace
