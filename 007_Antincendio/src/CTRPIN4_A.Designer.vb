<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPIN4_A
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPIN4_A))
    Me.Deroga2 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
    Me.Deroga1 = New LOGICAL_ControlliBase.Controlli.LogicalCheckBox(Me.components)
    Me.LogicalLabel9 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.Attivita8_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita4_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita_Civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.LogicalLabel8 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.Progettista_Ordine = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_numero = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_codiceMI = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_civicoUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_Cognome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_Titolo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita7_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita3_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita2_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita6_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita10_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita1_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita5_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita9_Categoria = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Attivita_Provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.LogicalLabel3 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.Attivita_Comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.LogicalLabel10 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.LogicalLabel4 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.Progettista_Nome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.LogicalLabel5 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.LogicalLabel6 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.LogicalLabel7 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.LogicalLabel11 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
    Me.Progettista_indirizzoUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_CAPUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_telefonoUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_provinciaUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_comuneUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_mailUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.Progettista_PECUfficio = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
    Me.SuspendLayout()
    '
    'Deroga2
    '
    Me.Deroga2.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.Deroga2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Deroga2.Font = New System.Drawing.Font("Tahoma", 11.0!)
    Me.Deroga2.ForeColor = System.Drawing.Color.Black
    Me.Deroga2.Location = New System.Drawing.Point(16, 186)
    Me.Deroga2.Name = "Deroga2"
    Me.Deroga2.Size = New System.Drawing.Size(470, 23)
    Me.Deroga2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.Deroga2.TabIndex = 18
    Me.Deroga2.Text = "non risultano  riportate nell’Allegato I al DPR 01/08/2011 n. 151      "
    '
    'Deroga1
    '
    Me.Deroga1.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.Deroga1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Deroga1.Font = New System.Drawing.Font("Tahoma", 11.0!)
    Me.Deroga1.ForeColor = System.Drawing.Color.Black
    Me.Deroga1.Location = New System.Drawing.Point(16, 134)
    Me.Deroga1.Name = "Deroga1"
    Me.Deroga1.Size = New System.Drawing.Size(363, 23)
    Me.Deroga1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.Deroga1.TabIndex = 7
    Me.Deroga1.Text = " risultano individuate¹ ai n./sotto classe/ cat.:"
    '
    'LogicalLabel9
    '
    Me.LogicalLabel9.AutoSize = True
    '
    '
    '
    Me.LogicalLabel9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel9.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel9.Location = New System.Drawing.Point(264, 253)
    Me.LogicalLabel9.Name = "LogicalLabel9"
    Me.LogicalLabel9.Size = New System.Drawing.Size(317, 19)
    Me.LogicalLabel9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel9.TabIndex = 134
    Me.LogicalLabel9.Text = "ai sensi dell’art. 7 del DPR 01/08/2011  n. 151,  "
    '
    'Attivita8_Categoria
    '
    Me.Attivita8_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita8_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita8_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita8_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita8_Categoria.Location = New System.Drawing.Point(589, 161)
    Me.Attivita8_Categoria.Name = "Attivita8_Categoria"
    Me.Attivita8_Categoria.PreventEnterBeep = True
    Me.Attivita8_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita8_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita8_Categoria.TabIndex = 15
    Me.Attivita8_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita8_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita8_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita8_Categoria.ValoreMinValidazione = 0R
    Me.Attivita8_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita4_Categoria
    '
    Me.Attivita4_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita4_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita4_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita4_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita4_Categoria.Location = New System.Drawing.Point(691, 134)
    Me.Attivita4_Categoria.Name = "Attivita4_Categoria"
    Me.Attivita4_Categoria.PreventEnterBeep = True
    Me.Attivita4_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita4_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita4_Categoria.TabIndex = 11
    Me.Attivita4_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita4_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita4_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita4_Categoria.ValoreMinValidazione = 0R
    Me.Attivita4_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita_CAP
    '
    Me.Attivita_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita_CAP.Border.Class = "TextBoxBorder"
    Me.Attivita_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_CAP.Location = New System.Drawing.Point(781, 41)
    Me.Attivita_CAP.Name = "Attivita_CAP"
    Me.Attivita_CAP.PreventEnterBeep = True
    Me.Attivita_CAP.Size = New System.Drawing.Size(108, 21)
    Me.Attivita_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita_CAP.TabIndex = 3
    Me.Attivita_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita_CAP.ValoreMaxValidazione = 0R
    Me.Attivita_CAP.ValoreMinValidazione = 0R
    Me.Attivita_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_CAP.WatermarkText = "c.a.p. "
    '
    'Attivita_Civico
    '
    Me.Attivita_Civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita_Civico.Border.Class = "TextBoxBorder"
    Me.Attivita_Civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita_Civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_Civico.Location = New System.Drawing.Point(679, 41)
    Me.Attivita_Civico.Name = "Attivita_Civico"
    Me.Attivita_Civico.PreventEnterBeep = True
    Me.Attivita_Civico.Size = New System.Drawing.Size(96, 21)
    Me.Attivita_Civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita_Civico.TabIndex = 2
    Me.Attivita_Civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita_Civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita_Civico.ValoreMaxValidazione = 0R
    Me.Attivita_Civico.ValoreMinValidazione = 0R
    Me.Attivita_Civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_Civico.WatermarkText = "n. civico"
    '
    'LogicalLabel8
    '
    '
    '
    '
    Me.LogicalLabel8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel8.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.LogicalLabel8.Location = New System.Drawing.Point(13, 539)
    Me.LogicalLabel8.Name = "LogicalLabel8"
    Me.LogicalLabel8.Size = New System.Drawing.Size(876, 30)
    Me.LogicalLabel8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel8.TabIndex = 133
    Me.LogicalLabel8.Text = resources.GetString("LogicalLabel8.Text")
    Me.LogicalLabel8.WordWrap = True
    '
    'Progettista_Ordine
    '
    Me.Progettista_Ordine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_Ordine.Border.Class = "TextBoxBorder"
    Me.Progettista_Ordine.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_Ordine.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_Ordine.Location = New System.Drawing.Point(338, 387)
    Me.Progettista_Ordine.Name = "Progettista_Ordine"
    Me.Progettista_Ordine.PreventEnterBeep = True
    Me.Progettista_Ordine.Size = New System.Drawing.Size(171, 21)
    Me.Progettista_Ordine.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_Ordine.TabIndex = 22
    Me.Progettista_Ordine.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_Ordine.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_Ordine.ValoreMaxValidazione = 0R
    Me.Progettista_Ordine.ValoreMinValidazione = 0R
    Me.Progettista_Ordine.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_Ordine.WatermarkText = "provincia "
    '
    'Progettista_numero
    '
    Me.Progettista_numero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_numero.Border.Class = "TextBoxBorder"
    Me.Progettista_numero.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_numero.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_numero.Location = New System.Drawing.Point(601, 387)
    Me.Progettista_numero.Name = "Progettista_numero"
    Me.Progettista_numero.PreventEnterBeep = True
    Me.Progettista_numero.Size = New System.Drawing.Size(288, 21)
    Me.Progettista_numero.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_numero.TabIndex = 23
    Me.Progettista_numero.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_numero.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_numero.ValoreMaxValidazione = 0R
    Me.Progettista_numero.ValoreMinValidazione = 0R
    Me.Progettista_numero.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Progettista_codiceMI
    '
    Me.Progettista_codiceMI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_codiceMI.Border.Class = "TextBoxBorder"
    Me.Progettista_codiceMI.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_codiceMI.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_codiceMI.Location = New System.Drawing.Point(601, 414)
    Me.Progettista_codiceMI.Name = "Progettista_codiceMI"
    Me.Progettista_codiceMI.PreventEnterBeep = True
    Me.Progettista_codiceMI.Size = New System.Drawing.Size(288, 21)
    Me.Progettista_codiceMI.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_codiceMI.TabIndex = 24
    Me.Progettista_codiceMI.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_codiceMI.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_codiceMI.ValoreMaxValidazione = 0R
    Me.Progettista_codiceMI.ValoreMinValidazione = 0R
    Me.Progettista_codiceMI.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_codiceMI.WatermarkText = "n° codice iscrizione M.I. "
    '
    'Progettista_civicoUfficio
    '
    Me.Progettista_civicoUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_civicoUfficio.Border.Class = "TextBoxBorder"
    Me.Progettista_civicoUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_civicoUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_civicoUfficio.Location = New System.Drawing.Point(758, 442)
    Me.Progettista_civicoUfficio.Name = "Progettista_civicoUfficio"
    Me.Progettista_civicoUfficio.PreventEnterBeep = True
    Me.Progettista_civicoUfficio.Size = New System.Drawing.Size(131, 21)
    Me.Progettista_civicoUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_civicoUfficio.TabIndex = 26
    Me.Progettista_civicoUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_civicoUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_civicoUfficio.ValoreMaxValidazione = 0R
    Me.Progettista_civicoUfficio.ValoreMinValidazione = 0R
    Me.Progettista_civicoUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_civicoUfficio.WatermarkText = "n. civico"
    '
    'Progettista_Cognome
    '
    Me.Progettista_Cognome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_Cognome.Border.Class = "TextBoxBorder"
    Me.Progettista_Cognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_Cognome.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_Cognome.Location = New System.Drawing.Point(152, 360)
    Me.Progettista_Cognome.Name = "Progettista_Cognome"
    Me.Progettista_Cognome.PreventEnterBeep = True
    Me.Progettista_Cognome.Size = New System.Drawing.Size(357, 21)
    Me.Progettista_Cognome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_Cognome.TabIndex = 20
    Me.Progettista_Cognome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_Cognome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_Cognome.ValoreMaxValidazione = 0R
    Me.Progettista_Cognome.ValoreMinValidazione = 0R
    Me.Progettista_Cognome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_Cognome.WatermarkText = "Cognome "
    '
    'Progettista_Titolo
    '
    Me.Progettista_Titolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_Titolo.Border.Class = "TextBoxBorder"
    Me.Progettista_Titolo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_Titolo.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_Titolo.Location = New System.Drawing.Point(13, 360)
    Me.Progettista_Titolo.Name = "Progettista_Titolo"
    Me.Progettista_Titolo.PreventEnterBeep = True
    Me.Progettista_Titolo.Size = New System.Drawing.Size(133, 21)
    Me.Progettista_Titolo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_Titolo.TabIndex = 19
    Me.Progettista_Titolo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_Titolo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_Titolo.ValoreMaxValidazione = 0R
    Me.Progettista_Titolo.ValoreMinValidazione = 0R
    Me.Progettista_Titolo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_Titolo.WatermarkText = "Titolo professionale"
    '
    'Attivita7_Categoria
    '
    Me.Attivita7_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita7_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita7_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita7_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita7_Categoria.Location = New System.Drawing.Point(487, 161)
    Me.Attivita7_Categoria.Name = "Attivita7_Categoria"
    Me.Attivita7_Categoria.PreventEnterBeep = True
    Me.Attivita7_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita7_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita7_Categoria.TabIndex = 14
    Me.Attivita7_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita7_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita7_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita7_Categoria.ValoreMinValidazione = 0R
    Me.Attivita7_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita3_Categoria
    '
    Me.Attivita3_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita3_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita3_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita3_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita3_Categoria.Location = New System.Drawing.Point(589, 134)
    Me.Attivita3_Categoria.Name = "Attivita3_Categoria"
    Me.Attivita3_Categoria.PreventEnterBeep = True
    Me.Attivita3_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita3_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita3_Categoria.TabIndex = 10
    Me.Attivita3_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita3_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita3_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita3_Categoria.ValoreMinValidazione = 0R
    Me.Attivita3_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita2_Categoria
    '
    Me.Attivita2_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita2_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita2_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita2_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita2_Categoria.Location = New System.Drawing.Point(487, 134)
    Me.Attivita2_Categoria.Name = "Attivita2_Categoria"
    Me.Attivita2_Categoria.PreventEnterBeep = True
    Me.Attivita2_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita2_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita2_Categoria.TabIndex = 9
    Me.Attivita2_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita2_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita2_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita2_Categoria.ValoreMinValidazione = 0R
    Me.Attivita2_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita6_Categoria
    '
    Me.Attivita6_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita6_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita6_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita6_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita6_Categoria.Location = New System.Drawing.Point(385, 161)
    Me.Attivita6_Categoria.Name = "Attivita6_Categoria"
    Me.Attivita6_Categoria.PreventEnterBeep = True
    Me.Attivita6_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita6_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita6_Categoria.TabIndex = 13
    Me.Attivita6_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita6_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita6_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita6_Categoria.ValoreMinValidazione = 0R
    Me.Attivita6_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita10_Categoria
    '
    Me.Attivita10_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita10_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita10_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita10_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita10_Categoria.Location = New System.Drawing.Point(793, 161)
    Me.Attivita10_Categoria.Name = "Attivita10_Categoria"
    Me.Attivita10_Categoria.PreventEnterBeep = True
    Me.Attivita10_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita10_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita10_Categoria.TabIndex = 17
    Me.Attivita10_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita10_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita10_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita10_Categoria.ValoreMinValidazione = 0R
    Me.Attivita10_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita1_Categoria
    '
    Me.Attivita1_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita1_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita1_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita1_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita1_Categoria.Location = New System.Drawing.Point(385, 134)
    Me.Attivita1_Categoria.Name = "Attivita1_Categoria"
    Me.Attivita1_Categoria.PreventEnterBeep = True
    Me.Attivita1_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita1_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita1_Categoria.TabIndex = 8
    Me.Attivita1_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita1_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita1_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita1_Categoria.ValoreMinValidazione = 0R
    Me.Attivita1_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita5_Categoria
    '
    Me.Attivita5_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita5_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita5_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita5_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita5_Categoria.Location = New System.Drawing.Point(793, 134)
    Me.Attivita5_Categoria.Name = "Attivita5_Categoria"
    Me.Attivita5_Categoria.PreventEnterBeep = True
    Me.Attivita5_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita5_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita5_Categoria.TabIndex = 12
    Me.Attivita5_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita5_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita5_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita5_Categoria.ValoreMinValidazione = 0R
    Me.Attivita5_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita9_Categoria
    '
    Me.Attivita9_Categoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita9_Categoria.Border.Class = "TextBoxBorder"
    Me.Attivita9_Categoria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita9_Categoria.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita9_Categoria.Location = New System.Drawing.Point(691, 161)
    Me.Attivita9_Categoria.Name = "Attivita9_Categoria"
    Me.Attivita9_Categoria.PreventEnterBeep = True
    Me.Attivita9_Categoria.Size = New System.Drawing.Size(96, 21)
    Me.Attivita9_Categoria.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita9_Categoria.TabIndex = 16
    Me.Attivita9_Categoria.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita9_Categoria.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita9_Categoria.ValoreMaxValidazione = 0R
    Me.Attivita9_Categoria.ValoreMinValidazione = 0R
    Me.Attivita9_Categoria.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    '
    'Attivita_Indirizzo
    '
    Me.Attivita_Indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita_Indirizzo.Border.Class = "TextBoxBorder"
    Me.Attivita_Indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita_Indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_Indirizzo.Location = New System.Drawing.Point(68, 41)
    Me.Attivita_Indirizzo.Name = "Attivita_Indirizzo"
    Me.Attivita_Indirizzo.PreventEnterBeep = True
    Me.Attivita_Indirizzo.Size = New System.Drawing.Size(605, 21)
    Me.Attivita_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita_Indirizzo.TabIndex = 1
    Me.Attivita_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita_Indirizzo.ValoreMaxValidazione = 0R
    Me.Attivita_Indirizzo.ValoreMinValidazione = 0R
    Me.Attivita_Indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_Indirizzo.WatermarkText = "indirizzo"
    '
    'Attivita
    '
    Me.Attivita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita.Border.Class = "TextBoxBorder"
    Me.Attivita.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita.Location = New System.Drawing.Point(177, 14)
    Me.Attivita.Name = "Attivita"
    Me.Attivita.PreventEnterBeep = True
    Me.Attivita.Size = New System.Drawing.Size(712, 21)
    Me.Attivita.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita.TabIndex = 0
    Me.Attivita.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita.ValoreMaxValidazione = 0R
    Me.Attivita.ValoreMinValidazione = 0R
    Me.Attivita.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita.WatermarkText = "tipo di attività  (albergo, scuola, etc.) "
    '
    'Attivita_telefono
    '
    Me.Attivita_telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita_telefono.Border.Class = "TextBoxBorder"
    Me.Attivita_telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita_telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_telefono.Location = New System.Drawing.Point(617, 68)
    Me.Attivita_telefono.Name = "Attivita_telefono"
    Me.Attivita_telefono.PreventEnterBeep = True
    Me.Attivita_telefono.Size = New System.Drawing.Size(272, 21)
    Me.Attivita_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita_telefono.TabIndex = 6
    Me.Attivita_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita_telefono.ValoreMaxValidazione = 0R
    Me.Attivita_telefono.ValoreMinValidazione = 0R
    Me.Attivita_telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_telefono.WatermarkText = "telefono "
    '
    'Attivita_Provincia
    '
    Me.Attivita_Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita_Provincia.Border.Class = "TextBoxBorder"
    Me.Attivita_Provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita_Provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_Provincia.Location = New System.Drawing.Point(515, 68)
    Me.Attivita_Provincia.Name = "Attivita_Provincia"
    Me.Attivita_Provincia.PreventEnterBeep = True
    Me.Attivita_Provincia.Size = New System.Drawing.Size(96, 21)
    Me.Attivita_Provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita_Provincia.TabIndex = 5
    Me.Attivita_Provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita_Provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita_Provincia.ValoreMaxValidazione = 0R
    Me.Attivita_Provincia.ValoreMinValidazione = 0R
    Me.Attivita_Provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_Provincia.WatermarkText = "provincia "
    '
    'LogicalLabel3
    '
    Me.LogicalLabel3.AutoSize = True
    '
    '
    '
    Me.LogicalLabel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel3.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel3.Location = New System.Drawing.Point(13, 109)
    Me.LogicalLabel3.Name = "LogicalLabel3"
    Me.LogicalLabel3.Size = New System.Drawing.Size(199, 19)
    Me.LogicalLabel3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel3.TabIndex = 132
    Me.LogicalLabel3.Text = "La/le attività oggetto di deroga"
    '
    'LogicalLabel2
    '
    Me.LogicalLabel2.AutoSize = True
    '
    '
    '
    Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel2.Location = New System.Drawing.Point(13, 41)
    Me.LogicalLabel2.Name = "LogicalLabel2"
    Me.LogicalLabel2.Size = New System.Drawing.Size(49, 19)
    Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel2.TabIndex = 131
    Me.LogicalLabel2.Text = "sita in "
    '
    'LogicalLabel1
    '
    '
    '
    '
    Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel1.Location = New System.Drawing.Point(13, 278)
    Me.LogicalLabel1.Name = "LogicalLabel1"
    Me.LogicalLabel1.Size = New System.Drawing.Size(876, 51)
    Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel1.TabIndex = 130
    Me.LogicalLabel1.Text = resources.GetString("LogicalLabel1.Text")
    Me.LogicalLabel1.WordWrap = True
    '
    'Attivita_Comune
    '
    Me.Attivita_Comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Attivita_Comune.Border.Class = "TextBoxBorder"
    Me.Attivita_Comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Attivita_Comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_Comune.Location = New System.Drawing.Point(15, 68)
    Me.Attivita_Comune.Name = "Attivita_Comune"
    Me.Attivita_Comune.PreventEnterBeep = True
    Me.Attivita_Comune.Size = New System.Drawing.Size(494, 21)
    Me.Attivita_Comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Attivita_Comune.TabIndex = 4
    Me.Attivita_Comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Attivita_Comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Attivita_Comune.ValoreMaxValidazione = 0R
    Me.Attivita_Comune.ValoreMinValidazione = 0R
    Me.Attivita_Comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Attivita_Comune.WatermarkText = "comune "
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    '
    '
    '
    Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Label1.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.Label1.Location = New System.Drawing.Point(305, 228)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(220, 19)
    Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.Label1.TabIndex = 129
    Me.Label1.Text = "RIVOLGE ISTANZA DI DEROGA"
    '
    'LogicalLabel10
    '
    Me.LogicalLabel10.AutoSize = True
    '
    '
    '
    Me.LogicalLabel10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel10.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel10.Location = New System.Drawing.Point(13, 15)
    Me.LogicalLabel10.Name = "LogicalLabel10"
    Me.LogicalLabel10.Size = New System.Drawing.Size(158, 19)
    Me.LogicalLabel10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel10.TabIndex = 142
    Me.LogicalLabel10.Text = "responsabile dell’attività"
    '
    'LogicalLabel4
    '
    Me.LogicalLabel4.AutoSize = True
    '
    '
    '
    Me.LogicalLabel4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel4.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel4.Location = New System.Drawing.Point(13, 335)
    Me.LogicalLabel4.Name = "LogicalLabel4"
    Me.LogicalLabel4.Size = New System.Drawing.Size(370, 19)
    Me.LogicalLabel4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel4.TabIndex = 143
    Me.LogicalLabel4.Text = "La documentazione tecnico progettuale è sottoscritta da:"
    '
    'Progettista_Nome
    '
    Me.Progettista_Nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_Nome.Border.Class = "TextBoxBorder"
    Me.Progettista_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_Nome.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_Nome.Location = New System.Drawing.Point(515, 360)
    Me.Progettista_Nome.Name = "Progettista_Nome"
    Me.Progettista_Nome.PreventEnterBeep = True
    Me.Progettista_Nome.Size = New System.Drawing.Size(374, 21)
    Me.Progettista_Nome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_Nome.TabIndex = 21
    Me.Progettista_Nome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_Nome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_Nome.ValoreMaxValidazione = 0R
    Me.Progettista_Nome.ValoreMinValidazione = 0R
    Me.Progettista_Nome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_Nome.WatermarkText = "Nome "
    '
    'LogicalLabel5
    '
    Me.LogicalLabel5.AutoSize = True
    '
    '
    '
    Me.LogicalLabel5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel5.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel5.Location = New System.Drawing.Point(13, 387)
    Me.LogicalLabel5.Name = "LogicalLabel5"
    Me.LogicalLabel5.Size = New System.Drawing.Size(319, 19)
    Me.LogicalLabel5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel5.TabIndex = 145
    Me.LogicalLabel5.Text = "iscritto all’Albo professionale dell’Ordine/Collegio"
    '
    'LogicalLabel6
    '
    Me.LogicalLabel6.AutoSize = True
    '
    '
    '
    Me.LogicalLabel6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel6.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel6.Location = New System.Drawing.Point(515, 387)
    Me.LogicalLabel6.Name = "LogicalLabel6"
    Me.LogicalLabel6.Size = New System.Drawing.Size(80, 19)
    Me.LogicalLabel6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel6.TabIndex = 146
    Me.LogicalLabel6.Text = "n. iscrizione"
    '
    'LogicalLabel7
    '
    Me.LogicalLabel7.AutoSize = True
    '
    '
    '
    Me.LogicalLabel7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel7.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel7.Location = New System.Drawing.Point(13, 415)
    Me.LogicalLabel7.Name = "LogicalLabel7"
    Me.LogicalLabel7.Size = New System.Drawing.Size(571, 19)
    Me.LogicalLabel7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel7.TabIndex = 147
    Me.LogicalLabel7.Text = "iscritto negli elenchi del Ministero dell’Interno di cui all’art. 16 comma 4 del D" & _
        "Lgs 139/06"
    '
    'LogicalLabel11
    '
    Me.LogicalLabel11.AutoSize = True
    '
    '
    '
    Me.LogicalLabel11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LogicalLabel11.Font = New System.Drawing.Font("Arial", 11.0!)
    Me.LogicalLabel11.Location = New System.Drawing.Point(13, 440)
    Me.LogicalLabel11.Name = "LogicalLabel11"
    Me.LogicalLabel11.Size = New System.Drawing.Size(84, 19)
    Me.LogicalLabel11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.LogicalLabel11.TabIndex = 148
    Me.LogicalLabel11.Text = "con ufficio in"
    '
    'Progettista_indirizzoUfficio
    '
    Me.Progettista_indirizzoUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_indirizzoUfficio.Border.Class = "TextBoxBorder"
    Me.Progettista_indirizzoUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_indirizzoUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_indirizzoUfficio.Location = New System.Drawing.Point(113, 442)
    Me.Progettista_indirizzoUfficio.Name = "Progettista_indirizzoUfficio"
    Me.Progettista_indirizzoUfficio.PreventEnterBeep = True
    Me.Progettista_indirizzoUfficio.Size = New System.Drawing.Size(639, 21)
    Me.Progettista_indirizzoUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_indirizzoUfficio.TabIndex = 25
    Me.Progettista_indirizzoUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_indirizzoUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_indirizzoUfficio.ValoreMaxValidazione = 0R
    Me.Progettista_indirizzoUfficio.ValoreMinValidazione = 0R
    Me.Progettista_indirizzoUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_indirizzoUfficio.WatermarkText = "indirizzo"
    '
    'Progettista_CAPUfficio
    '
    Me.Progettista_CAPUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_CAPUfficio.Border.Class = "TextBoxBorder"
    Me.Progettista_CAPUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_CAPUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_CAPUfficio.Location = New System.Drawing.Point(13, 471)
    Me.Progettista_CAPUfficio.Name = "Progettista_CAPUfficio"
    Me.Progettista_CAPUfficio.PreventEnterBeep = True
    Me.Progettista_CAPUfficio.Size = New System.Drawing.Size(94, 21)
    Me.Progettista_CAPUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_CAPUfficio.TabIndex = 27
    Me.Progettista_CAPUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_CAPUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_CAPUfficio.ValoreMaxValidazione = 0R
    Me.Progettista_CAPUfficio.ValoreMinValidazione = 0R
    Me.Progettista_CAPUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_CAPUfficio.WatermarkText = "c.a.p. "
    '
    'Progettista_telefonoUfficio
    '
    Me.Progettista_telefonoUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_telefonoUfficio.Border.Class = "TextBoxBorder"
    Me.Progettista_telefonoUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_telefonoUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_telefonoUfficio.Location = New System.Drawing.Point(601, 471)
    Me.Progettista_telefonoUfficio.Name = "Progettista_telefonoUfficio"
    Me.Progettista_telefonoUfficio.PreventEnterBeep = True
    Me.Progettista_telefonoUfficio.Size = New System.Drawing.Size(288, 21)
    Me.Progettista_telefonoUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_telefonoUfficio.TabIndex = 30
    Me.Progettista_telefonoUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_telefonoUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_telefonoUfficio.ValoreMaxValidazione = 0R
    Me.Progettista_telefonoUfficio.ValoreMinValidazione = 0R
    Me.Progettista_telefonoUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_telefonoUfficio.WatermarkText = "telefono "
    '
    'Progettista_provinciaUfficio
    '
    Me.Progettista_provinciaUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_provinciaUfficio.Border.Class = "TextBoxBorder"
    Me.Progettista_provinciaUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_provinciaUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_provinciaUfficio.Location = New System.Drawing.Point(515, 471)
    Me.Progettista_provinciaUfficio.Name = "Progettista_provinciaUfficio"
    Me.Progettista_provinciaUfficio.PreventEnterBeep = True
    Me.Progettista_provinciaUfficio.Size = New System.Drawing.Size(80, 21)
    Me.Progettista_provinciaUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_provinciaUfficio.TabIndex = 29
    Me.Progettista_provinciaUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_provinciaUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_provinciaUfficio.ValoreMaxValidazione = 0R
    Me.Progettista_provinciaUfficio.ValoreMinValidazione = 0R
    Me.Progettista_provinciaUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_provinciaUfficio.WatermarkText = "provincia "
    '
    'Progettista_comuneUfficio
    '
    Me.Progettista_comuneUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_comuneUfficio.Border.Class = "TextBoxBorder"
    Me.Progettista_comuneUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_comuneUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_comuneUfficio.Location = New System.Drawing.Point(113, 471)
    Me.Progettista_comuneUfficio.Name = "Progettista_comuneUfficio"
    Me.Progettista_comuneUfficio.PreventEnterBeep = True
    Me.Progettista_comuneUfficio.Size = New System.Drawing.Size(396, 21)
    Me.Progettista_comuneUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_comuneUfficio.TabIndex = 28
    Me.Progettista_comuneUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_comuneUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_comuneUfficio.ValoreMaxValidazione = 0R
    Me.Progettista_comuneUfficio.ValoreMinValidazione = 0R
    Me.Progettista_comuneUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_comuneUfficio.WatermarkText = "comune "
    '
    'Progettista_mailUfficio
    '
    Me.Progettista_mailUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_mailUfficio.Border.Class = "TextBoxBorder"
    Me.Progettista_mailUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_mailUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_mailUfficio.Location = New System.Drawing.Point(13, 498)
    Me.Progettista_mailUfficio.Name = "Progettista_mailUfficio"
    Me.Progettista_mailUfficio.PreventEnterBeep = True
    Me.Progettista_mailUfficio.Size = New System.Drawing.Size(429, 21)
    Me.Progettista_mailUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_mailUfficio.TabIndex = 31
    Me.Progettista_mailUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_mailUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_mailUfficio.ValoreMaxValidazione = 0R
    Me.Progettista_mailUfficio.ValoreMinValidazione = 0R
    Me.Progettista_mailUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_mailUfficio.WatermarkText = "indirizzo di posta elettronica "
    '
    'Progettista_PECUfficio
    '
    Me.Progettista_PECUfficio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    '
    '
    '
    Me.Progettista_PECUfficio.Border.Class = "TextBoxBorder"
    Me.Progettista_PECUfficio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.Progettista_PECUfficio.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_PECUfficio.Location = New System.Drawing.Point(448, 498)
    Me.Progettista_PECUfficio.Name = "Progettista_PECUfficio"
    Me.Progettista_PECUfficio.PreventEnterBeep = True
    Me.Progettista_PECUfficio.Size = New System.Drawing.Size(441, 21)
    Me.Progettista_PECUfficio.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Standard
    Me.Progettista_PECUfficio.TabIndex = 32
    Me.Progettista_PECUfficio.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Standard
    Me.Progettista_PECUfficio.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Vincolato
    Me.Progettista_PECUfficio.ValoreMaxValidazione = 0R
    Me.Progettista_PECUfficio.ValoreMinValidazione = 0R
    Me.Progettista_PECUfficio.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Progettista_PECUfficio.WatermarkText = "indirizzo di posta elettronica certificata"
    '
    'ctrPIN4_A
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.Attivita1_Categoria)
    Me.Controls.Add(Me.Progettista_numero)
    Me.Controls.Add(Me.Progettista_PECUfficio)
    Me.Controls.Add(Me.Progettista_mailUfficio)
    Me.Controls.Add(Me.Progettista_telefonoUfficio)
    Me.Controls.Add(Me.Progettista_provinciaUfficio)
    Me.Controls.Add(Me.Progettista_comuneUfficio)
    Me.Controls.Add(Me.Progettista_CAPUfficio)
    Me.Controls.Add(Me.Progettista_indirizzoUfficio)
    Me.Controls.Add(Me.LogicalLabel11)
    Me.Controls.Add(Me.LogicalLabel7)
    Me.Controls.Add(Me.LogicalLabel6)
    Me.Controls.Add(Me.LogicalLabel5)
    Me.Controls.Add(Me.Progettista_Nome)
    Me.Controls.Add(Me.LogicalLabel4)
    Me.Controls.Add(Me.LogicalLabel10)
    Me.Controls.Add(Me.Deroga2)
    Me.Controls.Add(Me.Deroga1)
    Me.Controls.Add(Me.LogicalLabel9)
    Me.Controls.Add(Me.Attivita8_Categoria)
    Me.Controls.Add(Me.Attivita4_Categoria)
    Me.Controls.Add(Me.Attivita_CAP)
    Me.Controls.Add(Me.Attivita_Civico)
    Me.Controls.Add(Me.LogicalLabel8)
    Me.Controls.Add(Me.Progettista_Ordine)
    Me.Controls.Add(Me.Progettista_codiceMI)
    Me.Controls.Add(Me.Progettista_civicoUfficio)
    Me.Controls.Add(Me.Progettista_Cognome)
    Me.Controls.Add(Me.Progettista_Titolo)
    Me.Controls.Add(Me.Attivita7_Categoria)
    Me.Controls.Add(Me.Attivita3_Categoria)
    Me.Controls.Add(Me.Attivita2_Categoria)
    Me.Controls.Add(Me.Attivita6_Categoria)
    Me.Controls.Add(Me.Attivita10_Categoria)
    Me.Controls.Add(Me.Attivita5_Categoria)
    Me.Controls.Add(Me.Attivita9_Categoria)
    Me.Controls.Add(Me.Attivita_Indirizzo)
    Me.Controls.Add(Me.Attivita)
    Me.Controls.Add(Me.Attivita_telefono)
    Me.Controls.Add(Me.Attivita_Provincia)
    Me.Controls.Add(Me.LogicalLabel3)
    Me.Controls.Add(Me.LogicalLabel2)
    Me.Controls.Add(Me.LogicalLabel1)
    Me.Controls.Add(Me.Attivita_Comune)
    Me.Controls.Add(Me.Label1)
    Me.Name = "ctrPIN4_A"
    Me.Size = New System.Drawing.Size(905, 579)
    Me.ResumeLayout(False)
    Me.PerformLayout()

    End Sub
    Friend WithEvents Deroga2 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents Deroga1 As LOGICAL_ControlliBase.Controlli.LogicalCheckBox
    Friend WithEvents LogicalLabel9 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Attivita8_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita4_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel8 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_Ordine As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_numero As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_codiceMI As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_civicoUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_Cognome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_Titolo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita7_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita3_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita2_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita6_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita10_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita1_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita5_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita9_Categoria As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Attivita_Provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel3 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Attivita_Comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_Nome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel5 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Progettista_indirizzoUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_CAPUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_telefonoUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_provinciaUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_comuneUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_mailUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Progettista_PECUfficio As LOGICAL_ControlliBase.Controlli.LogicalTextBox

End Class
