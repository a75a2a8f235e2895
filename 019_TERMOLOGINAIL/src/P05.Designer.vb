<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class P05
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
        Me.butSelezionaVasoChiuso = New DevComponents.DotNetBar.ButtonX()
        Me.P05_VC_Modello = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P05_VC_Fabbricante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel91 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel90 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P05_VC_Nfabbrica = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel87 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel86 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel70 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P05_Note = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel73 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P05_Allegati = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P05_Disl_Val = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel75 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel85 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P05_PresP1 = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P05_sel_Tipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel84 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel61 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel62 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel63 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel64 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P05_Disl_Imp = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel66 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel68 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P05_VC_TS = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel69 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel72 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P05_DiamTubo = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel74 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P05_PresTarga = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P05_Cap_Vasi = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel76 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P05_Cont_Acqua = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.P05_Nome_Circ = New RensaTra.Controlli.LogicalTextBoxEx()
        Me.LogicalLabel78 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel79 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel80 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel65 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CtrTitolo1 = New ctrTitolo()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'butSelezionaVasoChiuso
        '
        Me.butSelezionaVasoChiuso.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butSelezionaVasoChiuso.BackColor = System.Drawing.Color.Transparent
        Me.butSelezionaVasoChiuso.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.butSelezionaVasoChiuso.Location = New System.Drawing.Point(591, 631)
        Me.butSelezionaVasoChiuso.Name = "butSelezionaVasoChiuso"
        Me.butSelezionaVasoChiuso.Size = New System.Drawing.Size(21, 25)
        Me.butSelezionaVasoChiuso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.butSelezionaVasoChiuso.TabIndex = 12
        '
        'P05_VC_Modello
        '
        Me.P05_VC_Modello.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P05_VC_Modello.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_VC_Modello.ForeColor = System.Drawing.Color.Black
        Me.P05_VC_Modello.FormattingEnabled = True
        Me.P05_VC_Modello.ItemHeight = 19
        Me.P05_VC_Modello.Location = New System.Drawing.Point(320, 631)
        Me.P05_VC_Modello.Name = "P05_VC_Modello"
        Me.P05_VC_Modello.Size = New System.Drawing.Size(265, 25)
        Me.P05_VC_Modello.TabIndex = 11
        '
        'P05_VC_Fabbricante
        '
        Me.P05_VC_Fabbricante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P05_VC_Fabbricante.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_VC_Fabbricante.ForeColor = System.Drawing.Color.Black
        Me.P05_VC_Fabbricante.FormattingEnabled = True
        Me.P05_VC_Fabbricante.ItemHeight = 19
        Me.P05_VC_Fabbricante.Location = New System.Drawing.Point(27, 631)
        Me.P05_VC_Fabbricante.Name = "P05_VC_Fabbricante"
        Me.P05_VC_Fabbricante.Size = New System.Drawing.Size(266, 25)
        Me.P05_VC_Fabbricante.TabIndex = 10
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Image = Global.TERMOLOG.INAIL.My.Resources.Resources.calcolo
        Me.ButtonX1.Location = New System.Drawing.Point(437, 66)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(36, 25)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonX1.TabIndex = 1
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackColor = System.Drawing.Color.White
        Me.LogicalLabel1.Location = New System.Drawing.Point(134, 252)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(16, 13)
        Me.LogicalLabel1.TabIndex = 11
        Me.LogicalLabel1.Text = "m"
        '
        'LogicalLabel91
        '
        Me.LogicalLabel91.AutoSize = True
        Me.LogicalLabel91.BackColor = System.Drawing.Color.White
        Me.LogicalLabel91.Location = New System.Drawing.Point(134, 192)
        Me.LogicalLabel91.Name = "LogicalLabel91"
        Me.LogicalLabel91.Size = New System.Drawing.Size(10, 13)
        Me.LogicalLabel91.TabIndex = 7
        Me.LogicalLabel91.Text = "l"
        '
        'LogicalLabel90
        '
        Me.LogicalLabel90.AutoSize = True
        Me.LogicalLabel90.BackColor = System.Drawing.Color.White
        Me.LogicalLabel90.Location = New System.Drawing.Point(134, 132)
        Me.LogicalLabel90.Name = "LogicalLabel90"
        Me.LogicalLabel90.Size = New System.Drawing.Size(10, 13)
        Me.LogicalLabel90.TabIndex = 4
        Me.LogicalLabel90.Text = "l"
        '
        'P05_VC_Nfabbrica
        '
        Me.P05_VC_Nfabbrica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_VC_Nfabbrica.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_VC_Nfabbrica.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_VC_Nfabbrica.Location = New System.Drawing.Point(631, 631)
        Me.P05_VC_Nfabbrica.Name = "P05_VC_Nfabbrica"
        Me.P05_VC_Nfabbrica.Size = New System.Drawing.Size(191, 25)
        Me.P05_VC_Nfabbrica.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_VC_Nfabbrica.TabIndex = 13
        Me.P05_VC_Nfabbrica.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_VC_Nfabbrica.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.P05_VC_Nfabbrica.ValoreMaxValidazione = 0R
        Me.P05_VC_Nfabbrica.ValoreMinValidazione = 0R
        '
        'LogicalLabel87
        '
        Me.LogicalLabel87.AutoSize = True
        Me.LogicalLabel87.BackColor = System.Drawing.Color.White
        Me.LogicalLabel87.Location = New System.Drawing.Point(134, 492)
        Me.LogicalLabel87.Name = "LogicalLabel87"
        Me.LogicalLabel87.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel87.TabIndex = 19
        Me.LogicalLabel87.Text = "bar"
        '
        'LogicalLabel86
        '
        Me.LogicalLabel86.AutoSize = True
        Me.LogicalLabel86.BackColor = System.Drawing.Color.White
        Me.LogicalLabel86.Location = New System.Drawing.Point(134, 312)
        Me.LogicalLabel86.Name = "LogicalLabel86"
        Me.LogicalLabel86.Size = New System.Drawing.Size(16, 13)
        Me.LogicalLabel86.TabIndex = 14
        Me.LogicalLabel86.Text = "m"
        '
        'LogicalLabel70
        '
        Me.LogicalLabel70.AutoSize = True
        Me.LogicalLabel70.BackColor = System.Drawing.Color.White
        Me.LogicalLabel70.Location = New System.Drawing.Point(27, 788)
        Me.LogicalLabel70.Name = "LogicalLabel70"
        Me.LogicalLabel70.Size = New System.Drawing.Size(32, 13)
        Me.LogicalLabel70.TabIndex = 39
        Me.LogicalLabel70.Text = "Note"
        '
        'P05_Note
        '
        Me.P05_Note.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_Note.Border.Class = "TextBoxBorder"
        Me.P05_Note.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_Note.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_Note.Location = New System.Drawing.Point(27, 802)
        Me.P05_Note.Name = "P05_Note"
        Me.P05_Note.Size = New System.Drawing.Size(795, 25)
        Me.P05_Note.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_Note.TabIndex = 16
        Me.P05_Note.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_Note.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.P05_Note.ValoreMaxValidazione = 0R
        Me.P05_Note.ValoreMinValidazione = 0R
        '
        'LogicalLabel73
        '
        Me.LogicalLabel73.AutoSize = True
        Me.LogicalLabel73.BackColor = System.Drawing.Color.White
        Me.LogicalLabel73.Location = New System.Drawing.Point(27, 729)
        Me.LogicalLabel73.Name = "LogicalLabel73"
        Me.LogicalLabel73.Size = New System.Drawing.Size(46, 13)
        Me.LogicalLabel73.TabIndex = 37
        Me.LogicalLabel73.Text = "Allegati"
        '
        'P05_Allegati
        '
        Me.P05_Allegati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_Allegati.Border.Class = "TextBoxBorder"
        Me.P05_Allegati.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_Allegati.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_Allegati.Location = New System.Drawing.Point(27, 745)
        Me.P05_Allegati.Name = "P05_Allegati"
        Me.P05_Allegati.Size = New System.Drawing.Size(795, 25)
        Me.P05_Allegati.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_Allegati.TabIndex = 15
        Me.P05_Allegati.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_Allegati.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.P05_Allegati.ValoreMaxValidazione = 0R
        Me.P05_Allegati.ValoreMinValidazione = 0R
        '
        'P05_Disl_Val
        '
        Me.P05_Disl_Val.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_Disl_Val.Border.Class = "TextBoxBorder"
        Me.P05_Disl_Val.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_Disl_Val.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_Disl_Val.Location = New System.Drawing.Point(27, 306)
        Me.P05_Disl_Val.Name = "P05_Disl_Val"
        Me.P05_Disl_Val.Size = New System.Drawing.Size(100, 25)
        Me.P05_Disl_Val.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_Disl_Val.TabIndex = 5
        Me.P05_Disl_Val.Text = "0"
        Me.P05_Disl_Val.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P05_Disl_Val.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_Disl_Val.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P05_Disl_Val.ValoreMaxValidazione = 0R
        Me.P05_Disl_Val.ValoreMinValidazione = 0R
        '
        'LogicalLabel75
        '
        Me.LogicalLabel75.AutoSize = True
        Me.LogicalLabel75.BackColor = System.Drawing.Color.White
        Me.LogicalLabel75.Location = New System.Drawing.Point(27, 290)
        Me.LogicalLabel75.Name = "LogicalLabel75"
        Me.LogicalLabel75.Size = New System.Drawing.Size(180, 13)
        Me.LogicalLabel75.TabIndex = 12
        Me.LogicalLabel75.Text = "Dislivello valvola di sicurezza-vaso"
        '
        'LogicalLabel85
        '
        Me.LogicalLabel85.AutoSize = True
        Me.LogicalLabel85.BackColor = System.Drawing.Color.White
        Me.LogicalLabel85.Location = New System.Drawing.Point(27, 470)
        Me.LogicalLabel85.Name = "LogicalLabel85"
        Me.LogicalLabel85.Size = New System.Drawing.Size(150, 13)
        Me.LogicalLabel85.TabIndex = 17
        Me.LogicalLabel85.Text = "Pressione iniziale P1 relativa"
        '
        'P05_PresP1
        '
        Me.P05_PresP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_PresP1.Border.Class = "TextBoxBorder"
        Me.P05_PresP1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_PresP1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_PresP1.Location = New System.Drawing.Point(27, 486)
        Me.P05_PresP1.Name = "P05_PresP1"
        Me.P05_PresP1.Size = New System.Drawing.Size(100, 25)
        Me.P05_PresP1.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_PresP1.TabIndex = 8
        Me.P05_PresP1.Text = "0"
        Me.P05_PresP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P05_PresP1.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_PresP1.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P05_PresP1.ValoreMaxValidazione = 0R
        Me.P05_PresP1.ValoreMinValidazione = 0R
        '
        'P05_sel_Tipo
        '
        Me.P05_sel_Tipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P05_sel_Tipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P05_sel_Tipo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_sel_Tipo.ForeColor = System.Drawing.Color.Black
        Me.P05_sel_Tipo.FormattingEnabled = True
        Me.P05_sel_Tipo.ItemHeight = 19
        Me.P05_sel_Tipo.Location = New System.Drawing.Point(27, 366)
        Me.P05_sel_Tipo.Name = "P05_sel_Tipo"
        Me.P05_sel_Tipo.Size = New System.Drawing.Size(266, 25)
        Me.P05_sel_Tipo.TabIndex = 6
        '
        'LogicalLabel84
        '
        Me.LogicalLabel84.AutoSize = True
        Me.LogicalLabel84.BackColor = System.Drawing.Color.White
        Me.LogicalLabel84.Location = New System.Drawing.Point(27, 350)
        Me.LogicalLabel84.Name = "LogicalLabel84"
        Me.LogicalLabel84.Size = New System.Drawing.Size(30, 13)
        Me.LogicalLabel84.TabIndex = 15
        Me.LogicalLabel84.Text = "Tipo"
        '
        'LogicalLabel61
        '
        Me.LogicalLabel61.AutoSize = True
        Me.LogicalLabel61.BackColor = System.Drawing.Color.White
        Me.LogicalLabel61.Location = New System.Drawing.Point(27, 591)
        Me.LogicalLabel61.Name = "LogicalLabel61"
        Me.LogicalLabel61.Size = New System.Drawing.Size(266, 13)
        Me.LogicalLabel61.TabIndex = 26
        Me.LogicalLabel61.Text = "Dati per la compilazione della richiesta di collaudo"
        '
        'LogicalLabel62
        '
        Me.LogicalLabel62.AutoSize = True
        Me.LogicalLabel62.BackColor = System.Drawing.Color.White
        Me.LogicalLabel62.Location = New System.Drawing.Point(134, 694)
        Me.LogicalLabel62.Name = "LogicalLabel62"
        Me.LogicalLabel62.Size = New System.Drawing.Size(18, 13)
        Me.LogicalLabel62.TabIndex = 36
        Me.LogicalLabel62.Text = "°C"
        '
        'LogicalLabel63
        '
        Me.LogicalLabel63.AutoSize = True
        Me.LogicalLabel63.BackColor = System.Drawing.Color.White
        Me.LogicalLabel63.Location = New System.Drawing.Point(134, 552)
        Me.LogicalLabel63.Name = "LogicalLabel63"
        Me.LogicalLabel63.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel63.TabIndex = 25
        Me.LogicalLabel63.Text = "mm"
        '
        'LogicalLabel64
        '
        Me.LogicalLabel64.AutoSize = True
        Me.LogicalLabel64.BackColor = System.Drawing.Color.White
        Me.LogicalLabel64.Location = New System.Drawing.Point(134, 432)
        Me.LogicalLabel64.Name = "LogicalLabel64"
        Me.LogicalLabel64.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel64.TabIndex = 22
        Me.LogicalLabel64.Text = "bar"
        '
        'P05_Disl_Imp
        '
        Me.P05_Disl_Imp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_Disl_Imp.Border.Class = "TextBoxBorder"
        Me.P05_Disl_Imp.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_Disl_Imp.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_Disl_Imp.Location = New System.Drawing.Point(27, 246)
        Me.P05_Disl_Imp.Name = "P05_Disl_Imp"
        Me.P05_Disl_Imp.Size = New System.Drawing.Size(100, 25)
        Me.P05_Disl_Imp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_Disl_Imp.TabIndex = 4
        Me.P05_Disl_Imp.Text = "0"
        Me.P05_Disl_Imp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P05_Disl_Imp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_Disl_Imp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P05_Disl_Imp.ValoreMaxValidazione = 0R
        Me.P05_Disl_Imp.ValoreMinValidazione = 0R
        '
        'LogicalLabel66
        '
        Me.LogicalLabel66.AutoSize = True
        Me.LogicalLabel66.BackColor = System.Drawing.Color.White
        Me.LogicalLabel66.Location = New System.Drawing.Point(631, 615)
        Me.LogicalLabel66.Name = "LogicalLabel66"
        Me.LogicalLabel66.Size = New System.Drawing.Size(64, 13)
        Me.LogicalLabel66.TabIndex = 31
        Me.LogicalLabel66.Text = "N° fabbrica"
        '
        'LogicalLabel68
        '
        Me.LogicalLabel68.AutoSize = True
        Me.LogicalLabel68.BackColor = System.Drawing.Color.White
        Me.LogicalLabel68.Location = New System.Drawing.Point(27, 671)
        Me.LogicalLabel68.Name = "LogicalLabel68"
        Me.LogicalLabel68.Size = New System.Drawing.Size(86, 13)
        Me.LogicalLabel68.TabIndex = 34
        Me.LogicalLabel68.Text = "Temperatura TS"
        '
        'P05_VC_TS
        '
        Me.P05_VC_TS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_VC_TS.Border.Class = "TextBoxBorder"
        Me.P05_VC_TS.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_VC_TS.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_VC_TS.Location = New System.Drawing.Point(27, 688)
        Me.P05_VC_TS.Name = "P05_VC_TS"
        Me.P05_VC_TS.Size = New System.Drawing.Size(100, 25)
        Me.P05_VC_TS.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_VC_TS.TabIndex = 14
        Me.P05_VC_TS.Text = "0"
        Me.P05_VC_TS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P05_VC_TS.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_VC_TS.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P05_VC_TS.ValoreMaxValidazione = 0R
        Me.P05_VC_TS.ValoreMinValidazione = 0R
        '
        'LogicalLabel69
        '
        Me.LogicalLabel69.AutoSize = True
        Me.LogicalLabel69.BackColor = System.Drawing.Color.White
        Me.LogicalLabel69.Location = New System.Drawing.Point(320, 615)
        Me.LogicalLabel69.Name = "LogicalLabel69"
        Me.LogicalLabel69.Size = New System.Drawing.Size(50, 13)
        Me.LogicalLabel69.TabIndex = 29
        Me.LogicalLabel69.Text = "Modello"
        '
        'LogicalLabel72
        '
        Me.LogicalLabel72.AutoSize = True
        Me.LogicalLabel72.BackColor = System.Drawing.Color.White
        Me.LogicalLabel72.Location = New System.Drawing.Point(27, 530)
        Me.LogicalLabel72.Name = "LogicalLabel72"
        Me.LogicalLabel72.Size = New System.Drawing.Size(168, 13)
        Me.LogicalLabel72.TabIndex = 23
        Me.LogicalLabel72.Text = "Diametro tubo di collegamento"
        '
        'P05_DiamTubo
        '
        Me.P05_DiamTubo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_DiamTubo.Border.Class = "TextBoxBorder"
        Me.P05_DiamTubo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_DiamTubo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_DiamTubo.Location = New System.Drawing.Point(27, 546)
        Me.P05_DiamTubo.Name = "P05_DiamTubo"
        Me.P05_DiamTubo.Size = New System.Drawing.Size(100, 25)
        Me.P05_DiamTubo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_DiamTubo.TabIndex = 9
        Me.P05_DiamTubo.Text = "0"
        Me.P05_DiamTubo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P05_DiamTubo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_DiamTubo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P05_DiamTubo.ValoreMaxValidazione = 0R
        Me.P05_DiamTubo.ValoreMinValidazione = 0R
        '
        'LogicalLabel74
        '
        Me.LogicalLabel74.AutoSize = True
        Me.LogicalLabel74.BackColor = System.Drawing.Color.White
        Me.LogicalLabel74.Location = New System.Drawing.Point(27, 615)
        Me.LogicalLabel74.Name = "LogicalLabel74"
        Me.LogicalLabel74.Size = New System.Drawing.Size(68, 13)
        Me.LogicalLabel74.TabIndex = 27
        Me.LogicalLabel74.Text = "Fabbricante"
        '
        'P05_PresTarga
        '
        Me.P05_PresTarga.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_PresTarga.Border.Class = "TextBoxBorder"
        Me.P05_PresTarga.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_PresTarga.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_PresTarga.Location = New System.Drawing.Point(27, 426)
        Me.P05_PresTarga.Name = "P05_PresTarga"
        Me.P05_PresTarga.Size = New System.Drawing.Size(100, 25)
        Me.P05_PresTarga.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_PresTarga.TabIndex = 7
        Me.P05_PresTarga.Text = "0"
        Me.P05_PresTarga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P05_PresTarga.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_PresTarga.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P05_PresTarga.ValoreMaxValidazione = 0R
        Me.P05_PresTarga.ValoreMinValidazione = 0R
        '
        'P05_Cap_Vasi
        '
        Me.P05_Cap_Vasi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_Cap_Vasi.Border.Class = "TextBoxBorder"
        Me.P05_Cap_Vasi.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_Cap_Vasi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_Cap_Vasi.Location = New System.Drawing.Point(27, 186)
        Me.P05_Cap_Vasi.Name = "P05_Cap_Vasi"
        Me.P05_Cap_Vasi.Size = New System.Drawing.Size(100, 25)
        Me.P05_Cap_Vasi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_Cap_Vasi.TabIndex = 3
        Me.P05_Cap_Vasi.Text = "0"
        Me.P05_Cap_Vasi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P05_Cap_Vasi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_Cap_Vasi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P05_Cap_Vasi.ValoreMaxValidazione = 0R
        Me.P05_Cap_Vasi.ValoreMinValidazione = 0R
        '
        'LogicalLabel76
        '
        Me.LogicalLabel76.AutoSize = True
        Me.LogicalLabel76.BackColor = System.Drawing.Color.White
        Me.LogicalLabel76.Location = New System.Drawing.Point(27, 170)
        Me.LogicalLabel76.Name = "LogicalLabel76"
        Me.LogicalLabel76.Size = New System.Drawing.Size(110, 13)
        Me.LogicalLabel76.TabIndex = 5
        Me.LogicalLabel76.Text = "Capacità totale vaso"
        '
        'P05_Cont_Acqua
        '
        Me.P05_Cont_Acqua.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_Cont_Acqua.Border.Class = "TextBoxBorder"
        Me.P05_Cont_Acqua.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_Cont_Acqua.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_Cont_Acqua.Location = New System.Drawing.Point(27, 126)
        Me.P05_Cont_Acqua.Name = "P05_Cont_Acqua"
        Me.P05_Cont_Acqua.Size = New System.Drawing.Size(100, 25)
        Me.P05_Cont_Acqua.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_Cont_Acqua.TabIndex = 2
        Me.P05_Cont_Acqua.Text = "0"
        Me.P05_Cont_Acqua.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P05_Cont_Acqua.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_Cont_Acqua.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P05_Cont_Acqua.ValoreMaxValidazione = 0R
        Me.P05_Cont_Acqua.ValoreMinValidazione = 0R
        '
        'P05_Nome_Circ
        '
        Me.P05_Nome_Circ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P05_Nome_Circ.Border.Class = "TextBoxBorder"
        Me.P05_Nome_Circ.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P05_Nome_Circ.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P05_Nome_Circ.Location = New System.Drawing.Point(27, 66)
        Me.P05_Nome_Circ.Name = "P05_Nome_Circ"
        Me.P05_Nome_Circ.Size = New System.Drawing.Size(404, 25)
        Me.P05_Nome_Circ.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P05_Nome_Circ.TabIndex = 0
        Me.P05_Nome_Circ.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.P05_Nome_Circ.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.P05_Nome_Circ.ValoreMaxValidazione = 0R
        Me.P05_Nome_Circ.ValoreMinValidazione = 0R
        '
        'LogicalLabel78
        '
        Me.LogicalLabel78.AutoSize = True
        Me.LogicalLabel78.BackColor = System.Drawing.Color.White
        Me.LogicalLabel78.Location = New System.Drawing.Point(27, 108)
        Me.LogicalLabel78.Name = "LogicalLabel78"
        Me.LogicalLabel78.Size = New System.Drawing.Size(167, 13)
        Me.LogicalLabel78.TabIndex = 2
        Me.LogicalLabel78.Text = "Contenuto d'acqua del circuito"
        '
        'LogicalLabel79
        '
        Me.LogicalLabel79.AutoSize = True
        Me.LogicalLabel79.BackColor = System.Drawing.Color.White
        Me.LogicalLabel79.Location = New System.Drawing.Point(27, 410)
        Me.LogicalLabel79.Name = "LogicalLabel79"
        Me.LogicalLabel79.Size = New System.Drawing.Size(99, 13)
        Me.LogicalLabel79.TabIndex = 20
        Me.LogicalLabel79.Text = "Pressione di targa"
        '
        'LogicalLabel80
        '
        Me.LogicalLabel80.AutoSize = True
        Me.LogicalLabel80.BackColor = System.Drawing.Color.White
        Me.LogicalLabel80.Location = New System.Drawing.Point(27, 50)
        Me.LogicalLabel80.Name = "LogicalLabel80"
        Me.LogicalLabel80.Size = New System.Drawing.Size(97, 13)
        Me.LogicalLabel80.TabIndex = 0
        Me.LogicalLabel80.Text = "Nome del circuito"
        '
        'LogicalLabel65
        '
        Me.LogicalLabel65.AutoSize = True
        Me.LogicalLabel65.BackColor = System.Drawing.Color.White
        Me.LogicalLabel65.Location = New System.Drawing.Point(27, 230)
        Me.LogicalLabel65.Name = "LogicalLabel65"
        Me.LogicalLabel65.Size = New System.Drawing.Size(175, 13)
        Me.LogicalLabel65.TabIndex = 9
        Me.LogicalLabel65.Text = "Dislivello sommità impianto-vaso"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.CtrTitolo1)
        Me.Panel1.Controls.Add(Me.LogicalLabel80)
        Me.Panel1.Controls.Add(Me.LogicalLabel65)
        Me.Panel1.Controls.Add(Me.butSelezionaVasoChiuso)
        Me.Panel1.Controls.Add(Me.LogicalLabel79)
        Me.Panel1.Controls.Add(Me.P05_VC_Modello)
        Me.Panel1.Controls.Add(Me.LogicalLabel78)
        Me.Panel1.Controls.Add(Me.P05_VC_Fabbricante)
        Me.Panel1.Controls.Add(Me.P05_Nome_Circ)
        Me.Panel1.Controls.Add(Me.ButtonX1)
        Me.Panel1.Controls.Add(Me.P05_Cont_Acqua)
        Me.Panel1.Controls.Add(Me.LogicalLabel1)
        Me.Panel1.Controls.Add(Me.LogicalLabel76)
        Me.Panel1.Controls.Add(Me.LogicalLabel91)
        Me.Panel1.Controls.Add(Me.P05_Cap_Vasi)
        Me.Panel1.Controls.Add(Me.LogicalLabel90)
        Me.Panel1.Controls.Add(Me.P05_PresTarga)
        Me.Panel1.Controls.Add(Me.P05_VC_Nfabbrica)
        Me.Panel1.Controls.Add(Me.LogicalLabel74)
        Me.Panel1.Controls.Add(Me.LogicalLabel87)
        Me.Panel1.Controls.Add(Me.P05_DiamTubo)
        Me.Panel1.Controls.Add(Me.LogicalLabel86)
        Me.Panel1.Controls.Add(Me.LogicalLabel72)
        Me.Panel1.Controls.Add(Me.LogicalLabel70)
        Me.Panel1.Controls.Add(Me.LogicalLabel69)
        Me.Panel1.Controls.Add(Me.P05_Note)
        Me.Panel1.Controls.Add(Me.P05_VC_TS)
        Me.Panel1.Controls.Add(Me.LogicalLabel73)
        Me.Panel1.Controls.Add(Me.LogicalLabel68)
        Me.Panel1.Controls.Add(Me.P05_Allegati)
        Me.Panel1.Controls.Add(Me.LogicalLabel66)
        Me.Panel1.Controls.Add(Me.P05_Disl_Val)
        Me.Panel1.Controls.Add(Me.P05_Disl_Imp)
        Me.Panel1.Controls.Add(Me.LogicalLabel75)
        Me.Panel1.Controls.Add(Me.LogicalLabel64)
        Me.Panel1.Controls.Add(Me.LogicalLabel85)
        Me.Panel1.Controls.Add(Me.LogicalLabel63)
        Me.Panel1.Controls.Add(Me.P05_PresP1)
        Me.Panel1.Controls.Add(Me.LogicalLabel62)
        Me.Panel1.Controls.Add(Me.P05_sel_Tipo)
        Me.Panel1.Controls.Add(Me.LogicalLabel61)
        Me.Panel1.Controls.Add(Me.LogicalLabel84)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(847, 830)
        Me.Panel1.TabIndex = 4
        '
        'CtrTitolo1
        '
        Me.CtrTitolo1.BackColor = System.Drawing.Color.White
        Me.CtrTitolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTitolo1.Name = "CtrTitolo1"
        Me.CtrTitolo1.Size = New System.Drawing.Size(847, 36)
        Me.CtrTitolo1.TabIndex = 0
        Me.CtrTitolo1.Titolo = "VASO DI ESPANSIONE CHIUSO"
        '
        'P05
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "P05"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(867, 917)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel91 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel90 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P05_VC_Nfabbrica As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel87 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel86 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel70 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P05_Note As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel73 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P05_Allegati As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents P05_Disl_Val As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel75 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel85 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P05_PresP1 As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel84 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel61 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel62 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel63 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel64 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel65 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P05_Disl_Imp As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel66 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel68 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P05_VC_TS As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel69 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel72 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P05_DiamTubo As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel74 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P05_PresTarga As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents P05_Cap_Vasi As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel76 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P05_Cont_Acqua As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents P05_Nome_Circ As RensaTra.Controlli.LogicalTextBoxEx
    Friend WithEvents LogicalLabel78 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel79 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel80 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents butSelezionaVasoChiuso As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CtrTitolo1 As ctrTitolo
    Friend WithEvents P05_sel_Tipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents P05_VC_Modello As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents P05_VC_Fabbricante As DevComponents.DotNetBar.Controls.ComboBoxEx

End Class
