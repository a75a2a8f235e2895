<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrVersamento
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrVersamento))
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Versamento = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Tesoreria_Versamento = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Totale_Versamento = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga_Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Euro_attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Ricorso = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Ricorso2 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Euro2_attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria2 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga2_Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Ricorso3 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Euro3_attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria3 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga3_Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Ricorso4 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Euro4_attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria4 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga4_Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Ricorso5 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Euro5_attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria5 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga5_Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Ricorso6 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Euro6_attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria6 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga6_Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Ricorso8 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Euro8_attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria8 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga8_Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Ricorso7 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
        Me.Euro7_attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Categoria7 = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Deroga7_Nattivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel13 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel14 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.labelNota6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.labelNota5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.LogicalLabel22 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.labelNota4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.LogicalLabel20 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.LogicalLabel21 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel15 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel16 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel17 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel18 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel19 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Data_Versamento = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.Data_Versamento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_Versamento.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        '
        '
        '
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 19)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Attestato di versamento n.⁴"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 44)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(229, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 5
        Me.LogicalLabel1.Text = "Tesoreria Provinciale dello Stato di"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 71)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(108, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 6
        Me.LogicalLabel2.Text = "per un totale di "
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        '
        '
        '
        Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(15, 107)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(61, 19)
        Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel3.TabIndex = 7
        Me.LogicalLabel3.Text = "attività n."
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        '
        '
        '
        Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(15, 134)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(61, 19)
        Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel4.TabIndex = 8
        Me.LogicalLabel4.Text = "attività n."
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        '
        '
        '
        Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(15, 161)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(61, 19)
        Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel5.TabIndex = 9
        Me.LogicalLabel5.Text = "attività n."
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        '
        '
        '
        Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel6.Location = New System.Drawing.Point(15, 188)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(61, 19)
        Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel6.TabIndex = 10
        Me.LogicalLabel6.Text = "attività n."
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        '
        '
        '
        Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel7.Location = New System.Drawing.Point(15, 215)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(61, 19)
        Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel7.TabIndex = 11
        Me.LogicalLabel7.Text = "attività n."
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        '
        '
        '
        Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel8.Location = New System.Drawing.Point(0, 3)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(61, 19)
        Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel8.TabIndex = 12
        Me.LogicalLabel8.Text = "attività n."
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.AutoSize = True
        '
        '
        '
        Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel9.Location = New System.Drawing.Point(423, 71)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(92, 19)
        Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel9.TabIndex = 13
        Me.LogicalLabel9.Text = "così distinte: "
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        '
        '
        '
        Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel10.Location = New System.Drawing.Point(640, 42)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(179, 19)
        Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel10.TabIndex = 14
        Me.LogicalLabel10.Text = "ai sensi del DLgs 139/2006"
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        '
        '
        '
        Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel11.Location = New System.Drawing.Point(423, 17)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(30, 19)
        Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel11.TabIndex = 15
        Me.LogicalLabel11.Text = "del "
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        '
        '
        '
        Me.LogicalLabel12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel12.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel12.Location = New System.Drawing.Point(640, 17)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(85, 19)
        Me.LogicalLabel12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel12.TabIndex = 16
        Me.LogicalLabel12.Text = "intestato alla"
        '
        'Versamento
        '
        Me.Versamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Versamento.Border.Class = "TextBoxBorder"
        Me.Versamento.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Versamento.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Versamento.Location = New System.Drawing.Point(250, 15)
        Me.Versamento.Name = "Versamento"
        Me.Versamento.PreventEnterBeep = True
        Me.Versamento.Size = New System.Drawing.Size(164, 21)
        Me.Versamento.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Versamento.TabIndex = 0
        Me.Versamento.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Versamento.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Versamento.ValoreMaxValidazione = 0.0R
        Me.Versamento.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Versamento.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Tesoreria_Versamento
        '
        Me.Tesoreria_Versamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Tesoreria_Versamento.Border.Class = "TextBoxBorder"
        Me.Tesoreria_Versamento.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tesoreria_Versamento.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Tesoreria_Versamento.Location = New System.Drawing.Point(250, 42)
        Me.Tesoreria_Versamento.Name = "Tesoreria_Versamento"
        Me.Tesoreria_Versamento.PreventEnterBeep = True
        Me.Tesoreria_Versamento.Size = New System.Drawing.Size(384, 21)
        Me.Tesoreria_Versamento.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Tesoreria_Versamento.TabIndex = 2
        Me.Tesoreria_Versamento.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Tesoreria_Versamento.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Tesoreria_Versamento.ValoreMaxValidazione = 0.0R
        Me.Tesoreria_Versamento.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Tesoreria_Versamento.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Totale_Versamento
        '
        Me.Totale_Versamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Totale_Versamento.Border.Class = "TextBoxBorder"
        Me.Totale_Versamento.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Totale_Versamento.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Totale_Versamento.Location = New System.Drawing.Point(250, 69)
        Me.Totale_Versamento.Name = "Totale_Versamento"
        Me.Totale_Versamento.PreventEnterBeep = True
        Me.Totale_Versamento.Size = New System.Drawing.Size(164, 21)
        Me.Totale_Versamento.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Totale_Versamento.TabIndex = 3
        Me.Totale_Versamento.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Totale_Versamento.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Totale_Versamento.ValoreMaxValidazione = 0.0R
        Me.Totale_Versamento.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Totale_Versamento.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Deroga_Nattivita
        '
        Me.Deroga_Nattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga_Nattivita.Border.Class = "TextBoxBorder"
        Me.Deroga_Nattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga_Nattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga_Nattivita.Location = New System.Drawing.Point(90, 105)
        Me.Deroga_Nattivita.Name = "Deroga_Nattivita"
        Me.Deroga_Nattivita.PreventEnterBeep = True
        Me.Deroga_Nattivita.Size = New System.Drawing.Size(33, 21)
        Me.Deroga_Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Deroga_Nattivita.TabIndex = 4
        Me.Deroga_Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga_Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Deroga_Nattivita.ValoreMaxValidazione = 0.0R
        Me.Deroga_Nattivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga_Nattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Categoria
        '
        Me.Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria.Border.Class = "TextBoxBorder"
        Me.Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria.Location = New System.Drawing.Point(129, 105)
        Me.Categoria.Name = "Categoria"
        Me.Categoria.PreventEnterBeep = True
        Me.Categoria.Size = New System.Drawing.Size(164, 21)
        Me.Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Categoria.TabIndex = 5
        Me.Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Categoria.ValoreMaxValidazione = 0.0R
        Me.Categoria.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria.WatermarkText = "Sottocl./ categoria⁵"
        '
        'Euro_attivita
        '
        Me.Euro_attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Euro_attivita.Border.Class = "TextBoxBorder"
        Me.Euro_attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Euro_attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Euro_attivita.Location = New System.Drawing.Point(459, 105)
        Me.Euro_attivita.Name = "Euro_attivita"
        Me.Euro_attivita.PreventEnterBeep = True
        Me.Euro_attivita.Size = New System.Drawing.Size(164, 21)
        Me.Euro_attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Euro_attivita.TabIndex = 7
        Me.Euro_attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Euro_attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Euro_attivita.ValoreMaxValidazione = 0.0R
        Me.Euro_attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Euro_attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Ricorso
        '
        Me.Ricorso.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Ricorso.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ricorso.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ricorso.ForeColor = System.Drawing.Color.Black
        Me.Ricorso.Location = New System.Drawing.Point(318, 103)
        Me.Ricorso.Name = "Ricorso"
        Me.Ricorso.Size = New System.Drawing.Size(135, 23)
        Me.Ricorso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Ricorso.TabIndex = 6
        Me.Ricorso.Text = "Ricorso a RTO/RTV⁶"
        '
        'Ricorso2
        '
        Me.Ricorso2.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Ricorso2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ricorso2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ricorso2.ForeColor = System.Drawing.Color.Black
        Me.Ricorso2.Location = New System.Drawing.Point(318, 130)
        Me.Ricorso2.Name = "Ricorso2"
        Me.Ricorso2.Size = New System.Drawing.Size(120, 23)
        Me.Ricorso2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Ricorso2.TabIndex = 10
        Me.Ricorso2.Text = "Ricorso a RTO/RTV"
        '
        'Euro2_attivita
        '
        Me.Euro2_attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Euro2_attivita.Border.Class = "TextBoxBorder"
        Me.Euro2_attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Euro2_attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Euro2_attivita.Location = New System.Drawing.Point(459, 132)
        Me.Euro2_attivita.Name = "Euro2_attivita"
        Me.Euro2_attivita.PreventEnterBeep = True
        Me.Euro2_attivita.Size = New System.Drawing.Size(164, 21)
        Me.Euro2_attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Euro2_attivita.TabIndex = 11
        Me.Euro2_attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Euro2_attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Euro2_attivita.ValoreMaxValidazione = 0.0R
        Me.Euro2_attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Euro2_attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Categoria2
        '
        Me.Categoria2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria2.Border.Class = "TextBoxBorder"
        Me.Categoria2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria2.Location = New System.Drawing.Point(129, 132)
        Me.Categoria2.Name = "Categoria2"
        Me.Categoria2.PreventEnterBeep = True
        Me.Categoria2.Size = New System.Drawing.Size(164, 21)
        Me.Categoria2.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Categoria2.TabIndex = 9
        Me.Categoria2.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria2.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Categoria2.ValoreMaxValidazione = 0.0R
        Me.Categoria2.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Categoria2.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria2.WatermarkText = "Sottocl./ categoria"
        '
        'Deroga2_Nattivita
        '
        Me.Deroga2_Nattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga2_Nattivita.Border.Class = "TextBoxBorder"
        Me.Deroga2_Nattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga2_Nattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga2_Nattivita.Location = New System.Drawing.Point(90, 132)
        Me.Deroga2_Nattivita.Name = "Deroga2_Nattivita"
        Me.Deroga2_Nattivita.PreventEnterBeep = True
        Me.Deroga2_Nattivita.Size = New System.Drawing.Size(33, 21)
        Me.Deroga2_Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Deroga2_Nattivita.TabIndex = 8
        Me.Deroga2_Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga2_Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Deroga2_Nattivita.ValoreMaxValidazione = 0.0R
        Me.Deroga2_Nattivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga2_Nattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Ricorso3
        '
        Me.Ricorso3.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Ricorso3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ricorso3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ricorso3.ForeColor = System.Drawing.Color.Black
        Me.Ricorso3.Location = New System.Drawing.Point(318, 157)
        Me.Ricorso3.Name = "Ricorso3"
        Me.Ricorso3.Size = New System.Drawing.Size(120, 23)
        Me.Ricorso3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Ricorso3.TabIndex = 14
        Me.Ricorso3.Text = "Ricorso a RTO/RTV"
        '
        'Euro3_attivita
        '
        Me.Euro3_attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Euro3_attivita.Border.Class = "TextBoxBorder"
        Me.Euro3_attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Euro3_attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Euro3_attivita.Location = New System.Drawing.Point(459, 159)
        Me.Euro3_attivita.Name = "Euro3_attivita"
        Me.Euro3_attivita.PreventEnterBeep = True
        Me.Euro3_attivita.Size = New System.Drawing.Size(164, 21)
        Me.Euro3_attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Euro3_attivita.TabIndex = 15
        Me.Euro3_attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Euro3_attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Euro3_attivita.ValoreMaxValidazione = 0.0R
        Me.Euro3_attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Euro3_attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Categoria3
        '
        Me.Categoria3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria3.Border.Class = "TextBoxBorder"
        Me.Categoria3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria3.Location = New System.Drawing.Point(129, 159)
        Me.Categoria3.Name = "Categoria3"
        Me.Categoria3.PreventEnterBeep = True
        Me.Categoria3.Size = New System.Drawing.Size(164, 21)
        Me.Categoria3.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Categoria3.TabIndex = 13
        Me.Categoria3.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria3.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Categoria3.ValoreMaxValidazione = 0.0R
        Me.Categoria3.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Categoria3.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria3.WatermarkText = "Sottocl./ categoria"
        '
        'Deroga3_Nattivita
        '
        Me.Deroga3_Nattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga3_Nattivita.Border.Class = "TextBoxBorder"
        Me.Deroga3_Nattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga3_Nattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga3_Nattivita.Location = New System.Drawing.Point(90, 159)
        Me.Deroga3_Nattivita.Name = "Deroga3_Nattivita"
        Me.Deroga3_Nattivita.PreventEnterBeep = True
        Me.Deroga3_Nattivita.Size = New System.Drawing.Size(33, 21)
        Me.Deroga3_Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Deroga3_Nattivita.TabIndex = 12
        Me.Deroga3_Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga3_Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Deroga3_Nattivita.ValoreMaxValidazione = 0.0R
        Me.Deroga3_Nattivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga3_Nattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Ricorso4
        '
        Me.Ricorso4.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Ricorso4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ricorso4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ricorso4.ForeColor = System.Drawing.Color.Black
        Me.Ricorso4.Location = New System.Drawing.Point(318, 184)
        Me.Ricorso4.Name = "Ricorso4"
        Me.Ricorso4.Size = New System.Drawing.Size(120, 23)
        Me.Ricorso4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Ricorso4.TabIndex = 18
        Me.Ricorso4.Text = "Ricorso a RTO/RTV"
        '
        'Euro4_attivita
        '
        Me.Euro4_attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Euro4_attivita.Border.Class = "TextBoxBorder"
        Me.Euro4_attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Euro4_attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Euro4_attivita.Location = New System.Drawing.Point(459, 186)
        Me.Euro4_attivita.Name = "Euro4_attivita"
        Me.Euro4_attivita.PreventEnterBeep = True
        Me.Euro4_attivita.Size = New System.Drawing.Size(164, 21)
        Me.Euro4_attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Euro4_attivita.TabIndex = 19
        Me.Euro4_attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Euro4_attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Euro4_attivita.ValoreMaxValidazione = 0.0R
        Me.Euro4_attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Euro4_attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Categoria4
        '
        Me.Categoria4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria4.Border.Class = "TextBoxBorder"
        Me.Categoria4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria4.Location = New System.Drawing.Point(129, 186)
        Me.Categoria4.Name = "Categoria4"
        Me.Categoria4.PreventEnterBeep = True
        Me.Categoria4.Size = New System.Drawing.Size(164, 21)
        Me.Categoria4.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Categoria4.TabIndex = 17
        Me.Categoria4.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria4.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Categoria4.ValoreMaxValidazione = 0.0R
        Me.Categoria4.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Categoria4.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria4.WatermarkText = "Sottocl./ categoria"
        '
        'Deroga4_Nattivita
        '
        Me.Deroga4_Nattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga4_Nattivita.Border.Class = "TextBoxBorder"
        Me.Deroga4_Nattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga4_Nattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga4_Nattivita.Location = New System.Drawing.Point(90, 186)
        Me.Deroga4_Nattivita.Name = "Deroga4_Nattivita"
        Me.Deroga4_Nattivita.PreventEnterBeep = True
        Me.Deroga4_Nattivita.Size = New System.Drawing.Size(33, 21)
        Me.Deroga4_Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Deroga4_Nattivita.TabIndex = 16
        Me.Deroga4_Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga4_Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Deroga4_Nattivita.ValoreMaxValidazione = 0.0R
        Me.Deroga4_Nattivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga4_Nattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Ricorso5
        '
        Me.Ricorso5.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Ricorso5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ricorso5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ricorso5.ForeColor = System.Drawing.Color.Black
        Me.Ricorso5.Location = New System.Drawing.Point(318, 211)
        Me.Ricorso5.Name = "Ricorso5"
        Me.Ricorso5.Size = New System.Drawing.Size(120, 23)
        Me.Ricorso5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Ricorso5.TabIndex = 22
        Me.Ricorso5.Text = "Ricorso a RTO/RTV"
        '
        'Euro5_attivita
        '
        Me.Euro5_attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Euro5_attivita.Border.Class = "TextBoxBorder"
        Me.Euro5_attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Euro5_attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Euro5_attivita.Location = New System.Drawing.Point(459, 213)
        Me.Euro5_attivita.Name = "Euro5_attivita"
        Me.Euro5_attivita.PreventEnterBeep = True
        Me.Euro5_attivita.Size = New System.Drawing.Size(164, 21)
        Me.Euro5_attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Euro5_attivita.TabIndex = 23
        Me.Euro5_attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Euro5_attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Euro5_attivita.ValoreMaxValidazione = 0.0R
        Me.Euro5_attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Euro5_attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Categoria5
        '
        Me.Categoria5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria5.Border.Class = "TextBoxBorder"
        Me.Categoria5.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria5.Location = New System.Drawing.Point(129, 213)
        Me.Categoria5.Name = "Categoria5"
        Me.Categoria5.PreventEnterBeep = True
        Me.Categoria5.Size = New System.Drawing.Size(164, 21)
        Me.Categoria5.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Categoria5.TabIndex = 21
        Me.Categoria5.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria5.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Categoria5.ValoreMaxValidazione = 0.0R
        Me.Categoria5.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Categoria5.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria5.WatermarkText = "Sottocl./ categoria"
        '
        'Deroga5_Nattivita
        '
        Me.Deroga5_Nattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga5_Nattivita.Border.Class = "TextBoxBorder"
        Me.Deroga5_Nattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga5_Nattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga5_Nattivita.Location = New System.Drawing.Point(90, 213)
        Me.Deroga5_Nattivita.Name = "Deroga5_Nattivita"
        Me.Deroga5_Nattivita.PreventEnterBeep = True
        Me.Deroga5_Nattivita.Size = New System.Drawing.Size(33, 21)
        Me.Deroga5_Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Deroga5_Nattivita.TabIndex = 20
        Me.Deroga5_Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga5_Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Deroga5_Nattivita.ValoreMaxValidazione = 0.0R
        Me.Deroga5_Nattivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga5_Nattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Ricorso6
        '
        Me.Ricorso6.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Ricorso6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ricorso6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ricorso6.ForeColor = System.Drawing.Color.Black
        Me.Ricorso6.Location = New System.Drawing.Point(303, -1)
        Me.Ricorso6.Name = "Ricorso6"
        Me.Ricorso6.Size = New System.Drawing.Size(120, 23)
        Me.Ricorso6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Ricorso6.TabIndex = 26
        Me.Ricorso6.Text = "Ricorso a RTO/RTV"
        '
        'Euro6_attivita
        '
        Me.Euro6_attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Euro6_attivita.Border.Class = "TextBoxBorder"
        Me.Euro6_attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Euro6_attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Euro6_attivita.Location = New System.Drawing.Point(444, 1)
        Me.Euro6_attivita.Name = "Euro6_attivita"
        Me.Euro6_attivita.PreventEnterBeep = True
        Me.Euro6_attivita.Size = New System.Drawing.Size(164, 21)
        Me.Euro6_attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Euro6_attivita.TabIndex = 27
        Me.Euro6_attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Euro6_attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Euro6_attivita.ValoreMaxValidazione = 0.0R
        Me.Euro6_attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Euro6_attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Categoria6
        '
        Me.Categoria6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria6.Border.Class = "TextBoxBorder"
        Me.Categoria6.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria6.Location = New System.Drawing.Point(114, 1)
        Me.Categoria6.Name = "Categoria6"
        Me.Categoria6.PreventEnterBeep = True
        Me.Categoria6.Size = New System.Drawing.Size(164, 21)
        Me.Categoria6.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Categoria6.TabIndex = 25
        Me.Categoria6.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria6.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Categoria6.ValoreMaxValidazione = 0.0R
        Me.Categoria6.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Categoria6.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria6.WatermarkText = "Sottocl./ categoria"
        '
        'Deroga6_Nattivita
        '
        Me.Deroga6_Nattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga6_Nattivita.Border.Class = "TextBoxBorder"
        Me.Deroga6_Nattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga6_Nattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga6_Nattivita.Location = New System.Drawing.Point(75, 1)
        Me.Deroga6_Nattivita.Name = "Deroga6_Nattivita"
        Me.Deroga6_Nattivita.PreventEnterBeep = True
        Me.Deroga6_Nattivita.Size = New System.Drawing.Size(33, 21)
        Me.Deroga6_Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Deroga6_Nattivita.TabIndex = 24
        Me.Deroga6_Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga6_Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Deroga6_Nattivita.ValoreMaxValidazione = 0.0R
        Me.Deroga6_Nattivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga6_Nattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Ricorso8
        '
        Me.Ricorso8.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Ricorso8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ricorso8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ricorso8.ForeColor = System.Drawing.Color.Black
        Me.Ricorso8.Location = New System.Drawing.Point(303, -1)
        Me.Ricorso8.Name = "Ricorso8"
        Me.Ricorso8.Size = New System.Drawing.Size(120, 23)
        Me.Ricorso8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Ricorso8.TabIndex = 34
        Me.Ricorso8.Text = "Ricorso a RTO/RTV"
        '
        'Euro8_attivita
        '
        Me.Euro8_attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Euro8_attivita.Border.Class = "TextBoxBorder"
        Me.Euro8_attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Euro8_attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Euro8_attivita.Location = New System.Drawing.Point(444, 1)
        Me.Euro8_attivita.Name = "Euro8_attivita"
        Me.Euro8_attivita.PreventEnterBeep = True
        Me.Euro8_attivita.Size = New System.Drawing.Size(164, 21)
        Me.Euro8_attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Euro8_attivita.TabIndex = 35
        Me.Euro8_attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Euro8_attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Euro8_attivita.ValoreMaxValidazione = 0.0R
        Me.Euro8_attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Euro8_attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Categoria8
        '
        Me.Categoria8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria8.Border.Class = "TextBoxBorder"
        Me.Categoria8.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria8.Location = New System.Drawing.Point(114, 1)
        Me.Categoria8.Name = "Categoria8"
        Me.Categoria8.PreventEnterBeep = True
        Me.Categoria8.Size = New System.Drawing.Size(164, 21)
        Me.Categoria8.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Categoria8.TabIndex = 33
        Me.Categoria8.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria8.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Categoria8.ValoreMaxValidazione = 0.0R
        Me.Categoria8.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Categoria8.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria8.WatermarkText = "Sottocl./ categoria"
        '
        'Deroga8_Nattivita
        '
        Me.Deroga8_Nattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga8_Nattivita.Border.Class = "TextBoxBorder"
        Me.Deroga8_Nattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga8_Nattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga8_Nattivita.Location = New System.Drawing.Point(75, 1)
        Me.Deroga8_Nattivita.Name = "Deroga8_Nattivita"
        Me.Deroga8_Nattivita.PreventEnterBeep = True
        Me.Deroga8_Nattivita.Size = New System.Drawing.Size(33, 21)
        Me.Deroga8_Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Deroga8_Nattivita.TabIndex = 32
        Me.Deroga8_Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga8_Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Deroga8_Nattivita.ValoreMaxValidazione = 0.0R
        Me.Deroga8_Nattivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga8_Nattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Ricorso7
        '
        Me.Ricorso7.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Ricorso7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Ricorso7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Ricorso7.ForeColor = System.Drawing.Color.Black
        Me.Ricorso7.Location = New System.Drawing.Point(303, 0)
        Me.Ricorso7.Name = "Ricorso7"
        Me.Ricorso7.Size = New System.Drawing.Size(120, 23)
        Me.Ricorso7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Ricorso7.TabIndex = 30
        Me.Ricorso7.Text = "Ricorso a RTO/RTV"
        '
        'Euro7_attivita
        '
        Me.Euro7_attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Euro7_attivita.Border.Class = "TextBoxBorder"
        Me.Euro7_attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Euro7_attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Euro7_attivita.Location = New System.Drawing.Point(444, 2)
        Me.Euro7_attivita.Name = "Euro7_attivita"
        Me.Euro7_attivita.PreventEnterBeep = True
        Me.Euro7_attivita.Size = New System.Drawing.Size(164, 21)
        Me.Euro7_attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Euro7_attivita.TabIndex = 31
        Me.Euro7_attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Euro7_attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Euro7_attivita.ValoreMaxValidazione = 0.0R
        Me.Euro7_attivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Euro7_attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'Categoria7
        '
        Me.Categoria7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Categoria7.Border.Class = "TextBoxBorder"
        Me.Categoria7.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Categoria7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria7.Location = New System.Drawing.Point(114, 2)
        Me.Categoria7.Name = "Categoria7"
        Me.Categoria7.PreventEnterBeep = True
        Me.Categoria7.Size = New System.Drawing.Size(164, 21)
        Me.Categoria7.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Categoria7.TabIndex = 29
        Me.Categoria7.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Categoria7.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Categoria7.ValoreMaxValidazione = 0.0R
        Me.Categoria7.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Categoria7.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Categoria7.WatermarkText = "Sottocl./ categoria"
        '
        'Deroga7_Nattivita
        '
        Me.Deroga7_Nattivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Deroga7_Nattivita.Border.Class = "TextBoxBorder"
        Me.Deroga7_Nattivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Deroga7_Nattivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Deroga7_Nattivita.Location = New System.Drawing.Point(75, 2)
        Me.Deroga7_Nattivita.Name = "Deroga7_Nattivita"
        Me.Deroga7_Nattivita.PreventEnterBeep = True
        Me.Deroga7_Nattivita.Size = New System.Drawing.Size(33, 21)
        Me.Deroga7_Nattivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Lista
        Me.Deroga7_Nattivita.TabIndex = 28
        Me.Deroga7_Nattivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Deroga7_Nattivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.TestoComune
        Me.Deroga7_Nattivita.ValoreMaxValidazione = 0.0R
        Me.Deroga7_Nattivita.ValoreMinValidazione = 0.0R
        '
        '
        '
        Me.Deroga7_Nattivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.AutoSize = True
        '
        '
        '
        Me.LogicalLabel13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel13.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel13.Location = New System.Drawing.Point(0, 3)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(61, 19)
        Me.LogicalLabel13.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel13.TabIndex = 29
        Me.LogicalLabel13.Text = "attività n."
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.AutoSize = True
        '
        '
        '
        Me.LogicalLabel14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel14.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel14.Location = New System.Drawing.Point(0, 4)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(61, 19)
        Me.LogicalLabel14.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel14.TabIndex = 28
        Me.LogicalLabel14.Text = "attività n."
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.labelNota6, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.labelNota5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.labelNota4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel7, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 237)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(880, 180)
        Me.TableLayoutPanel1.TabIndex = 36
        '
        'labelNota6
        '
        '
        '
        '
        Me.labelNota6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelNota6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.labelNota6.Location = New System.Drawing.Point(3, 153)
        Me.labelNota6.Name = "labelNota6"
        Me.labelNota6.Size = New System.Drawing.Size(874, 24)
        Me.labelNota6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.labelNota6.TabIndex = 46
        Me.labelNota6.Text = resources.GetString("labelNota6.Text")
        Me.labelNota6.WordWrap = True
        '
        'labelNota5
        '
        '
        '
        '
        Me.labelNota5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelNota5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.labelNota5.Location = New System.Drawing.Point(3, 123)
        Me.labelNota5.Name = "labelNota5"
        Me.labelNota5.Size = New System.Drawing.Size(874, 24)
        Me.labelNota5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.labelNota5.TabIndex = 45
        Me.labelNota5.Text = resources.GetString("labelNota5.Text")
        Me.labelNota5.WordWrap = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.LogicalLabel22)
        Me.Panel8.Controls.Add(Me.LogicalLabel13)
        Me.Panel8.Controls.Add(Me.Deroga8_Nattivita)
        Me.Panel8.Controls.Add(Me.Euro8_attivita)
        Me.Panel8.Controls.Add(Me.Categoria8)
        Me.Panel8.Controls.Add(Me.Ricorso8)
        Me.Panel8.Location = New System.Drawing.Point(3, 63)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(652, 24)
        Me.Panel8.TabIndex = 30
        '
        'LogicalLabel22
        '
        Me.LogicalLabel22.AutoSize = True
        '
        '
        '
        Me.LogicalLabel22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel22.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel22.Location = New System.Drawing.Point(614, 3)
        Me.LogicalLabel22.Name = "LogicalLabel22"
        Me.LogicalLabel22.Size = New System.Drawing.Size(11, 19)
        Me.LogicalLabel22.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel22.TabIndex = 42
        Me.LogicalLabel22.Text = "€"
        '
        'labelNota4
        '
        '
        '
        '
        Me.labelNota4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelNota4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.labelNota4.Location = New System.Drawing.Point(3, 93)
        Me.labelNota4.Name = "labelNota4"
        Me.labelNota4.Size = New System.Drawing.Size(874, 24)
        Me.labelNota4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.labelNota4.TabIndex = 44
        Me.labelNota4.Text = resources.GetString("labelNota4.Text")
        Me.labelNota4.WordWrap = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.LogicalLabel20)
        Me.Panel6.Controls.Add(Me.LogicalLabel8)
        Me.Panel6.Controls.Add(Me.Deroga6_Nattivita)
        Me.Panel6.Controls.Add(Me.Categoria6)
        Me.Panel6.Controls.Add(Me.Euro6_attivita)
        Me.Panel6.Controls.Add(Me.Ricorso6)
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(652, 24)
        Me.Panel6.TabIndex = 10
        '
        'LogicalLabel20
        '
        Me.LogicalLabel20.AutoSize = True
        '
        '
        '
        Me.LogicalLabel20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel20.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel20.Location = New System.Drawing.Point(614, 3)
        Me.LogicalLabel20.Name = "LogicalLabel20"
        Me.LogicalLabel20.Size = New System.Drawing.Size(11, 19)
        Me.LogicalLabel20.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel20.TabIndex = 42
        Me.LogicalLabel20.Text = "€"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.LogicalLabel21)
        Me.Panel7.Controls.Add(Me.Categoria7)
        Me.Panel7.Controls.Add(Me.LogicalLabel14)
        Me.Panel7.Controls.Add(Me.Deroga7_Nattivita)
        Me.Panel7.Controls.Add(Me.Euro7_attivita)
        Me.Panel7.Controls.Add(Me.Ricorso7)
        Me.Panel7.Location = New System.Drawing.Point(3, 33)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(652, 24)
        Me.Panel7.TabIndex = 20
        '
        'LogicalLabel21
        '
        Me.LogicalLabel21.AutoSize = True
        '
        '
        '
        Me.LogicalLabel21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel21.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel21.Location = New System.Drawing.Point(614, 4)
        Me.LogicalLabel21.Name = "LogicalLabel21"
        Me.LogicalLabel21.Size = New System.Drawing.Size(11, 19)
        Me.LogicalLabel21.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel21.TabIndex = 42
        Me.LogicalLabel21.Text = "€"
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.AutoSize = True
        '
        '
        '
        Me.LogicalLabel15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel15.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel15.Location = New System.Drawing.Point(629, 107)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Size = New System.Drawing.Size(11, 19)
        Me.LogicalLabel15.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel15.TabIndex = 37
        Me.LogicalLabel15.Text = "€"
        '
        'LogicalLabel16
        '
        Me.LogicalLabel16.AutoSize = True
        '
        '
        '
        Me.LogicalLabel16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel16.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel16.Location = New System.Drawing.Point(629, 134)
        Me.LogicalLabel16.Name = "LogicalLabel16"
        Me.LogicalLabel16.Size = New System.Drawing.Size(11, 19)
        Me.LogicalLabel16.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel16.TabIndex = 38
        Me.LogicalLabel16.Text = "€"
        '
        'LogicalLabel17
        '
        Me.LogicalLabel17.AutoSize = True
        '
        '
        '
        Me.LogicalLabel17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel17.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel17.Location = New System.Drawing.Point(629, 161)
        Me.LogicalLabel17.Name = "LogicalLabel17"
        Me.LogicalLabel17.Size = New System.Drawing.Size(11, 19)
        Me.LogicalLabel17.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel17.TabIndex = 39
        Me.LogicalLabel17.Text = "€"
        '
        'LogicalLabel18
        '
        Me.LogicalLabel18.AutoSize = True
        '
        '
        '
        Me.LogicalLabel18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel18.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel18.Location = New System.Drawing.Point(629, 188)
        Me.LogicalLabel18.Name = "LogicalLabel18"
        Me.LogicalLabel18.Size = New System.Drawing.Size(11, 19)
        Me.LogicalLabel18.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel18.TabIndex = 40
        Me.LogicalLabel18.Text = "€"
        '
        'LogicalLabel19
        '
        Me.LogicalLabel19.AutoSize = True
        '
        '
        '
        Me.LogicalLabel19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel19.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel19.Location = New System.Drawing.Point(629, 215)
        Me.LogicalLabel19.Name = "LogicalLabel19"
        Me.LogicalLabel19.Size = New System.Drawing.Size(11, 19)
        Me.LogicalLabel19.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel19.TabIndex = 41
        Me.LogicalLabel19.Text = "€"
        '
        'Data_Versamento
        '
        Me.Data_Versamento.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        Me.Data_Versamento.Calendar.AllowMultipleSelection = False
        Me.Data_Versamento.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_Versamento.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_Versamento.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_Versamento.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_Versamento.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_Versamento.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Versamento.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_Versamento.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_Versamento.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Versamento.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_Versamento.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_Versamento.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_Versamento.Calendar.Iso8601CalenderFormat = False
        Me.Data_Versamento.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_Versamento.Calendar.Name = "monthCalendar"
        Me.Data_Versamento.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_Versamento.Calendar.TabIndex = 0
        Me.Data_Versamento.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_Versamento.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.Data_Versamento.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Versamento.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_Versamento.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_Versamento.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_Versamento.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_Versamento.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_Versamento.Calendar.NoneButton.Text = "Svuota"
        Me.Data_Versamento.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_Versamento.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.Data_Versamento.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Versamento.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_Versamento.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_Versamento.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_Versamento.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_Versamento.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_Versamento.Calendar.TodayButton.Text = "Oggi"
        Me.Data_Versamento.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_Versamento.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Versamento.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_Versamento.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_Versamento.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_Versamento.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_Versamento.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_Versamento.DropDownImage = Nothing
        Me.Data_Versamento.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_Versamento.EnableNullDate = False
        Me.Data_Versamento.FlatDropButton = True
        Me.Data_Versamento.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_Versamento.ForeColor = System.Drawing.Color.Black
        Me.Data_Versamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_Versamento.Location = New System.Drawing.Point(459, 15)
        Me.Data_Versamento.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_Versamento.MinValue = New Date(CType(0, Long))
        Me.Data_Versamento.Name = "Data_Versamento"
        Me.Data_Versamento.NoneButtonVisible = False
        Me.Data_Versamento.NullString = "__ / __ / ____"
        Me.Data_Versamento.ShowCheckBox = False
        Me.Data_Versamento.Size = New System.Drawing.Size(175, 21)
        Me.Data_Versamento.Spacing = 1
        Me.Data_Versamento.TabIndex = 1
        Me.Data_Versamento.UseCurrentCulture = True
        Me.Data_Versamento.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'ctrVersamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Data_Versamento)
        Me.Controls.Add(Me.LogicalLabel19)
        Me.Controls.Add(Me.LogicalLabel18)
        Me.Controls.Add(Me.LogicalLabel17)
        Me.Controls.Add(Me.LogicalLabel16)
        Me.Controls.Add(Me.LogicalLabel15)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Ricorso5)
        Me.Controls.Add(Me.Euro5_attivita)
        Me.Controls.Add(Me.Categoria5)
        Me.Controls.Add(Me.Deroga5_Nattivita)
        Me.Controls.Add(Me.Ricorso4)
        Me.Controls.Add(Me.Euro4_attivita)
        Me.Controls.Add(Me.Categoria4)
        Me.Controls.Add(Me.Deroga4_Nattivita)
        Me.Controls.Add(Me.Ricorso3)
        Me.Controls.Add(Me.Euro3_attivita)
        Me.Controls.Add(Me.Categoria3)
        Me.Controls.Add(Me.Deroga3_Nattivita)
        Me.Controls.Add(Me.Ricorso2)
        Me.Controls.Add(Me.Euro2_attivita)
        Me.Controls.Add(Me.Categoria2)
        Me.Controls.Add(Me.Deroga2_Nattivita)
        Me.Controls.Add(Me.Ricorso)
        Me.Controls.Add(Me.Euro_attivita)
        Me.Controls.Add(Me.Categoria)
        Me.Controls.Add(Me.Deroga_Nattivita)
        Me.Controls.Add(Me.Totale_Versamento)
        Me.Controls.Add(Me.Tesoreria_Versamento)
        Me.Controls.Add(Me.Versamento)
        Me.Controls.Add(Me.LogicalLabel12)
        Me.Controls.Add(Me.LogicalLabel11)
        Me.Controls.Add(Me.LogicalLabel10)
        Me.Controls.Add(Me.LogicalLabel9)
        Me.Controls.Add(Me.LogicalLabel7)
        Me.Controls.Add(Me.LogicalLabel6)
        Me.Controls.Add(Me.LogicalLabel5)
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ctrVersamento"
        Me.Size = New System.Drawing.Size(895, 420)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.Data_Versamento.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_Versamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Versamento As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Tesoreria_Versamento As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Totale_Versamento As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga_Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Euro_attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Ricorso As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Ricorso2 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Euro2_attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria2 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga2_Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Ricorso3 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Euro3_attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria3 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga3_Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Ricorso4 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Euro4_attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria4 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga4_Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Ricorso5 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Euro5_attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria5 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga5_Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Ricorso6 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Euro6_attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria6 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga6_Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Ricorso8 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Euro8_attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria8 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga8_Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Ricorso7 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Euro7_attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Categoria7 As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Deroga7_Nattivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel13 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel14 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents labelNota5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents labelNota4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents labelNota6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel22 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel20 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel21 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel15 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel16 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel17 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel18 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel19 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Data_Versamento As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
End Class
