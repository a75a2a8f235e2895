<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDiverso
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Diverso_PEC = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Diverso_mail = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Diverso_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Diverso_provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Diverso_civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Diverso_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Diverso_comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Diverso_Indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Diverso_Nome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Diverso_Cognome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Data_valutazione = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.btnSelezionaPersona = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnArchivioPersone = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnReplicaSottoscritto = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        CType(Me.Data_valutazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_valutazione.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Diverso_PEC
        '
        Me.Diverso_PEC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_PEC.Border.Class = "TextBoxBorder"
        Me.Diverso_PEC.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_PEC.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_PEC.Location = New System.Drawing.Point(549, 94)
        Me.Diverso_PEC.Name = "Diverso_PEC"
        Me.Diverso_PEC.PreventEnterBeep = True
        Me.Diverso_PEC.Size = New System.Drawing.Size(341, 21)
        Me.Diverso_PEC.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_PEC.TabIndex = 12
        Me.Diverso_PEC.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_PEC.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_PEC.ValoreMaxValidazione = 0R
        Me.Diverso_PEC.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_PEC.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_PEC.WatermarkText = "indirizzo di posta elettronica certificata"
        '
        'Diverso_mail
        '
        Me.Diverso_mail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_mail.Border.Class = "TextBoxBorder"
        Me.Diverso_mail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_mail.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_mail.Location = New System.Drawing.Point(215, 94)
        Me.Diverso_mail.Name = "Diverso_mail"
        Me.Diverso_mail.PreventEnterBeep = True
        Me.Diverso_mail.Size = New System.Drawing.Size(328, 21)
        Me.Diverso_mail.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_mail.TabIndex = 11
        Me.Diverso_mail.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_mail.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_mail.ValoreMaxValidazione = 0R
        Me.Diverso_mail.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_mail.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_mail.WatermarkText = "indirizzo di posta elettronica"
        '
        'Diverso_telefono
        '
        Me.Diverso_telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_telefono.Border.Class = "TextBoxBorder"
        Me.Diverso_telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_telefono.Location = New System.Drawing.Point(16, 94)
        Me.Diverso_telefono.Name = "Diverso_telefono"
        Me.Diverso_telefono.PreventEnterBeep = True
        Me.Diverso_telefono.Size = New System.Drawing.Size(193, 21)
        Me.Diverso_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_telefono.TabIndex = 10
        Me.Diverso_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_telefono.ValoreMaxValidazione = 0R
        Me.Diverso_telefono.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_telefono.WatermarkText = "telefono"
        '
        'Diverso_provincia
        '
        Me.Diverso_provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_provincia.Border.Class = "TextBoxBorder"
        Me.Diverso_provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_provincia.Location = New System.Drawing.Point(830, 67)
        Me.Diverso_provincia.Name = "Diverso_provincia"
        Me.Diverso_provincia.PreventEnterBeep = True
        Me.Diverso_provincia.Size = New System.Drawing.Size(60, 21)
        Me.Diverso_provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_provincia.TabIndex = 9
        Me.Diverso_provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_provincia.ValoreMaxValidazione = 0R
        Me.Diverso_provincia.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_provincia.WatermarkText = "provincia"
        '
        'Diverso_civico
        '
        Me.Diverso_civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_civico.Border.Class = "TextBoxBorder"
        Me.Diverso_civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_civico.Location = New System.Drawing.Point(359, 67)
        Me.Diverso_civico.Name = "Diverso_civico"
        Me.Diverso_civico.PreventEnterBeep = True
        Me.Diverso_civico.Size = New System.Drawing.Size(93, 21)
        Me.Diverso_civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_civico.TabIndex = 6
        Me.Diverso_civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_civico.ValoreMaxValidazione = 0R
        Me.Diverso_civico.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_civico.WatermarkText = "n. civico"
        '
        'Diverso_CAP
        '
        Me.Diverso_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_CAP.Border.Class = "TextBoxBorder"
        Me.Diverso_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_CAP.Location = New System.Drawing.Point(458, 67)
        Me.Diverso_CAP.Name = "Diverso_CAP"
        Me.Diverso_CAP.PreventEnterBeep = True
        Me.Diverso_CAP.Size = New System.Drawing.Size(85, 21)
        Me.Diverso_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_CAP.TabIndex = 7
        Me.Diverso_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_CAP.ValoreMaxValidazione = 0R
        Me.Diverso_CAP.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_CAP.WatermarkText = "c.a.p."
        '
        'Diverso_comune
        '
        Me.Diverso_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_comune.Border.Class = "TextBoxBorder"
        Me.Diverso_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_comune.Location = New System.Drawing.Point(549, 67)
        Me.Diverso_comune.Name = "Diverso_comune"
        Me.Diverso_comune.PreventEnterBeep = True
        Me.Diverso_comune.Size = New System.Drawing.Size(275, 21)
        Me.Diverso_comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_comune.TabIndex = 8
        Me.Diverso_comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_comune.ValoreMaxValidazione = 0R
        Me.Diverso_comune.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_comune.WatermarkText = "comune"
        '
        'Diverso_Indirizzo
        '
        Me.Diverso_Indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_Indirizzo.Border.Class = "TextBoxBorder"
        Me.Diverso_Indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_Indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_Indirizzo.Location = New System.Drawing.Point(16, 67)
        Me.Diverso_Indirizzo.Name = "Diverso_Indirizzo"
        Me.Diverso_Indirizzo.PreventEnterBeep = True
        Me.Diverso_Indirizzo.Size = New System.Drawing.Size(337, 21)
        Me.Diverso_Indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_Indirizzo.TabIndex = 5
        Me.Diverso_Indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_Indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_Indirizzo.ValoreMaxValidazione = 0R
        Me.Diverso_Indirizzo.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_Indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_Indirizzo.WatermarkText = "indirizzo"
        '
        'Diverso_Nome
        '
        Me.Diverso_Nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_Nome.Border.Class = "TextBoxBorder"
        Me.Diverso_Nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_Nome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_Nome.Location = New System.Drawing.Point(458, 40)
        Me.Diverso_Nome.Name = "Diverso_Nome"
        Me.Diverso_Nome.PreventEnterBeep = True
        Me.Diverso_Nome.Size = New System.Drawing.Size(378, 21)
        Me.Diverso_Nome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_Nome.TabIndex = 2
        Me.Diverso_Nome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_Nome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_Nome.ValoreMaxValidazione = 0R
        Me.Diverso_Nome.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_Nome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_Nome.WatermarkText = "Nome"
        '
        'Diverso_Cognome
        '
        Me.Diverso_Cognome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.Diverso_Cognome.Border.Class = "TextBoxBorder"
        Me.Diverso_Cognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Diverso_Cognome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_Cognome.Location = New System.Drawing.Point(16, 40)
        Me.Diverso_Cognome.Name = "Diverso_Cognome"
        Me.Diverso_Cognome.PreventEnterBeep = True
        Me.Diverso_Cognome.Size = New System.Drawing.Size(436, 21)
        Me.Diverso_Cognome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Testuale
        Me.Diverso_Cognome.TabIndex = 1
        Me.Diverso_Cognome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.SessoVari
        Me.Diverso_Cognome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.SoloTesto
        Me.Diverso_Cognome.ValoreMaxValidazione = 0R
        Me.Diverso_Cognome.ValoreMinValidazione = 0R
        '
        '
        '
        Me.Diverso_Cognome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Diverso_Cognome.WatermarkText = "Cognome"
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
        Me.Label1.Size = New System.Drawing.Size(532, 19)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Eventuale diverso indirizzo presso il quale si chiede di inviare la corrispondenza" & _
            ": "
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(16, 134)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(33, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.LogicalLabel2.TabIndex = 50
        Me.LogicalLabel2.Text = "Data"
        '
        'Data_valutazione
        '
        Me.Data_valutazione.BorderColor = System.Drawing.Color.Silver
        '
        '
        '
        '
        '
        '
        Me.Data_valutazione.Calendar.AllowMultipleSelection = False
        Me.Data_valutazione.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_valutazione.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_valutazione.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_valutazione.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_valutazione.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_valutazione.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_valutazione.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_valutazione.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_valutazione.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_valutazione.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_valutazione.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_valutazione.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_valutazione.Calendar.Iso8601CalenderFormat = False
        Me.Data_valutazione.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_valutazione.Calendar.Name = "monthCalendar"
        Me.Data_valutazione.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_valutazione.Calendar.TabIndex = 0
        Me.Data_valutazione.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_valutazione.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.Data_valutazione.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_valutazione.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_valutazione.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_valutazione.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_valutazione.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_valutazione.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_valutazione.Calendar.NoneButton.Text = "Svuota"
        Me.Data_valutazione.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_valutazione.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.Data_valutazione.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_valutazione.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_valutazione.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_valutazione.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_valutazione.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_valutazione.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_valutazione.Calendar.TodayButton.Text = "Oggi"
        Me.Data_valutazione.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_valutazione.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_valutazione.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_valutazione.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_valutazione.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_valutazione.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_valutazione.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_valutazione.DropDownImage = Nothing
        Me.Data_valutazione.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_valutazione.EnableNullDate = False
        Me.Data_valutazione.FlatDropButton = True
        Me.Data_valutazione.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_valutazione.ForeColor = System.Drawing.Color.Black
        Me.Data_valutazione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_valutazione.Location = New System.Drawing.Point(72, 134)
        Me.Data_valutazione.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_valutazione.MinValue = New Date(CType(0, Long))
        Me.Data_valutazione.Name = "Data_valutazione"
        Me.Data_valutazione.NoneButtonVisible = False
        Me.Data_valutazione.NullString = "__ / __ / ____"
        Me.Data_valutazione.ShowCheckBox = False
        Me.Data_valutazione.Size = New System.Drawing.Size(94, 21)
        Me.Data_valutazione.Spacing = 1
        Me.Data_valutazione.TabIndex = 14
        Me.Data_valutazione.UseCurrentCulture = True
        Me.Data_valutazione.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'btnSelezionaPersona
        '
        Me.btnSelezionaPersona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelezionaPersona.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelezionaPersona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelezionaPersona.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelezionaPersona.Location = New System.Drawing.Point(842, 40)
        Me.btnSelezionaPersona.Name = "btnSelezionaPersona"
        Me.btnSelezionaPersona.Size = New System.Drawing.Size(21, 21)
        Me.btnSelezionaPersona.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnSelezionaPersona.TabIndex = 3
        '
        'btnArchivioPersone
        '
        Me.btnArchivioPersone.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioPersone.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnArchivioPersone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioPersone.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnArchivioPersone.Location = New System.Drawing.Point(869, 40)
        Me.btnArchivioPersone.Name = "btnArchivioPersone"
        Me.btnArchivioPersone.Size = New System.Drawing.Size(21, 21)
        Me.btnArchivioPersone.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnArchivioPersone.TabIndex = 4
        '
        'btnReplicaSottoscritto
        '
        Me.btnReplicaSottoscritto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReplicaSottoscritto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnReplicaSottoscritto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReplicaSottoscritto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnReplicaSottoscritto.Location = New System.Drawing.Point(724, 121)
        Me.btnReplicaSottoscritto.Name = "btnReplicaSottoscritto"
        Me.btnReplicaSottoscritto.Size = New System.Drawing.Size(166, 21)
        Me.btnReplicaSottoscritto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnReplicaSottoscritto.TabIndex = 13
        Me.btnReplicaSottoscritto.Text = "Copia in tutti i moduli"
        '
        'ctrDiverso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnSelezionaPersona)
        Me.Controls.Add(Me.btnArchivioPersone)
        Me.Controls.Add(Me.btnReplicaSottoscritto)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.Data_valutazione)
        Me.Controls.Add(Me.Diverso_PEC)
        Me.Controls.Add(Me.Diverso_mail)
        Me.Controls.Add(Me.Diverso_telefono)
        Me.Controls.Add(Me.Diverso_provincia)
        Me.Controls.Add(Me.Diverso_civico)
        Me.Controls.Add(Me.Diverso_CAP)
        Me.Controls.Add(Me.Diverso_comune)
        Me.Controls.Add(Me.Diverso_Indirizzo)
        Me.Controls.Add(Me.Diverso_Nome)
        Me.Controls.Add(Me.Diverso_Cognome)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ctrDiverso"
        Me.Size = New System.Drawing.Size(905, 176)
        CType(Me.Data_valutazione.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_valutazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Diverso_PEC As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Diverso_mail As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Diverso_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Diverso_provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Diverso_civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Diverso_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Diverso_comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Diverso_Indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Diverso_Nome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Diverso_Cognome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Data_valutazione As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents btnSelezionaPersona As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnArchivioPersone As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnReplicaSottoscritto As LOGICAL_ControlliBase.Controlli.LogicalButton

End Class
