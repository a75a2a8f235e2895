<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDelegante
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
    'Può essere modificata tramite l'utilizzo di Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Delegato_telefono = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Delegato_civico = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Delegato_CAP = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Delegato_comune = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Delegato_indirizzo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Delegato_nome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Delegato_Cognome = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Label1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Delegato_Titolo = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.LogicalLabel1 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.Delegato_provincia = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
        Me.Data_delega = New LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker(Me.components)
        Me.LogicalLabel2 = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.btnSelezionaPersona = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnArchivioPersone = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        Me.btnReplicaSottoscritto = New LOGICAL_ControlliBase.Controlli.LogicalButton(Me.components)
        CType(Me.Data_delega, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_delega.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Delegato_telefono
        '
        '
        '
        '
        Me.Delegato_telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Delegato_telefono.Border.Class = "TextBoxBorder"
        Me.Delegato_telefono.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Delegato_telefono.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_telefono.Location = New System.Drawing.Point(291, 119)
        Me.Delegato_telefono.Name = "Delegato_telefono"
        Me.Delegato_telefono.PreventEnterBeep = True
        Me.Delegato_telefono.Size = New System.Drawing.Size(598, 21)
        Me.Delegato_telefono.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.Delegato_telefono.TabIndex = 11
        Me.Delegato_telefono.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Delegato_telefono.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Delegato_telefono.ValoreMaxValidazione = 0R
        Me.Delegato_telefono.ValoreMinValidazione = 0R
        Me.Delegato_telefono.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_telefono.WatermarkText = "telefono"
        '
        'Delegato_civico
        '
        '
        '
        '
        Me.Delegato_civico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Delegato_civico.Border.Class = "TextBoxBorder"
        Me.Delegato_civico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Delegato_civico.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_civico.Location = New System.Drawing.Point(15, 92)
        Me.Delegato_civico.Name = "Delegato_civico"
        Me.Delegato_civico.PreventEnterBeep = True
        Me.Delegato_civico.Size = New System.Drawing.Size(132, 21)
        Me.Delegato_civico.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.Delegato_civico.TabIndex = 7
        Me.Delegato_civico.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Delegato_civico.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Delegato_civico.ValoreMaxValidazione = 0R
        Me.Delegato_civico.ValoreMinValidazione = 0R
        Me.Delegato_civico.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_civico.WatermarkText = "n. civico"
        '
        'Delegato_CAP
        '
        '
        '
        '
        Me.Delegato_CAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Delegato_CAP.Border.Class = "TextBoxBorder"
        Me.Delegato_CAP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Delegato_CAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_CAP.Location = New System.Drawing.Point(153, 92)
        Me.Delegato_CAP.Name = "Delegato_CAP"
        Me.Delegato_CAP.PreventEnterBeep = True
        Me.Delegato_CAP.Size = New System.Drawing.Size(132, 21)
        Me.Delegato_CAP.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.Delegato_CAP.TabIndex = 8
        Me.Delegato_CAP.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Delegato_CAP.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Delegato_CAP.ValoreMaxValidazione = 0R
        Me.Delegato_CAP.ValoreMinValidazione = 0R
        Me.Delegato_CAP.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_CAP.WatermarkText = "c.a.p."
        '
        'Delegato_comune
        '
        '
        '
        '
        Me.Delegato_comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Delegato_comune.Border.Class = "TextBoxBorder"
        Me.Delegato_comune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Delegato_comune.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_comune.Location = New System.Drawing.Point(291, 92)
        Me.Delegato_comune.Name = "Delegato_comune"
        Me.Delegato_comune.PreventEnterBeep = True
        Me.Delegato_comune.Size = New System.Drawing.Size(598, 21)
        Me.Delegato_comune.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.Delegato_comune.TabIndex = 9
        Me.Delegato_comune.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Delegato_comune.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Delegato_comune.ValoreMaxValidazione = 0R
        Me.Delegato_comune.ValoreMinValidazione = 0R
        Me.Delegato_comune.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_comune.WatermarkText = "comune"
        '
        'Delegato_indirizzo
        '
        '
        '
        '
        Me.Delegato_indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Delegato_indirizzo.Border.Class = "TextBoxBorder"
        Me.Delegato_indirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Delegato_indirizzo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_indirizzo.Location = New System.Drawing.Point(153, 65)
        Me.Delegato_indirizzo.Name = "Delegato_indirizzo"
        Me.Delegato_indirizzo.PreventEnterBeep = True
        Me.Delegato_indirizzo.Size = New System.Drawing.Size(736, 21)
        Me.Delegato_indirizzo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.Delegato_indirizzo.TabIndex = 6
        Me.Delegato_indirizzo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Delegato_indirizzo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Delegato_indirizzo.ValoreMaxValidazione = 0R
        Me.Delegato_indirizzo.ValoreMinValidazione = 0R
        Me.Delegato_indirizzo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_indirizzo.WatermarkText = "via – piazza "
        '
        'Delegato_nome
        '
        '
        '
        '
        Me.Delegato_nome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Delegato_nome.Border.Class = "TextBoxBorder"
        Me.Delegato_nome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Delegato_nome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_nome.Location = New System.Drawing.Point(492, 40)
        Me.Delegato_nome.Name = "Delegato_nome"
        Me.Delegato_nome.PreventEnterBeep = True
        Me.Delegato_nome.Size = New System.Drawing.Size(343, 21)
        Me.Delegato_nome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.Delegato_nome.TabIndex = 3
        Me.Delegato_nome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Delegato_nome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Delegato_nome.ValoreMaxValidazione = 0R
        Me.Delegato_nome.ValoreMinValidazione = 0R
        Me.Delegato_nome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_nome.WatermarkText = "Nome"
        '
        'Delegato_Cognome
        '
        '
        '
        '
        Me.Delegato_Cognome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Delegato_Cognome.Border.Class = "TextBoxBorder"
        Me.Delegato_Cognome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Delegato_Cognome.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_Cognome.Location = New System.Drawing.Point(153, 40)
        Me.Delegato_Cognome.Name = "Delegato_Cognome"
        Me.Delegato_Cognome.PreventEnterBeep = True
        Me.Delegato_Cognome.Size = New System.Drawing.Size(333, 21)
        Me.Delegato_Cognome.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.Delegato_Cognome.TabIndex = 2
        Me.Delegato_Cognome.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Delegato_Cognome.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Delegato_Cognome.ValoreMaxValidazione = 0R
        Me.Delegato_Cognome.ValoreMinValidazione = 0R
        Me.Delegato_Cognome.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_Cognome.WatermarkText = "Cognome"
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
        Me.Label1.Size = New System.Drawing.Size(705, 19)
        Me.Label1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Il sottoscritto, per il ritiro del parere o per i chiarimenti tecnici in ordine al" & _
            "la presente istanza, delega il/la sig. "
        '
        'Delegato_Titolo
        '
        '
        '
        '
        Me.Delegato_Titolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Delegato_Titolo.Border.Class = "TextBoxBorder"
        Me.Delegato_Titolo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Delegato_Titolo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_Titolo.Location = New System.Drawing.Point(15, 40)
        Me.Delegato_Titolo.Name = "Delegato_Titolo"
        Me.Delegato_Titolo.PreventEnterBeep = True
        Me.Delegato_Titolo.Size = New System.Drawing.Size(132, 21)
        Me.Delegato_Titolo.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.Delegato_Titolo.TabIndex = 1
        Me.Delegato_Titolo.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Delegato_Titolo.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Delegato_Titolo.ValoreMaxValidazione = 0R
        Me.Delegato_Titolo.ValoreMinValidazione = 0R
        Me.Delegato_Titolo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_Titolo.WatermarkText = "Titolo professionale"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        '
        '
        '
        Me.LogicalLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel1.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel1.Location = New System.Drawing.Point(15, 67)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(87, 19)
        Me.LogicalLabel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel1.TabIndex = 46
        Me.LogicalLabel1.Text = "domiciliato in"
        '
        'Delegato_provincia
        '
        '
        '
        '
        Me.Delegato_provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Delegato_provincia.Border.Class = "TextBoxBorder"
        Me.Delegato_provincia.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Delegato_provincia.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_provincia.Location = New System.Drawing.Point(15, 119)
        Me.Delegato_provincia.Name = "Delegato_provincia"
        Me.Delegato_provincia.PreventEnterBeep = True
        Me.Delegato_provincia.Size = New System.Drawing.Size(270, 21)
        Me.Delegato_provincia.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.NumeroIntero
        Me.Delegato_provincia.TabIndex = 10
        Me.Delegato_provincia.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.Delegato_provincia.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Testo
        Me.Delegato_provincia.ValoreMaxValidazione = 0R
        Me.Delegato_provincia.ValoreMinValidazione = 0R
        Me.Delegato_provincia.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Delegato_provincia.WatermarkText = "provincia"
        '
        'Data_delega
        '
        Me.Data_delega.BorderColor = System.Drawing.Color.Silver
        '
        'Data_delega.Calendar
        '
        Me.Data_delega.Calendar.AllowMultipleSelection = False
        Me.Data_delega.Calendar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Data_delega.Calendar.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.Data_delega.Calendar.DayNamesColor = System.Drawing.Color.Black
        Me.Data_delega.Calendar.DaysHeaderInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
        Me.Data_delega.Calendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.Data_delega.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_delega.Calendar.ForeColor = System.Drawing.Color.Black
        Me.Data_delega.Calendar.GridBackColor = System.Drawing.Color.White
        Me.Data_delega.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_delega.Calendar.HeadForeColor = System.Drawing.Color.Black
        Me.Data_delega.Calendar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Data_delega.Calendar.InactiveMonthColor = System.Drawing.Color.Silver
        Me.Data_delega.Calendar.Iso8601CalenderFormat = False
        Me.Data_delega.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Data_delega.Calendar.Name = "monthCalendar"
        Me.Data_delega.Calendar.SelectedDates = New Date(-1) {}
        Me.Data_delega.Calendar.TabIndex = 0
        Me.Data_delega.Calendar.TodayFontColor = System.Drawing.Color.Red
        Me.Data_delega.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        '
        '
        '
        Me.Data_delega.Calendar.NoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_delega.Calendar.NoneButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_delega.Calendar.NoneButton.ForeColor = System.Drawing.Color.Black
        Me.Data_delega.Calendar.NoneButton.IsBackStageButton = False
        Me.Data_delega.Calendar.NoneButton.Location = New System.Drawing.Point(78, 0)
        Me.Data_delega.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.Data_delega.Calendar.NoneButton.Text = "Svuota"
        Me.Data_delega.Calendar.NoneButton.UseVisualStyle = False
        Me.Data_delega.Calendar.NoneButton.Visible = False
        '
        '
        '
        Me.Data_delega.Calendar.TodayButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_delega.Calendar.TodayButton.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.Data_delega.Calendar.TodayButton.ForeColor = System.Drawing.Color.Black
        Me.Data_delega.Calendar.TodayButton.IsBackStageButton = False
        Me.Data_delega.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.Data_delega.Calendar.TodayButton.Size = New System.Drawing.Size(150, 20)
        Me.Data_delega.Calendar.TodayButton.Text = "Oggi"
        Me.Data_delega.Calendar.TodayButton.UseVisualStyle = False
        Me.Data_delega.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_delega.CalendarMonthBackground = System.Drawing.Color.White
        Me.Data_delega.CalendarSize = New System.Drawing.Size(189, 176)
        Me.Data_delega.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Data_delega.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.Data_delega.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.Data_delega.DropDownImage = Nothing
        Me.Data_delega.DropDownNormalColor = System.Drawing.SystemColors.Control
        Me.Data_delega.EnableNullDate = False
        Me.Data_delega.FlatDropButton = True
        Me.Data_delega.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Data_delega.ForeColor = System.Drawing.Color.Black
        Me.Data_delega.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Data_delega.Location = New System.Drawing.Point(72, 160)
        Me.Data_delega.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Data_delega.MinValue = New Date(CType(0, Long))
        Me.Data_delega.Name = "Data_delega"
        Me.Data_delega.NoneButtonVisible = False
        Me.Data_delega.NullString = "__ / __ / ____"
        Me.Data_delega.ShowCheckBox = False
        Me.Data_delega.Size = New System.Drawing.Size(94, 21)
        Me.Data_delega.Spacing = 1
        Me.Data_delega.TabIndex = 13
        Me.Data_delega.UseCurrentCulture = True
        Me.Data_delega.Value = New Date(2019, 5, 17, 11, 23, 15, 229)
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        '
        '
        '
        Me.LogicalLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LogicalLabel2.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.LogicalLabel2.Location = New System.Drawing.Point(15, 160)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(33, 19)
        Me.LogicalLabel2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LogicalLabel2.TabIndex = 48
        Me.LogicalLabel2.Text = "Data"
        '
        'btnSelezionaPersona
        '
        Me.btnSelezionaPersona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelezionaPersona.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSelezionaPersona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelezionaPersona.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelezionaPersona.Location = New System.Drawing.Point(841, 40)
        Me.btnSelezionaPersona.Name = "btnSelezionaPersona"
        Me.btnSelezionaPersona.Size = New System.Drawing.Size(21, 21)
        Me.btnSelezionaPersona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSelezionaPersona.TabIndex = 4
        '
        'btnArchivioPersone
        '
        Me.btnArchivioPersone.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioPersone.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnArchivioPersone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioPersone.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnArchivioPersone.Location = New System.Drawing.Point(868, 40)
        Me.btnArchivioPersone.Name = "btnArchivioPersone"
        Me.btnArchivioPersone.Size = New System.Drawing.Size(21, 21)
        Me.btnArchivioPersone.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnArchivioPersone.TabIndex = 5
        '
        'btnReplicaSottoscritto
        '
        Me.btnReplicaSottoscritto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReplicaSottoscritto.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnReplicaSottoscritto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReplicaSottoscritto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnReplicaSottoscritto.Location = New System.Drawing.Point(723, 146)
        Me.btnReplicaSottoscritto.Name = "btnReplicaSottoscritto"
        Me.btnReplicaSottoscritto.Size = New System.Drawing.Size(166, 21)
        Me.btnReplicaSottoscritto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnReplicaSottoscritto.TabIndex = 12
        Me.btnReplicaSottoscritto.Text = "Copia in tutti i moduli"
        '
        'ctrDelegante
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnSelezionaPersona)
        Me.Controls.Add(Me.btnArchivioPersone)
        Me.Controls.Add(Me.btnReplicaSottoscritto)
        Me.Controls.Add(Me.Data_delega)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.Delegato_provincia)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.Delegato_Titolo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Delegato_telefono)
        Me.Controls.Add(Me.Delegato_civico)
        Me.Controls.Add(Me.Delegato_CAP)
        Me.Controls.Add(Me.Delegato_comune)
        Me.Controls.Add(Me.Delegato_indirizzo)
        Me.Controls.Add(Me.Delegato_nome)
        Me.Controls.Add(Me.Delegato_Cognome)
        Me.Name = "ctrDelegante"
        Me.Size = New System.Drawing.Size(905, 200)
        CType(Me.Data_delega.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_delega, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Delegato_telefono As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Delegato_civico As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Delegato_CAP As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Delegato_comune As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Delegato_indirizzo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Delegato_nome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Delegato_Cognome As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Label1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Delegato_Titolo As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents LogicalLabel1 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents Delegato_provincia As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Friend WithEvents Data_delega As LOGICAL_ControlliBase.Controlli.LogicalDateTimePicker
    Friend WithEvents LogicalLabel2 As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Friend WithEvents btnSelezionaPersona As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnArchivioPersone As LOGICAL_ControlliBase.Controlli.LogicalButton
    Friend WithEvents btnReplicaSottoscritto As LOGICAL_ControlliBase.Controlli.LogicalButton

End Class
