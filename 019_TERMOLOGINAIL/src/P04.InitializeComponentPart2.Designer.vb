Partial Class P04
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(P04))
        Me.P04_dDminT_2.ValoreMinValidazione = 0.0R
        Me.P04_dQT_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dQT_2.Enabled = False
        Me.P04_dQT_2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dQT_2.Location = New System.Drawing.Point(12, 21)
        Me.P04_dQT_2.Name = "P04_dQT_2"
        Me.P04_dQT_2.Size = New System.Drawing.Size(90, 25)
        Me.P04_dQT_2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_dQT_2.TabIndex = 20
        Me.P04_dQT_2.Text = "0"
        Me.P04_dQT_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dQT_2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_dQT_2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dQT_2.ValoreMaxValidazione = 0.0R
        Me.P04_dQT_2.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel102
        '
        Me.LogicalLabel102.AutoSize = True
        Me.LogicalLabel102.BackColor = System.Drawing.Color.White
        Me.LogicalLabel102.Location = New System.Drawing.Point(12, 5)
        Me.LogicalLabel102.Name = "LogicalLabel102"
        Me.LogicalLabel102.Size = New System.Drawing.Size(204, 13)
        Me.LogicalLabel102.TabIndex = 49
        Me.LogicalLabel102.Text = "Potenza nominale del o dei generatori"
        '
        'LogicalLabel103
        '
        Me.LogicalLabel103.AutoSize = True
        Me.LogicalLabel103.BackColor = System.Drawing.Color.White
        Me.LogicalLabel103.Location = New System.Drawing.Point(12, 54)
        Me.LogicalLabel103.Name = "LogicalLabel103"
        Me.LogicalLabel103.Size = New System.Drawing.Size(229, 13)
        Me.LogicalLabel103.TabIndex = 52
        Me.LogicalLabel103.Text = "Diametro interno minimo del tubo di carico"
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.P04_VA_TPDiamInt)
        Me.Panel3.Controls.Add(Me.LogicalLabel26)
        Me.Panel3.Controls.Add(Me.LogicalLabel25)
        Me.Panel3.Controls.Add(Me.P04_selsVaso_VA_TPProtGelo)
        Me.Panel3.Controls.Add(Me.LogicalLabel27)
        Me.Panel3.Controls.Add(Me.LogicalLabel28)
        Me.Panel3.Controls.Add(Me.P04_selsVaso_VA_TPScaricoVisibile)
        Me.Panel3.Controls.Add(Me.LogicalLabel38)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 323)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(835, 50)
        Me.Panel3.TabIndex = 3
        '
        'P04_VA_TPDiamInt
        '
        Me.P04_VA_TPDiamInt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VA_TPDiamInt.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_VA_TPDiamInt.Location = New System.Drawing.Point(12, 22)
        Me.P04_VA_TPDiamInt.Name = "P04_VA_TPDiamInt"
        Me.P04_VA_TPDiamInt.Size = New System.Drawing.Size(91, 25)
        Me.P04_VA_TPDiamInt.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_VA_TPDiamInt.TabIndex = 6
        Me.P04_VA_TPDiamInt.Text = "0"
        Me.P04_VA_TPDiamInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VA_TPDiamInt.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_VA_TPDiamInt.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VA_TPDiamInt.ValoreMaxValidazione = 0.0R
        Me.P04_VA_TPDiamInt.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel26
        '
        Me.LogicalLabel26.AutoSize = True
        Me.LogicalLabel26.BackColor = System.Drawing.Color.White
        Me.LogicalLabel26.Location = New System.Drawing.Point(241, 6)
        Me.LogicalLabel26.Name = "LogicalLabel26"
        Me.LogicalLabel26.Size = New System.Drawing.Size(107, 13)
        Me.LogicalLabel26.TabIndex = 20
        Me.LogicalLabel26.Text = "Protezione dal gelo"
        '
        'LogicalLabel25
        '
        Me.LogicalLabel25.AutoSize = True
        Me.LogicalLabel25.BackColor = System.Drawing.Color.White
        Me.LogicalLabel25.Location = New System.Drawing.Point(12, 6)
        Me.LogicalLabel25.Name = "LogicalLabel25"
        Me.LogicalLabel25.Size = New System.Drawing.Size(115, 13)
        Me.LogicalLabel25.TabIndex = 16
        Me.LogicalLabel25.Text = "Tubi di troppo pieno"
        '
        'P04_selsVaso_VA_TPProtGelo
        '
        Me.P04_selsVaso_VA_TPProtGelo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_selsVaso_VA_TPProtGelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_selsVaso_VA_TPProtGelo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_selsVaso_VA_TPProtGelo.ForeColor = System.Drawing.Color.Black
        Me.P04_selsVaso_VA_TPProtGelo.FormattingEnabled = True
        Me.P04_selsVaso_VA_TPProtGelo.ItemHeight = 19
        Me.P04_selsVaso_VA_TPProtGelo.Location = New System.Drawing.Point(241, 22)
        Me.P04_selsVaso_VA_TPProtGelo.Name = "P04_selsVaso_VA_TPProtGelo"
        Me.P04_selsVaso_VA_TPProtGelo.Size = New System.Drawing.Size(71, 25)
        Me.P04_selsVaso_VA_TPProtGelo.TabIndex = 7
        '
        'LogicalLabel27
        '
        Me.LogicalLabel27.AutoSize = True
        Me.LogicalLabel27.BackColor = System.Drawing.Color.White
        Me.LogicalLabel27.Location = New System.Drawing.Point(134, 6)
        Me.LogicalLabel27.Name = "LogicalLabel27"
        Me.LogicalLabel27.Size = New System.Drawing.Size(95, 13)
        Me.LogicalLabel27.TabIndex = 17
        Me.LogicalLabel27.Text = "Diametro interno"
        '
        'LogicalLabel28
        '
        Me.LogicalLabel28.AutoSize = True
        Me.LogicalLabel28.BackColor = System.Drawing.Color.White
        Me.LogicalLabel28.Location = New System.Drawing.Point(364, 6)
        Me.LogicalLabel28.Name = "LogicalLabel28"
        Me.LogicalLabel28.Size = New System.Drawing.Size(81, 13)
        Me.LogicalLabel28.TabIndex = 22
        Me.LogicalLabel28.Text = "Scarico visibile"
        '
        'P04_selsVaso_VA_TPScaricoVisibile
        '
        Me.P04_selsVaso_VA_TPScaricoVisibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_selsVaso_VA_TPScaricoVisibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_selsVaso_VA_TPScaricoVisibile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_selsVaso_VA_TPScaricoVisibile.ForeColor = System.Drawing.Color.Black
        Me.P04_selsVaso_VA_TPScaricoVisibile.FormattingEnabled = True
        Me.P04_selsVaso_VA_TPScaricoVisibile.ItemHeight = 19
        Me.P04_selsVaso_VA_TPScaricoVisibile.Location = New System.Drawing.Point(367, 22)
        Me.P04_selsVaso_VA_TPScaricoVisibile.Name = "P04_selsVaso_VA_TPScaricoVisibile"
        Me.P04_selsVaso_VA_TPScaricoVisibile.Size = New System.Drawing.Size(71, 25)
        Me.P04_selsVaso_VA_TPScaricoVisibile.TabIndex = 8
        '
        'LogicalLabel38
        '
        Me.LogicalLabel38.AutoSize = True
        Me.LogicalLabel38.BackColor = System.Drawing.Color.White
        Me.LogicalLabel38.Location = New System.Drawing.Point(110, 28)
        Me.LogicalLabel38.Name = "LogicalLabel38"
        Me.LogicalLabel38.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel38.TabIndex = 19
        Me.LogicalLabel38.Text = "mm"
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.P04_VA_SfogoDiamInt)
        Me.Panel4.Controls.Add(Me.LogicalLabel6)
        Me.Panel4.Controls.Add(Me.LogicalLabel4)
        Me.Panel4.Controls.Add(Me.LogicalLabel3)
        Me.Panel4.Controls.Add(Me.P04_selsVaso_VA_SfogoProtGelo)
        Me.Panel4.Controls.Add(Me.LogicalLabel37)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 261)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(835, 62)
        Me.Panel4.TabIndex = 2
        '
        'P04_VA_SfogoDiamInt
        '
        Me.P04_VA_SfogoDiamInt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VA_SfogoDiamInt.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_VA_SfogoDiamInt.Location = New System.Drawing.Point(12, 34)
        Me.P04_VA_SfogoDiamInt.Name = "P04_VA_SfogoDiamInt"
        Me.P04_VA_SfogoDiamInt.Size = New System.Drawing.Size(91, 25)
        Me.P04_VA_SfogoDiamInt.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_VA_SfogoDiamInt.TabIndex = 4
        Me.P04_VA_SfogoDiamInt.Text = "0"
        Me.P04_VA_SfogoDiamInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VA_SfogoDiamInt.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_VA_SfogoDiamInt.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VA_SfogoDiamInt.ValoreMaxValidazione = 0.0R
        Me.P04_VA_SfogoDiamInt.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.BackColor = System.Drawing.Color.White
        Me.LogicalLabel6.Location = New System.Drawing.Point(97, 15)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(95, 13)
        Me.LogicalLabel6.TabIndex = 11
        Me.LogicalLabel6.Text = "Diametro interno"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackColor = System.Drawing.Color.White
        Me.LogicalLabel4.Location = New System.Drawing.Point(241, 18)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(107, 13)
        Me.LogicalLabel4.TabIndex = 14
        Me.LogicalLabel4.Text = "Protezione dal gelo"
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackColor = System.Drawing.Color.White
        Me.LogicalLabel3.Location = New System.Drawing.Point(12, 15)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(80, 13)
        Me.LogicalLabel3.TabIndex = 10
        Me.LogicalLabel3.Text = "Tubo di sfogo"
        '
        'P04_selsVaso_VA_SfogoProtGelo
        '
        Me.P04_selsVaso_VA_SfogoProtGelo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_selsVaso_VA_SfogoProtGelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_selsVaso_VA_SfogoProtGelo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_selsVaso_VA_SfogoProtGelo.ForeColor = System.Drawing.Color.Black
        Me.P04_selsVaso_VA_SfogoProtGelo.FormattingEnabled = True
        Me.P04_selsVaso_VA_SfogoProtGelo.ItemHeight = 19
        Me.P04_selsVaso_VA_SfogoProtGelo.Location = New System.Drawing.Point(241, 34)
        Me.P04_selsVaso_VA_SfogoProtGelo.Name = "P04_selsVaso_VA_SfogoProtGelo"
        Me.P04_selsVaso_VA_SfogoProtGelo.Size = New System.Drawing.Size(71, 25)
        Me.P04_selsVaso_VA_SfogoProtGelo.TabIndex = 5
        '
        'LogicalLabel37
        '
        Me.LogicalLabel37.AutoSize = True
        Me.LogicalLabel37.BackColor = System.Drawing.Color.White
        Me.LogicalLabel37.Location = New System.Drawing.Point(110, 40)
        Me.LogicalLabel37.Name = "LogicalLabel37"
        Me.LogicalLabel37.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel37.TabIndex = 13
        Me.LogicalLabel37.Text = "mm"
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.chkCalcoloVasoAperto)
        Me.Panel5.Controls.Add(Me.LogicalLabel7)
        Me.Panel5.Controls.Add(Me.LogicalLabel5)
        Me.Panel5.Controls.Add(Me.P04_VA_CapTot)
        Me.Panel5.Controls.Add(Me.P04_VA_CapUt)
        Me.Panel5.Controls.Add(Me.P04_VA_Dis)
        Me.Panel5.Controls.Add(Me.LogicalLabel83)
        Me.Panel5.Controls.Add(Me.LogicalLabel81)
        Me.Panel5.Controls.Add(Me.LogicalLabel82)
        Me.Panel5.Controls.Add(Me.LogicalLabel2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(835, 103)
        Me.Panel5.TabIndex = 0
        '
        'chkCalcoloVasoAperto
        '
        Me.chkCalcoloVasoAperto.AutoSize = True
        Me.chkCalcoloVasoAperto.BackColor = System.Drawing.Color.White
        Me.chkCalcoloVasoAperto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkCalcoloVasoAperto.Location = New System.Drawing.Point(138, 76)
        Me.chkCalcoloVasoAperto.Name = "chkCalcoloVasoAperto"
        Me.chkCalcoloVasoAperto.Size = New System.Drawing.Size(107, 23)
        Me.chkCalcoloVasoAperto.TabIndex = 3
        Me.chkCalcoloVasoAperto.Text = "Ricava valore"
        Me.chkCalcoloVasoAperto.UseVisualStyleBackColor = False
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.BackColor = System.Drawing.Color.White
        Me.LogicalLabel7.Location = New System.Drawing.Point(12, 7)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(84, 13)
        Me.LogicalLabel7.TabIndex = 0
        Me.LogicalLabel7.Text = "Capacità totale"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.BackColor = System.Drawing.Color.White
        Me.LogicalLabel5.Location = New System.Drawing.Point(12, 59)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(77, 13)
        Me.LogicalLabel5.TabIndex = 6
        Me.LogicalLabel5.Text = "Capacità utile"
        '
        'P04_VA_CapTot
        '
        Me.P04_VA_CapTot.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VA_CapTot.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_VA_CapTot.Location = New System.Drawing.Point(12, 23)
        Me.P04_VA_CapTot.Name = "P04_VA_CapTot"
        Me.P04_VA_CapTot.Size = New System.Drawing.Size(90, 25)
        Me.P04_VA_CapTot.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_VA_CapTot.TabIndex = 0
        Me.P04_VA_CapTot.Text = "0"
        Me.P04_VA_CapTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VA_CapTot.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_VA_CapTot.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VA_CapTot.ValoreMaxValidazione = 0.0R
        Me.P04_VA_CapTot.ValoreMinValidazione = 0.0R
        '
        'P04_VA_CapUt
        '
        Me.P04_VA_CapUt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VA_CapUt.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_VA_CapUt.Location = New System.Drawing.Point(12, 75)
        Me.P04_VA_CapUt.Name = "P04_VA_CapUt"
        Me.P04_VA_CapUt.Size = New System.Drawing.Size(90, 25)
        Me.P04_VA_CapUt.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_VA_CapUt.TabIndex = 2
        Me.P04_VA_CapUt.Text = "0"
        Me.P04_VA_CapUt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VA_CapUt.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_VA_CapUt.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VA_CapUt.ValoreMaxValidazione = 0.0R
        Me.P04_VA_CapUt.ValoreMinValidazione = 0.0R
        '
        'P04_VA_Dis
        '
        Me.P04_VA_Dis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VA_Dis.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_VA_Dis.Location = New System.Drawing.Point(138, 26)
        Me.P04_VA_Dis.Name = "P04_VA_Dis"
        Me.P04_VA_Dis.Size = New System.Drawing.Size(90, 25)
        Me.P04_VA_Dis.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_VA_Dis.TabIndex = 1
        Me.P04_VA_Dis.Text = "0"
        Me.P04_VA_Dis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VA_Dis.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_VA_Dis.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VA_Dis.ValoreMaxValidazione = 0.0R
        Me.P04_VA_Dis.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel83
        '
        Me.LogicalLabel83.AutoSize = True
        Me.LogicalLabel83.BackColor = System.Drawing.Color.White
        Me.LogicalLabel83.Location = New System.Drawing.Point(234, 29)
        Me.LogicalLabel83.Name = "LogicalLabel83"
        Me.LogicalLabel83.Size = New System.Drawing.Size(16, 13)
        Me.LogicalLabel83.TabIndex = 5
        Me.LogicalLabel83.Text = "m"
        '
        'LogicalLabel81
        '
        Me.LogicalLabel81.AutoSize = True
        Me.LogicalLabel81.BackColor = System.Drawing.Color.White
        Me.LogicalLabel81.Location = New System.Drawing.Point(110, 26)
        Me.LogicalLabel81.Name = "LogicalLabel81"
        Me.LogicalLabel81.Size = New System.Drawing.Size(10, 13)
        Me.LogicalLabel81.TabIndex = 2
        Me.LogicalLabel81.Text = "l"
        '
        'LogicalLabel82
        '
        Me.LogicalLabel82.AutoSize = True
        Me.LogicalLabel82.BackColor = System.Drawing.Color.White
        Me.LogicalLabel82.Location = New System.Drawing.Point(110, 78)
        Me.LogicalLabel82.Name = "LogicalLabel82"
        Me.LogicalLabel82.Size = New System.Drawing.Size(10, 13)
        Me.LogicalLabel82.TabIndex = 3
        Me.LogicalLabel82.Text = "l"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackColor = System.Drawing.Color.White
        Me.LogicalLabel2.Location = New System.Drawing.Point(138, 10)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(106, 13)
        Me.LogicalLabel2.TabIndex = 3
        Me.LogicalLabel2.Text = "Dislivello vaso-gen."
        '
        'PanelCalcoloVasoAperto
        '
        Me.PanelCalcoloVasoAperto.AutoSize = True
        Me.PanelCalcoloVasoAperto.BackColor = System.Drawing.Color.White
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.LogicalLabel104)
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.LogicalLabel105)
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.LogicalLabel106)
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.P04_dVA_VolVero)
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.P04_dVA_VolVA)
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.LogicalLabel107)
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.LogicalLabel108)
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.P04_dVA_tm)
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.LogicalLabel111)
        Me.PanelCalcoloVasoAperto.Controls.Add(Me.ButtonX2)
        Me.PanelCalcoloVasoAperto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCalcoloVasoAperto.Location = New System.Drawing.Point(0, 103)
        Me.PanelCalcoloVasoAperto.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelCalcoloVasoAperto.Name = "PanelCalcoloVasoAperto"
        Me.PanelCalcoloVasoAperto.Size = New System.Drawing.Size(835, 158)
        Me.PanelCalcoloVasoAperto.TabIndex = 1
        Me.PanelCalcoloVasoAperto.Visible = False
        '
        'LogicalLabel104
        '
        Me.LogicalLabel104.AutoSize = True
        Me.LogicalLabel104.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel104.Location = New System.Drawing.Point(110, 136)
        Me.LogicalLabel104.Name = "LogicalLabel104"
        Me.LogicalLabel104.Size = New System.Drawing.Size(10, 13)
        Me.LogicalLabel104.TabIndex = 8
        Me.LogicalLabel104.Text = "l"
        '
        'LogicalLabel105
        '
        Me.LogicalLabel105.AutoSize = True
        Me.LogicalLabel105.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel105.Location = New System.Drawing.Point(110, 84)
        Me.LogicalLabel105.Name = "LogicalLabel105"
        Me.LogicalLabel105.Size = New System.Drawing.Size(10, 13)
        Me.LogicalLabel105.TabIndex = 5
        Me.LogicalLabel105.Text = "l"
        '
        'LogicalLabel106
        '
        Me.LogicalLabel106.AutoSize = True
        Me.LogicalLabel106.BackColor = System.Drawing.Color.White
        Me.LogicalLabel106.Location = New System.Drawing.Point(12, 114)
        Me.LogicalLabel106.Name = "LogicalLabel106"
        Me.LogicalLabel106.Size = New System.Drawing.Size(228, 13)
        Me.LogicalLabel106.TabIndex = 6
        Me.LogicalLabel106.Text = "Volume utile del vaso di espansione aperto"
        '
        'P04_dVA_VolVA
        '
        Me.P04_dVA_VolVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dVA_VolVA.Enabled = False
        Me.P04_dVA_VolVA.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dVA_VolVA.Location = New System.Drawing.Point(12, 78)
        Me.P04_dVA_VolVA.Name = "P04_dVA_VolVA"
        Me.P04_dVA_VolVA.Size = New System.Drawing.Size(90, 25)
        Me.P04_dVA_VolVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_dVA_VolVA.TabIndex = 2
        Me.P04_dVA_VolVA.Text = "6"
        Me.P04_dVA_VolVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dVA_VolVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_dVA_VolVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dVA_VolVA.ValoreMaxValidazione = 0.0R
        Me.P04_dVA_VolVA.ValoreMinValidazione = 0.0R
        '
        'P04_dVA_VolVero
        '
        Me.P04_dVA_VolVero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dVA_VolVero.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dVA_VolVero.Location = New System.Drawing.Point(12, 130)
        Me.P04_dVA_VolVero.Name = "P04_dVA_VolVero"
        Me.P04_dVA_VolVero.Size = New System.Drawing.Size(90, 25)
        Me.P04_dVA_VolVero.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_dVA_VolVero.TabIndex = 3
        Me.P04_dVA_VolVero.Text = "7"
        Me.P04_dVA_VolVero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dVA_VolVero.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_dVA_VolVero.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dVA_VolVero.ValoreMaxValidazione = 0.0R
        Me.P04_dVA_VolVero.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel107
        '
        Me.LogicalLabel107.AutoSize = True
        Me.LogicalLabel107.BackColor = System.Drawing.Color.White
        Me.LogicalLabel107.Location = New System.Drawing.Point(12, 62)
        Me.LogicalLabel107.Name = "LogicalLabel107"
        Me.LogicalLabel107.Size = New System.Drawing.Size(269, 13)
        Me.LogicalLabel107.TabIndex = 3
        Me.LogicalLabel107.Text = "Volume utile minimo del vaso di espansione aperto"
        '
        'LogicalLabel108
        '
        Me.LogicalLabel108.AutoSize = True
        Me.LogicalLabel108.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel108.Location = New System.Drawing.Point(110, 32)
        Me.LogicalLabel108.Name = "LogicalLabel108"
        Me.LogicalLabel108.Size = New System.Drawing.Size(18, 13)
        Me.LogicalLabel108.TabIndex = 2
        Me.LogicalLabel108.Text = "°C"
        '
        'P04_dVA_tm
        '
        Me.P04_dVA_tm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dVA_tm.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dVA_tm.Location = New System.Drawing.Point(12, 26)
        Me.P04_dVA_tm.Name = "P04_dVA_tm"
        Me.P04_dVA_tm.Size = New System.Drawing.Size(90, 25)
        Me.P04_dVA_tm.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_dVA_tm.TabIndex = 4
        Me.P04_dVA_tm.Text = "0"
        Me.P04_dVA_tm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dVA_tm.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_dVA_tm.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_dVA_tm.ValoreMaxValidazione = 0.0R
        Me.P04_dVA_tm.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel111
        '
        Me.LogicalLabel111.AutoSize = True
        Me.LogicalLabel111.BackColor = System.Drawing.Color.White
        Me.LogicalLabel111.Location = New System.Drawing.Point(12, 10)
        Me.LogicalLabel111.Name = "LogicalLabel111"
        Me.LogicalLabel111.Size = New System.Drawing.Size(423, 13)
        Me.LogicalLabel111.TabIndex = 0
        Me.LogicalLabel111.Text = "Temperatura massima ammissibile riferita all'intervento dei dispositivi di sicure" &
    "zza"
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX2.Image = My.Resources.Resources.calcolo
        Me.ButtonX2.Location = New System.Drawing.Point(152, 26)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(50, 30)
        Me.ButtonX2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX2.TabIndex = 1
        Me.ButtonX2.Tooltip = "Calcola"
        Me.ButtonX2.Visible = False
        '
        'CtrTitolo2
        '
        Me.CtrTitolo2.BackColor = System.Drawing.Color.White
        Me.CtrTitolo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo2.Location = New System.Drawing.Point(1, 1)
        Me.CtrTitolo2.Name = "CtrTitolo2"
        Me.CtrTitolo2.Size = New System.Drawing.Size(835, 36)
        Me.CtrTitolo2.TabIndex = 17
        Me.CtrTitolo2.Titolo = "INSTALLATORE"
        '
        'ExpDatiTecnici
        '
        Me.ExpDatiTecnici.AutoSize = True
        Me.ExpDatiTecnici.Controls.Add(Me.CtrTitolo1)
        Me.ExpDatiTecnici.Controls.Add(Me.tipBoxTipoVaso)
        Me.ExpDatiTecnici.Controls.Add(Me.tipBoxSelezioneGeneratori)
        Me.ExpDatiTecnici.Controls.Add(Me.LogicalLabel60)
        Me.ExpDatiTecnici.Controls.Add(Me.LogicalLabel59)
        Me.ExpDatiTecnici.Controls.Add(Me.P04_selVaso)
        Me.ExpDatiTecnici.Controls.Add(Me.P04_VC_PotGlob)
        Me.ExpDatiTecnici.Controls.Add(Me.LogicalLabel1)
        Me.ExpDatiTecnici.Controls.Add(Me.P04_Cont_Acqua)
        Me.ExpDatiTecnici.Controls.Add(Me.P04_Rif_Gen)
        Me.ExpDatiTecnici.Controls.Add(Me.LogicalLabel10)
        Me.ExpDatiTecnici.Controls.Add(Me.LogicalLabel11)
        Me.ExpDatiTecnici.Controls.Add(Me.LogicalLabel12)
        Me.ExpDatiTecnici.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpDatiTecnici.Location = New System.Drawing.Point(10, 10)
        Me.ExpDatiTecnici.Name = "ExpDatiTecnici"
        Me.ExpDatiTecnici.Padding = New System.Windows.Forms.Padding(1, 1, 1, 10)
        Me.ExpDatiTecnici.Size = New System.Drawing.Size(837, 148)
        Me.ExpDatiTecnici.TabIndex = 0
        Me.ExpDatiTecnici.Text = "Mod. RR/Generatori: Dati tecnici dell'impianto"
        '
        'CtrTitolo1
        '
        Me.CtrTitolo1.BackColor = System.Drawing.Color.White
        Me.CtrTitolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo1.Location = New System.Drawing.Point(1, 1)
        Me.CtrTitolo1.Name = "CtrTitolo1"
        Me.CtrTitolo1.Size = New System.Drawing.Size(835, 36)
        Me.CtrTitolo1.TabIndex = 16
        Me.CtrTitolo1.Titolo = "INSTALLATORE"
        '
        'tipBoxTipoVaso
        '
        Me.tipBoxTipoVaso.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipBoxTipoVaso.Image = CType(resources.GetObject("tipBoxTipoVaso.Image"), System.Drawing.Image)
        Me.tipBoxTipoVaso.Location = New System.Drawing.Point(512, 115)
        Me.tipBoxTipoVaso.Name = "tipBoxTipoVaso"
        Me.tipBoxTipoVaso.Size = New System.Drawing.Size(16, 16)
        Me.tipBoxTipoVaso.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipBoxTipoVaso.TabIndex = 15
        Me.tipBoxTipoVaso.TabStop = False
        '
        'tipBoxSelezioneGeneratori
        '
        Me.tipBoxSelezioneGeneratori.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipBoxSelezioneGeneratori.Image = CType(resources.GetObject("tipBoxSelezioneGeneratori.Image"), System.Drawing.Image)
        Me.tipBoxSelezioneGeneratori.Location = New System.Drawing.Point(512, 64)
        Me.tipBoxSelezioneGeneratori.Name = "tipBoxSelezioneGeneratori"
        Me.tipBoxSelezioneGeneratori.Size = New System.Drawing.Size(16, 16)
        Me.tipBoxSelezioneGeneratori.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipBoxSelezioneGeneratori.TabIndex = 13
        Me.tipBoxSelezioneGeneratori.TabStop = False
        '
        'LogicalLabel60
        '
        Me.LogicalLabel60.AutoSize = True
        Me.LogicalLabel60.BackColor = System.Drawing.Color.White
        Me.LogicalLabel60.Location = New System.Drawing.Point(234, 117)
        Me.LogicalLabel60.Name = "LogicalLabel60"
        Me.LogicalLabel60.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel60.TabIndex = 7
        Me.LogicalLabel60.Text = "kW"
        '
        'LogicalLabel59
        '
        Me.LogicalLabel59.AutoSize = True
        Me.LogicalLabel59.BackColor = System.Drawing.Color.White
        Me.LogicalLabel59.Location = New System.Drawing.Point(110, 117)
        Me.LogicalLabel59.Name = "LogicalLabel59"
        Me.LogicalLabel59.Size = New System.Drawing.Size(10, 13)
        Me.LogicalLabel59.TabIndex = 4
        Me.LogicalLabel59.Text = "l"
        '
        'P04_selVaso
        '
        Me.P04_selVaso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_selVaso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_selVaso.Enabled = False
        Me.P04_selVaso.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_selVaso.ForeColor = System.Drawing.Color.Black
        Me.P04_selVaso.FormattingEnabled = True
        Me.P04_selVaso.ItemHeight = 18
        Me.P04_selVaso.Location = New System.Drawing.Point(344, 111)
        Me.P04_selVaso.Name = "P04_selVaso"
        Me.P04_selVaso.Size = New System.Drawing.Size(162, 24)
        Me.P04_selVaso.TabIndex = 3
        '
        'P04_VC_PotGlob
        '
        Me.P04_VC_PotGlob.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_VC_PotGlob.Enabled = False
        Me.P04_VC_PotGlob.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_VC_PotGlob.Location = New System.Drawing.Point(139, 111)
        Me.P04_VC_PotGlob.Name = "P04_VC_PotGlob"
        Me.P04_VC_PotGlob.Size = New System.Drawing.Size(90, 24)
        Me.P04_VC_PotGlob.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_VC_PotGlob.TabIndex = 6
        Me.P04_VC_PotGlob.Text = "0"
        Me.P04_VC_PotGlob.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_VC_PotGlob.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_VC_PotGlob.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_VC_PotGlob.ValoreMaxValidazione = 0.0R
        Me.P04_VC_PotGlob.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackColor = System.Drawing.Color.White
        Me.LogicalLabel1.Location = New System.Drawing.Point(135, 95)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(78, 13)
        Me.LogicalLabel1.TabIndex = 5
        Me.LogicalLabel1.Text = "Pot. nominale"
        '
        'P04_Cont_Acqua
        '
        Me.P04_Cont_Acqua.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_Cont_Acqua.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_Cont_Acqua.Location = New System.Drawing.Point(12, 111)
        Me.P04_Cont_Acqua.Name = "P04_Cont_Acqua"
        Me.P04_Cont_Acqua.Size = New System.Drawing.Size(90, 24)
        Me.P04_Cont_Acqua.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_Cont_Acqua.TabIndex = 2
        Me.P04_Cont_Acqua.Text = "0"
        Me.P04_Cont_Acqua.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_Cont_Acqua.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_Cont_Acqua.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_Cont_Acqua.ValoreMaxValidazione = 0.0R
        Me.P04_Cont_Acqua.ValoreMinValidazione = 0.0R
        '
        'P04_Rif_Gen
        '
        Me.P04_Rif_Gen.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.P04_Rif_Gen.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.P04_Rif_Gen.IsReadonly = True
        Me.P04_Rif_Gen.Location = New System.Drawing.Point(12, 60)
        Me.P04_Rif_Gen.Name = "P04_Rif_Gen"
        Me.P04_Rif_Gen.ReadOnly = True
        Me.P04_Rif_Gen.Size = New System.Drawing.Size(491, 24)
        Me.P04_Rif_Gen.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_Rif_Gen.TabIndex = 0
        Me.P04_Rif_Gen.TabStop = False
        Me.P04_Rif_Gen.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_Rif_Gen.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testuale
        Me.P04_Rif_Gen.ValoreMaxValidazione = 0.0R
        Me.P04_Rif_Gen.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.BackColor = System.Drawing.Color.White
        Me.LogicalLabel10.Location = New System.Drawing.Point(12, 95)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(97, 13)
        Me.LogicalLabel10.TabIndex = 2
        Me.LogicalLabel10.Text = "Contenuto acqua"
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.BackColor = System.Drawing.Color.White
        Me.LogicalLabel11.Location = New System.Drawing.Point(270, 116)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(68, 13)
        Me.LogicalLabel11.TabIndex = 8
        Me.LogicalLabel11.Text = "Vaso di esp."
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.BackColor = System.Drawing.Color.White
        Me.LogicalLabel12.Location = New System.Drawing.Point(12, 44)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(110, 13)
        Me.LogicalLabel12.TabIndex = 0
        Me.LogicalLabel12.Text = "Rif. al generatore n°"
        '
        'ExpDispSicurezzaTemp
        '
        Me.ExpDispSicurezzaTemp.AutoSize = True
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.CtrTitolo7)
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.P04_sels_DSTValvComb)
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.LogicalLabel43)
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.P04_sels_DSTValvFlu)
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.LogicalLabel42)
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.P04_sels_DSTSistFlu)
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.LogicalLabel41)
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.LogicalLabel21)
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.P04_DSTtemp)
        Me.ExpDispSicurezzaTemp.Controls.Add(Me.LogicalLabel8)
        Me.ExpDispSicurezzaTemp.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpDispSicurezzaTemp.Location = New System.Drawing.Point(10, 2214)
        Me.ExpDispSicurezzaTemp.Name = "ExpDispSicurezzaTemp"
        Me.ExpDispSicurezzaTemp.Padding = New System.Windows.Forms.Padding(1, 1, 1, 10)
        Me.ExpDispSicurezzaTemp.Size = New System.Drawing.Size(837, 251)
        Me.ExpDispSicurezzaTemp.TabIndex = 6
        Me.ExpDispSicurezzaTemp.Text = "DISPOSITIVI DI SICUREZZA TEMPERATURA"
        '
        'CtrTitolo7
        '
        Me.CtrTitolo7.BackColor = System.Drawing.Color.White
        Me.CtrTitolo7.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo7.Location = New System.Drawing.Point(1, 1)
        Me.CtrTitolo7.Name = "CtrTitolo7"
        Me.CtrTitolo7.Size = New System.Drawing.Size(835, 36)
        Me.CtrTitolo7.TabIndex = 18
        Me.CtrTitolo7.Titolo = "INSTALLATORE"
        '
        'P04_sels_DSTValvComb
        '
        Me.P04_sels_DSTValvComb.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_DSTValvComb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_DSTValvComb.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_DSTValvComb.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_DSTValvComb.FormattingEnabled = True
        Me.P04_sels_DSTValvComb.ItemHeight = 19
        Me.P04_sels_DSTValvComb.Location = New System.Drawing.Point(13, 109)
        Me.P04_sels_DSTValvComb.Name = "P04_sels_DSTValvComb"
        Me.P04_sels_DSTValvComb.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_DSTValvComb.TabIndex = 57
        '
        'LogicalLabel43
        '
        Me.LogicalLabel43.AutoSize = True
        Me.LogicalLabel43.BackColor = System.Drawing.Color.White
        Me.LogicalLabel43.Location = New System.Drawing.Point(11, 93)
        Me.LogicalLabel43.Name = "LogicalLabel43"
        Me.LogicalLabel43.Size = New System.Drawing.Size(268, 13)
        Me.LogicalLabel43.TabIndex = 3
        Me.LogicalLabel43.Text = "Esiste la valvola di intecettazione del combustibile?"
        '
        'P04_sels_DSTValvFlu
        '
        Me.P04_sels_DSTValvFlu.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_DSTValvFlu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_DSTValvFlu.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_DSTValvFlu.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_DSTValvFlu.FormattingEnabled = True
        Me.P04_sels_DSTValvFlu.ItemHeight = 19
        Me.P04_sels_DSTValvFlu.Location = New System.Drawing.Point(13, 161)
        Me.P04_sels_DSTValvFlu.Name = "P04_sels_DSTValvFlu"
        Me.P04_sels_DSTValvFlu.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_DSTValvFlu.TabIndex = 58
        '
        'LogicalLabel42
        '
        Me.LogicalLabel42.AutoSize = True
        Me.LogicalLabel42.BackColor = System.Drawing.Color.White
        Me.LogicalLabel42.Location = New System.Drawing.Point(11, 147)
        Me.LogicalLabel42.Name = "LogicalLabel42"
        Me.LogicalLabel42.Size = New System.Drawing.Size(260, 13)
        Me.LogicalLabel42.TabIndex = 5
        Me.LogicalLabel42.Text = "Esiste la valvola di intecettazione fluido primario?"
        '
        'P04_sels_DSTSistFlu
        '
        Me.P04_sels_DSTSistFlu.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_sels_DSTSistFlu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_sels_DSTSistFlu.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_sels_DSTSistFlu.ForeColor = System.Drawing.Color.Black
        Me.P04_sels_DSTSistFlu.FormattingEnabled = True
        Me.P04_sels_DSTSistFlu.ItemHeight = 19
        Me.P04_sels_DSTSistFlu.Location = New System.Drawing.Point(13, 213)
        Me.P04_sels_DSTSistFlu.Name = "P04_sels_DSTSistFlu"
        Me.P04_sels_DSTSistFlu.Size = New System.Drawing.Size(60, 25)
        Me.P04_sels_DSTSistFlu.TabIndex = 59
        '
        'LogicalLabel41
        '
        Me.LogicalLabel41.AutoSize = True
        Me.LogicalLabel41.BackColor = System.Drawing.Color.White
        Me.LogicalLabel41.Location = New System.Drawing.Point(11, 199)
        Me.LogicalLabel41.Name = "LogicalLabel41"
        Me.LogicalLabel41.Size = New System.Drawing.Size(260, 13)
        Me.LogicalLabel41.TabIndex = 7
        Me.LogicalLabel41.Text = "Esiste il sistema di intecettazione fluido primario?"
        '
        'LogicalLabel21
        '
        Me.LogicalLabel21.AutoSize = True
        Me.LogicalLabel21.BackColor = System.Drawing.Color.White
        Me.LogicalLabel21.Location = New System.Drawing.Point(81, 63)
        Me.LogicalLabel21.Name = "LogicalLabel21"
        Me.LogicalLabel21.Size = New System.Drawing.Size(18, 13)
        Me.LogicalLabel21.TabIndex = 2
        Me.LogicalLabel21.Text = "°C"
        '
        'P04_DSTtemp
        '
        Me.P04_DSTtemp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_DSTtemp.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_DSTtemp.Location = New System.Drawing.Point(13, 57)
        Me.P04_DSTtemp.Name = "P04_DSTtemp"
        Me.P04_DSTtemp.Size = New System.Drawing.Size(60, 25)
        Me.P04_DSTtemp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.P04_DSTtemp.TabIndex = 56
        Me.P04_DSTtemp.Text = "0"
        Me.P04_DSTtemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_DSTtemp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Vuoto
        Me.P04_DSTtemp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.P04_DSTtemp.ValoreMaxValidazione = 0.0R
        Me.P04_DSTtemp.ValoreMinValidazione = 0.0R
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.BackColor = System.Drawing.Color.White
        Me.LogicalLabel8.Location = New System.Drawing.Point(11, 41)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(179, 13)
        Me.LogicalLabel8.TabIndex = 0
        Me.LogicalLabel8.Text = "Temperatura massima di progetto"
        '
        'ExpValvolaScaricoTermico
        '
        Me.ExpValvolaScaricoTermico.AutoSize = True
        Me.ExpValvolaScaricoTermico.Controls.Add(Me.CtrTitolo6)
        Me.ExpValvolaScaricoTermico.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpValvolaScaricoTermico.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpValvolaScaricoTermico.Location = New System.Drawing.Point(10, 1801)
        Me.ExpValvolaScaricoTermico.Name = "ExpValvolaScaricoTermico"
        Me.ExpValvolaScaricoTermico.Padding = New System.Windows.Forms.Padding(1, 1, 1, 10)
        Me.ExpValvolaScaricoTermico.Size = New System.Drawing.Size(837, 413)
        Me.ExpValvolaScaricoTermico.TabIndex = 5
        Me.ExpValvolaScaricoTermico.Text = "VALVOLA DI SCARICO TERMICO"
        '
        'CtrTitolo6
        '
        Me.CtrTitolo6.BackColor = System.Drawing.Color.White
        Me.CtrTitolo6.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo6.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo6.Location = New System.Drawing.Point(1, 1)
        Me.CtrTitolo6.Name = "CtrTitolo6"
        Me.CtrTitolo6.Size = New System.Drawing.Size(835, 36)
        Me.CtrTitolo6.TabIndex = 17
        Me.CtrTitolo6.Titolo = "INSTALLATORE"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PanelValvolaScaricoTermico, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelCalcoloValScaricoTer, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelValvolaScaricoTermico2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel7, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(835, 402)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'PanelValvolaScaricoTermico
        '
        Me.PanelValvolaScaricoTermico.AutoSize = True
        Me.PanelValvolaScaricoTermico.Controls.Add(Me.chkCalcoloScaricoTer)
        Me.PanelValvolaScaricoTermico.Controls.Add(Me.P04_VSCPortata)
        Me.PanelValvolaScaricoTermico.Controls.Add(Me.LogicalLabel19)
    End Sub
End Class
