<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class P07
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(P07))
        Me.P07_Provincia = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel75 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel85 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P07_Email = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel65 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P07_Cell = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel72 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P07_Numero = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P07_Residenza = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P07_Iscritto = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel76 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P07_Tel = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P07_Nome = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel78 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel79 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel80 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P07_chk13 = New System.Windows.Forms.CheckBox()
        Me.P07_chk14 = New System.Windows.Forms.CheckBox()
        Me.P07_chk10 = New System.Windows.Forms.CheckBox()
        Me.P07_chk11 = New System.Windows.Forms.CheckBox()
        Me.P07_chk08 = New System.Windows.Forms.CheckBox()
        Me.P07_chk07 = New System.Windows.Forms.CheckBox()
        Me.P07_chk06 = New System.Windows.Forms.CheckBox()
        Me.P07_chk05 = New System.Windows.Forms.CheckBox()
        Me.P07_chk15 = New System.Windows.Forms.CheckBox()
        Me.P07_chk16 = New System.Windows.Forms.CheckBox()
        Me.P07_chk12 = New System.Windows.Forms.CheckBox()
        Me.P07_chk09 = New System.Windows.Forms.CheckBox()
        Me.P07_chk04 = New System.Windows.Forms.CheckBox()
        Me.P07_chk02 = New System.Windows.Forms.CheckBox()
        Me.P07_chk03 = New System.Windows.Forms.CheckBox()
        Me.P07_chk01 = New System.Windows.Forms.CheckBox()
        Me.P07_Data = New System.Windows.Forms.DateTimePicker()
        Me.PanelSottoscritto = New System.Windows.Forms.Panel()
        Me.CtrTitolo1 = New TERMOLOG.INAIL.ctrTitolo()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CtrTitolo2 = New TERMOLOG.INAIL.ctrTitolo()
        Me.PanelSottoscritto.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'P07_Provincia
        '
        Me.P07_Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P07_Provincia.Border.Class = "TextBoxBorder"
        Me.P07_Provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P07_Provincia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_Provincia.Location = New System.Drawing.Point(27, 241)
        Me.P07_Provincia.Name = "P07_Provincia"
        Me.P07_Provincia.Size = New System.Drawing.Size(378, 25)
        Me.P07_Provincia.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P07_Provincia.TabIndex = 3
        Me.P07_Provincia.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRounding
        Me.P07_Provincia.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.FullText
        Me.P07_Provincia.ValoreMaxValidazione = 0R
        Me.P07_Provincia.ValoreMinValidazione = 0R
        '
        'LogicalLabel75
        '
        Me.LogicalLabel75.AutoSize = True
        Me.LogicalLabel75.BackColor = System.Drawing.Color.White
        Me.LogicalLabel75.Location = New System.Drawing.Point(27, 225)
        Me.LogicalLabel75.Name = "LogicalLabel75"
        Me.LogicalLabel75.Size = New System.Drawing.Size(96, 13)
        Me.LogicalLabel75.TabIndex = 10
        Me.LogicalLabel75.Text = "Della provincia di"
        '
        'LogicalLabel85
        '
        Me.LogicalLabel85.AutoSize = True
        Me.LogicalLabel85.BackColor = System.Drawing.Color.White
        Me.LogicalLabel85.Location = New System.Drawing.Point(27, 457)
        Me.LogicalLabel85.Name = "LogicalLabel85"
        Me.LogicalLabel85.Size = New System.Drawing.Size(38, 13)
        Me.LogicalLabel85.TabIndex = 12
        Me.LogicalLabel85.Text = "e-mail"
        '
        'P07_Email
        '
        Me.P07_Email.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P07_Email.Border.Class = "TextBoxBorder"
        Me.P07_Email.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P07_Email.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_Email.Location = New System.Drawing.Point(27, 473)
        Me.P07_Email.Name = "P07_Email"
        Me.P07_Email.Size = New System.Drawing.Size(378, 25)
        Me.P07_Email.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P07_Email.TabIndex = 7
        Me.P07_Email.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRounding
        Me.P07_Email.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.FullText
        Me.P07_Email.ValoreMaxValidazione = 0R
        Me.P07_Email.ValoreMinValidazione = 0R
        '
        'LogicalLabel65
        '
        Me.LogicalLabel65.AutoSize = True
        Me.LogicalLabel65.BackColor = System.Drawing.Color.White
        Me.LogicalLabel65.Location = New System.Drawing.Point(27, 399)
        Me.LogicalLabel65.Name = "LogicalLabel65"
        Me.LogicalLabel65.Size = New System.Drawing.Size(52, 13)
        Me.LogicalLabel65.TabIndex = 8
        Me.LogicalLabel65.Text = "Cellulare"
        '
        'P07_Cell
        '
        Me.P07_Cell.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P07_Cell.Border.Class = "TextBoxBorder"
        Me.P07_Cell.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P07_Cell.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_Cell.Location = New System.Drawing.Point(27, 415)
        Me.P07_Cell.Name = "P07_Cell"
        Me.P07_Cell.Size = New System.Drawing.Size(378, 25)
        Me.P07_Cell.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P07_Cell.TabIndex = 6
        Me.P07_Cell.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRounding
        Me.P07_Cell.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.FullText
        Me.P07_Cell.ValoreMaxValidazione = 0R
        Me.P07_Cell.ValoreMinValidazione = 0R
        '
        'LogicalLabel72
        '
        Me.LogicalLabel72.AutoSize = True
        Me.LogicalLabel72.BackColor = System.Drawing.Color.White
        Me.LogicalLabel72.Location = New System.Drawing.Point(27, 283)
        Me.LogicalLabel72.Name = "LogicalLabel72"
        Me.LogicalLabel72.Size = New System.Drawing.Size(59, 13)
        Me.LogicalLabel72.TabIndex = 14
        Me.LogicalLabel72.Text = "al numero"
        '
        'P07_Numero
        '
        Me.P07_Numero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P07_Numero.Border.Class = "TextBoxBorder"
        Me.P07_Numero.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P07_Numero.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_Numero.Location = New System.Drawing.Point(27, 299)
        Me.P07_Numero.Name = "P07_Numero"
        Me.P07_Numero.Size = New System.Drawing.Size(378, 25)
        Me.P07_Numero.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P07_Numero.TabIndex = 4
        Me.P07_Numero.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRounding
        Me.P07_Numero.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.FullText
        Me.P07_Numero.ValoreMaxValidazione = 0R
        Me.P07_Numero.ValoreMinValidazione = 0R
        '
        'P07_Residenza
        '
        Me.P07_Residenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P07_Residenza.Border.Class = "TextBoxBorder"
        Me.P07_Residenza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P07_Residenza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_Residenza.Location = New System.Drawing.Point(27, 125)
        Me.P07_Residenza.Name = "P07_Residenza"
        Me.P07_Residenza.Size = New System.Drawing.Size(567, 25)
        Me.P07_Residenza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P07_Residenza.TabIndex = 1
        Me.P07_Residenza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRounding
        Me.P07_Residenza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.FullText
        Me.P07_Residenza.ValoreMaxValidazione = 0R
        Me.P07_Residenza.ValoreMinValidazione = 0R
        '
        'P07_Iscritto
        '
        Me.P07_Iscritto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P07_Iscritto.Border.Class = "TextBoxBorder"
        Me.P07_Iscritto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P07_Iscritto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_Iscritto.Location = New System.Drawing.Point(27, 183)
        Me.P07_Iscritto.Name = "P07_Iscritto"
        Me.P07_Iscritto.Size = New System.Drawing.Size(378, 25)
        Me.P07_Iscritto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P07_Iscritto.TabIndex = 2
        Me.P07_Iscritto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRounding
        Me.P07_Iscritto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.FullText
        Me.P07_Iscritto.ValoreMaxValidazione = 0R
        Me.P07_Iscritto.ValoreMinValidazione = 0R
        '
        'LogicalLabel76
        '
        Me.LogicalLabel76.AutoSize = True
        Me.LogicalLabel76.BackColor = System.Drawing.Color.White
        Me.LogicalLabel76.Location = New System.Drawing.Point(27, 167)
        Me.LogicalLabel76.Name = "LogicalLabel76"
        Me.LogicalLabel76.Size = New System.Drawing.Size(139, 13)
        Me.LogicalLabel76.TabIndex = 6
        Me.LogicalLabel76.Text = "Iscritto all'ordine/collegio"
        '
        'P07_Tel
        '
        Me.P07_Tel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P07_Tel.Border.Class = "TextBoxBorder"
        Me.P07_Tel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P07_Tel.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_Tel.Location = New System.Drawing.Point(27, 357)
        Me.P07_Tel.Name = "P07_Tel"
        Me.P07_Tel.Size = New System.Drawing.Size(378, 25)
        Me.P07_Tel.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P07_Tel.TabIndex = 5
        Me.P07_Tel.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRounding
        Me.P07_Tel.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.FullText
        Me.P07_Tel.ValoreMaxValidazione = 0R
        Me.P07_Tel.ValoreMinValidazione = 0R
        '
        'P07_Nome
        '
        Me.P07_Nome.AllowDrop = True
        Me.P07_Nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.P07_Nome.Border.Class = "TextBoxBorder"
        Me.P07_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P07_Nome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_Nome.Location = New System.Drawing.Point(27, 67)
        Me.P07_Nome.Name = "P07_Nome"
        Me.P07_Nome.Size = New System.Drawing.Size(567, 25)
        Me.P07_Nome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P07_Nome.TabIndex = 0
        Me.P07_Nome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NoRounding
        Me.P07_Nome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.FullText
        Me.P07_Nome.ValoreMaxValidazione = 0R
        Me.P07_Nome.ValoreMinValidazione = 0R
        '
        'LogicalLabel78
        '
        Me.LogicalLabel78.AutoSize = True
        Me.LogicalLabel78.BackColor = System.Drawing.Color.White
        Me.LogicalLabel78.Location = New System.Drawing.Point(27, 341)
        Me.LogicalLabel78.Name = "LogicalLabel78"
        Me.LogicalLabel78.Size = New System.Drawing.Size(52, 13)
        Me.LogicalLabel78.TabIndex = 4
        Me.LogicalLabel78.Text = "Telefono"
        '
        'LogicalLabel79
        '
        Me.LogicalLabel79.AutoSize = True
        Me.LogicalLabel79.BackColor = System.Drawing.Color.White
        Me.LogicalLabel79.Location = New System.Drawing.Point(27, 109)
        Me.LogicalLabel79.Name = "LogicalLabel79"
        Me.LogicalLabel79.Size = New System.Drawing.Size(67, 13)
        Me.LogicalLabel79.TabIndex = 2
        Me.LogicalLabel79.Text = "Residente a"
        '
        'LogicalLabel80
        '
        Me.LogicalLabel80.AutoSize = True
        Me.LogicalLabel80.BackColor = System.Drawing.Color.White
        Me.LogicalLabel80.Location = New System.Drawing.Point(27, 51)
        Me.LogicalLabel80.Name = "LogicalLabel80"
        Me.LogicalLabel80.Size = New System.Drawing.Size(78, 13)
        Me.LogicalLabel80.TabIndex = 0
        Me.LogicalLabel80.Text = "Il sottoscritto "
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackColor = System.Drawing.Color.White
        Me.LogicalLabel5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel5.Location = New System.Drawing.Point(14, 731)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(38, 19)
        Me.LogicalLabel5.TabIndex = 20
        Me.LogicalLabel5.Text = "Data"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackColor = System.Drawing.Color.White
        Me.LogicalLabel4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel4.Location = New System.Drawing.Point(14, 395)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(189, 19)
        Me.LogicalLabel4.TabIndex = 8
        Me.LogicalLabel4.Text = "Per gli impianti a vaso aperto:"
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackColor = System.Drawing.Color.White
        Me.LogicalLabel3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel3.Location = New System.Drawing.Point(14, 618)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(159, 19)
        Me.LogicalLabel3.TabIndex = 16
        Me.LogicalLabel3.Text = "Per i riscaldatori d’acqua:"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackColor = System.Drawing.Color.White
        Me.LogicalLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(14, 453)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(188, 19)
        Me.LogicalLabel2.TabIndex = 10
        Me.LogicalLabel2.Text = "Per gli impianti a vaso chiuso:"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackColor = System.Drawing.Color.White
        Me.LogicalLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(14, 567)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(432, 19)
        Me.LogicalLabel1.TabIndex = 14
        Me.LogicalLabel1.Text = "Per gli impianti con generatori a combustibile solido non polverizzato:"
        '
        'P07_chk13
        '
        Me.P07_chk13.AutoSize = True
        Me.P07_chk13.BackColor = System.Drawing.Color.White
        Me.P07_chk13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk13.Location = New System.Drawing.Point(37, 588)
        Me.P07_chk13.Name = "P07_chk13"
        Me.P07_chk13.Size = New System.Drawing.Size(1027, 23)
        Me.P07_chk13.TabIndex = 15
        Me.P07_chk13.Text = "che i sistemi di combustione a disinserimento rapido o parziale, nonchè il dispos" &
    "itivo di dissipazione della potenza, sono idonei in relazione alla potenza dell’" &
    "impianto"
        Me.P07_chk13.UseVisualStyleBackColor = False
        '
        'P07_chk14
        '
        Me.P07_chk14.AutoSize = True
        Me.P07_chk14.BackColor = System.Drawing.Color.White
        Me.P07_chk14.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk14.Location = New System.Drawing.Point(37, 639)
        Me.P07_chk14.Name = "P07_chk14"
        Me.P07_chk14.Size = New System.Drawing.Size(179, 23)
        Me.P07_chk14.TabIndex = 17
        Me.P07_chk14.Text = "il volume del riscaldatore"
        Me.P07_chk14.UseVisualStyleBackColor = False
        '
        'P07_chk10
        '
        Me.P07_chk10.AutoSize = True
        Me.P07_chk10.BackColor = System.Drawing.Color.White
        Me.P07_chk10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk10.Location = New System.Drawing.Point(37, 476)
        Me.P07_chk10.Name = "P07_chk10"
        Me.P07_chk10.Size = New System.Drawing.Size(602, 23)
        Me.P07_chk10.TabIndex = 11
        Me.P07_chk10.Text = "il vaso di espansione e il tubo di collegamento al generatore, sono protetti dall" &
    "’azione del gelo;"
        Me.P07_chk10.UseVisualStyleBackColor = False
        '
        'P07_chk11
        '
        Me.P07_chk11.AutoSize = True
        Me.P07_chk11.BackColor = System.Drawing.Color.White
        Me.P07_chk11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk11.Location = New System.Drawing.Point(37, 505)
        Me.P07_chk11.Name = "P07_chk11"
        Me.P07_chk11.Size = New System.Drawing.Size(637, 23)
        Me.P07_chk11.TabIndex = 12
        Me.P07_chk11.Text = "che nei casi previsti viene interrotto l’apporto di calore in caso di arresto del" &
    "le pompe di circolazione."
        Me.P07_chk11.UseVisualStyleBackColor = False
        '
        'P07_chk08
        '
        Me.P07_chk08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P07_chk08.BackColor = System.Drawing.Color.White
        Me.P07_chk08.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk08.Location = New System.Drawing.Point(18, 335)
        Me.P07_chk08.Name = "P07_chk08"
        Me.P07_chk08.Size = New System.Drawing.Size(968, 42)
        Me.P07_chk08.TabIndex = 7
        Me.P07_chk08.Text = resources.GetString("P07_chk08.Text")
        Me.P07_chk08.UseVisualStyleBackColor = False
        '
        'P07_chk07
        '
        Me.P07_chk07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P07_chk07.BackColor = System.Drawing.Color.White
        Me.P07_chk07.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk07.Location = New System.Drawing.Point(18, 283)
        Me.P07_chk07.Name = "P07_chk07"
        Me.P07_chk07.Size = New System.Drawing.Size(968, 42)
        Me.P07_chk07.TabIndex = 6
        Me.P07_chk07.Text = resources.GetString("P07_chk07.Text")
        Me.P07_chk07.UseVisualStyleBackColor = False
        '
        'P07_chk06
        '
        Me.P07_chk06.AutoSize = True
        Me.P07_chk06.BackColor = System.Drawing.Color.White
        Me.P07_chk06.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk06.Location = New System.Drawing.Point(18, 250)
        Me.P07_chk06.Name = "P07_chk06"
        Me.P07_chk06.Size = New System.Drawing.Size(952, 23)
        Me.P07_chk06.TabIndex = 5
        Me.P07_chk06.Text = "che è comunque assicurata la libera circolazione dell’acqua nel generatore tale d" &
    "a garantire il regolare intervento dei dispositivi di sicurezza e protezione;"
        Me.P07_chk06.UseVisualStyleBackColor = False
        '
        'P07_chk05
        '
        Me.P07_chk05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P07_chk05.BackColor = System.Drawing.Color.White
        Me.P07_chk05.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk05.Location = New System.Drawing.Point(18, 198)
        Me.P07_chk05.Name = "P07_chk05"
        Me.P07_chk05.Size = New System.Drawing.Size(968, 42)
        Me.P07_chk05.TabIndex = 4
        Me.P07_chk05.Text = resources.GetString("P07_chk05.Text")
        Me.P07_chk05.UseVisualStyleBackColor = False
        '
        'P07_chk15
        '
        Me.P07_chk15.AutoSize = True
        Me.P07_chk15.BackColor = System.Drawing.Color.White
        Me.P07_chk15.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk15.Location = New System.Drawing.Point(37, 668)
        Me.P07_chk15.Name = "P07_chk15"
        Me.P07_chk15.Size = New System.Drawing.Size(196, 23)
        Me.P07_chk15.TabIndex = 18
        Me.P07_chk15.Text = "la pressione del riscaldatore"
        Me.P07_chk15.UseVisualStyleBackColor = False
        '
        'P07_chk16
        '
        Me.P07_chk16.AutoSize = True
        Me.P07_chk16.BackColor = System.Drawing.Color.White
        Me.P07_chk16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk16.Location = New System.Drawing.Point(37, 697)
        Me.P07_chk16.Name = "P07_chk16"
        Me.P07_chk16.Size = New System.Drawing.Size(244, 23)
        Me.P07_chk16.TabIndex = 19
        Me.P07_chk16.Text = "il diametro della valvola di sicurezza"
        Me.P07_chk16.UseVisualStyleBackColor = False
        '
        'P07_chk12
        '
        Me.P07_chk12.AutoSize = True
        Me.P07_chk12.BackColor = System.Drawing.Color.White
        Me.P07_chk12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk12.Location = New System.Drawing.Point(37, 534)
        Me.P07_chk12.Name = "P07_chk12"
        Me.P07_chk12.Size = New System.Drawing.Size(1035, 23)
        Me.P07_chk12.TabIndex = 13
        Me.P07_chk12.Text = "che la pressione del gruppo di riempimento non è superiore alla pressione di prec" &
    "arica del vaso (o dei vasi) tenuto conto del relativo carico idrostatico sul vas" &
    "o stesso;"
        Me.P07_chk12.UseVisualStyleBackColor = False
        '
        'P07_chk09
        '
        Me.P07_chk09.AutoSize = True
        Me.P07_chk09.BackColor = System.Drawing.Color.White
        Me.P07_chk09.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk09.Location = New System.Drawing.Point(37, 418)
        Me.P07_chk09.Name = "P07_chk09"
        Me.P07_chk09.Size = New System.Drawing.Size(692, 23)
        Me.P07_chk09.TabIndex = 9
        Me.P07_chk09.Text = "il vaso di espansione, il tubo di sicurezza e di carico, nonché quello di sfogo, " &
    "sono protetti dall’azione del gelo;"
        Me.P07_chk09.UseVisualStyleBackColor = False
        '
        'P07_chk04
        '
        Me.P07_chk04.AutoSize = True
        Me.P07_chk04.BackColor = System.Drawing.Color.White
        Me.P07_chk04.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk04.Location = New System.Drawing.Point(18, 165)
        Me.P07_chk04.Name = "P07_chk04"
        Me.P07_chk04.Size = New System.Drawing.Size(923, 23)
        Me.P07_chk04.TabIndex = 3
        Me.P07_chk04.Text = "che il bruciatore è azionato da circuito trifase e pertanto è attuata l’indipende" &
    "nza dei dispositivi di protezione mediante almeno due circuiti separati;"
        Me.P07_chk04.UseVisualStyleBackColor = False
        '
        'P07_chk02
        '
        Me.P07_chk02.AutoSize = True
        Me.P07_chk02.BackColor = System.Drawing.Color.White
        Me.P07_chk02.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk02.Location = New System.Drawing.Point(18, 99)
        Me.P07_chk02.Name = "P07_chk02"
        Me.P07_chk02.Size = New System.Drawing.Size(716, 23)
        Me.P07_chk02.TabIndex = 1
        Me.P07_chk02.Text = "che la distanza di dispositivi di protezione e sicurezza dall’uscita del generator" &
    "e non è maggiore dei valori previsti;"
        Me.P07_chk02.UseVisualStyleBackColor = False
        '
        'P07_chk03
        '
        Me.P07_chk03.AutoSize = True
        Me.P07_chk03.BackColor = System.Drawing.Color.White
        Me.P07_chk03.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk03.Location = New System.Drawing.Point(18, 132)
        Me.P07_chk03.Name = "P07_chk03"
        Me.P07_chk03.Size = New System.Drawing.Size(327, 23)
        Me.P07_chk03.TabIndex = 2
        Me.P07_chk03.Text = "che il bruciatore è azionato da motore monofase;"
        Me.P07_chk03.UseVisualStyleBackColor = False
        '
        'P07_chk01
        '
        Me.P07_chk01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P07_chk01.BackColor = System.Drawing.Color.White
        Me.P07_chk01.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_chk01.Location = New System.Drawing.Point(18, 47)
        Me.P07_chk01.Name = "P07_chk01"
        Me.P07_chk01.Size = New System.Drawing.Size(968, 42)
        Me.P07_chk01.TabIndex = 0
        Me.P07_chk01.Text = resources.GetString("P07_chk01.Text")
        Me.P07_chk01.UseVisualStyleBackColor = False
        '
        'P07_Data
        '
        Me.P07_Data.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P07_Data.Location = New System.Drawing.Point(15, 753)
        Me.P07_Data.Name = "P07_Data"
        Me.P07_Data.Size = New System.Drawing.Size(246, 25)
        Me.P07_Data.TabIndex = 22
        '
        'PanelSottoscritto
        '
        Me.PanelSottoscritto.AllowDrop = True
        Me.PanelSottoscritto.Controls.Add(Me.CtrTitolo1)
        Me.PanelSottoscritto.Controls.Add(Me.LogicalLabel80)
        Me.PanelSottoscritto.Controls.Add(Me.P07_Nome)
        Me.PanelSottoscritto.Controls.Add(Me.LogicalLabel72)
        Me.PanelSottoscritto.Controls.Add(Me.P07_Numero)
        Me.PanelSottoscritto.Controls.Add(Me.LogicalLabel85)
        Me.PanelSottoscritto.Controls.Add(Me.P07_Email)
        Me.PanelSottoscritto.Controls.Add(Me.P07_Provincia)
        Me.PanelSottoscritto.Controls.Add(Me.LogicalLabel79)
        Me.PanelSottoscritto.Controls.Add(Me.LogicalLabel75)
        Me.PanelSottoscritto.Controls.Add(Me.P07_Residenza)
        Me.PanelSottoscritto.Controls.Add(Me.LogicalLabel78)
        Me.PanelSottoscritto.Controls.Add(Me.P07_Tel)
        Me.PanelSottoscritto.Controls.Add(Me.LogicalLabel65)
        Me.PanelSottoscritto.Controls.Add(Me.P07_Cell)
        Me.PanelSottoscritto.Controls.Add(Me.P07_Iscritto)
        Me.PanelSottoscritto.Controls.Add(Me.LogicalLabel76)
        Me.PanelSottoscritto.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSottoscritto.Location = New System.Drawing.Point(10, 10)
        Me.PanelSottoscritto.Name = "PanelSottoscritto"
        Me.PanelSottoscritto.Size = New System.Drawing.Size(1012, 531)
        Me.PanelSottoscritto.TabIndex = 8
        '
        'CtrTitolo1
        '
        Me.CtrTitolo1.BackColor = System.Drawing.Color.White
        Me.CtrTitolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo1.Name = "CtrTitolo1"
        Me.CtrTitolo1.Size = New System.Drawing.Size(1012, 36)
        Me.CtrTitolo1.TabIndex = 0
        Me.CtrTitolo1.Titolo = "DATI COMPLEMENTARI ALLA RELAZIONE TECNICA (Circolare INAIL 28-02-2011)"
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.CtrTitolo2)
        Me.Panel2.Controls.Add(Me.P07_chk01)
        Me.Panel2.Controls.Add(Me.LogicalLabel5)
        Me.Panel2.Controls.Add(Me.P07_Data)
        Me.Panel2.Controls.Add(Me.P07_chk03)
        Me.Panel2.Controls.Add(Me.P07_chk02)
        Me.Panel2.Controls.Add(Me.LogicalLabel4)
        Me.Panel2.Controls.Add(Me.LogicalLabel3)
        Me.Panel2.Controls.Add(Me.P07_chk04)
        Me.Panel2.Controls.Add(Me.LogicalLabel2)
        Me.Panel2.Controls.Add(Me.P07_chk05)
        Me.Panel2.Controls.Add(Me.LogicalLabel1)
        Me.Panel2.Controls.Add(Me.P07_chk06)
        Me.Panel2.Controls.Add(Me.P07_chk13)
        Me.Panel2.Controls.Add(Me.P07_chk07)
        Me.Panel2.Controls.Add(Me.P07_chk14)
        Me.Panel2.Controls.Add(Me.P07_chk08)
        Me.Panel2.Controls.Add(Me.P07_chk10)
        Me.Panel2.Controls.Add(Me.P07_chk09)
        Me.Panel2.Controls.Add(Me.P07_chk11)
        Me.Panel2.Controls.Add(Me.P07_chk12)
        Me.Panel2.Controls.Add(Me.P07_chk15)
        Me.Panel2.Controls.Add(Me.P07_chk16)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 541)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1012, 781)
        Me.Panel2.TabIndex = 9
        '
        'CtrTitolo2
        '
        Me.CtrTitolo2.BackColor = System.Drawing.Color.White
        Me.CtrTitolo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo2.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo2.Name = "CtrTitolo2"
        Me.CtrTitolo2.Size = New System.Drawing.Size(1012, 36)
        Me.CtrTitolo2.TabIndex = 1
        Me.CtrTitolo2.Titolo = "DICHIARA"
        '
        'P07
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PanelSottoscritto)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "P07"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(1032, 829)
        Me.PanelSottoscritto.ResumeLayout(False)
        Me.PanelSottoscritto.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents P07_Provincia As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel75 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel85 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P07_Email As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel65 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P07_Cell As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel72 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P07_Numero As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents P07_Residenza As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents P07_Iscritto As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel76 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P07_Tel As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents P07_Nome As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel78 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel79 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel80 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P07_chk13 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk14 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk10 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk08 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk07 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk06 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk05 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk15 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk16 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk09 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk04 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk02 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk03 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_chk01 As System.Windows.Forms.CheckBox
    Friend WithEvents P07_Data As System.Windows.Forms.DateTimePicker
    Friend WithEvents PanelSottoscritto As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo1 As ctrTitolo
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo2 As ctrTitolo
End Class
