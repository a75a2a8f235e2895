Partial Class ctrGEN_Combustione
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_Combustione))
        resources.ApplyResources(Me.Label181, "Label181")
        Me.Label181.BackColor = System.Drawing.Color.Transparent
        Me.Label181.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label181.ForeColor = System.Drawing.Color.Black
        Me.Label181.Name = "Label181"
        resources.ApplyResources(Me.Label182, "Label182")
        Me.Label182.BackColor = System.Drawing.Color.Transparent
        Me.Label182.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label182.ForeColor = System.Drawing.Color.Black
        Me.Label182.Name = "Label182"
        resources.ApplyResources(Me.Label183, "Label183")
        Me.Label183.BackColor = System.Drawing.Color.Transparent
        Me.Label183.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label183.ForeColor = System.Drawing.Color.Black
        Me.Label183.Name = "Label183"
        Me.txtEta_gn_Pint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtEta_gn_Pint, "txtEta_gn_Pint")
        Me.txtEta_gn_Pint.Name = "txtEta_gn_Pint"
        Me.txtEta_gn_Pint.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtEta_gn_Pint.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtEta_gn_Pint.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtEta_gn_Pint.ValoreMaxValidazione = 0.0R
        Me.txtEta_gn_Pint.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label184, "Label184")
        Me.Label184.Name = "Label184"
        resources.ApplyResources(Me.Label185, "Label185")
        Me.Label185.Name = "Label185"
        Me.txtFi_gn_Pint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtFi_gn_Pint, "txtFi_gn_Pint")
        Me.txtFi_gn_Pint.Name = "txtFi_gn_Pint"
        Me.txtFi_gn_Pint.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtFi_gn_Pint.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtFi_gn_Pint.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtFi_gn_Pint.ValoreMaxValidazione = 0.0R
        Me.txtFi_gn_Pint.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label186, "Label186")
        Me.Label186.Name = "Label186"
        resources.ApplyResources(Me.PanelPotenzaCaricoNullo, "PanelPotenzaCaricoNullo")
        Me.PanelPotenzaCaricoNullo.BackColor = System.Drawing.Color.White
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.chkImponi_Teta_a_gn)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label201)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label196)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label199)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label200)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.txtTeta_a_gn)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.cmbUbicazioneGeneratore)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label42)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label43)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label79)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.txtW_aux_Po)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label213)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label195)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label197)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.txtb_gn)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label198)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label194)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label211)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label212)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label214)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.txtFi_gn_l_Po)
        Me.PanelPotenzaCaricoNullo.Controls.Add(Me.Label215)
        Me.PanelPotenzaCaricoNullo.Name = "PanelPotenzaCaricoNullo"
        resources.ApplyResources(Me.chkImponi_Teta_a_gn, "chkImponi_Teta_a_gn")
        Me.chkImponi_Teta_a_gn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkImponi_Teta_a_gn.Name = "chkImponi_Teta_a_gn"
        Me.chkImponi_Teta_a_gn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label201, "Label201")
        Me.Label201.Name = "Label201"
        resources.ApplyResources(Me.Label196, "Label196")
        Me.Label196.BackColor = System.Drawing.Color.Transparent
        Me.Label196.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label196.ForeColor = System.Drawing.Color.Black
        Me.Label196.Name = "Label196"
        resources.ApplyResources(Me.Label199, "Label199")
        Me.Label199.BackColor = System.Drawing.Color.Transparent
        Me.Label199.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label199.ForeColor = System.Drawing.Color.Black
        Me.Label199.Name = "Label199"
        resources.ApplyResources(Me.Label200, "Label200")
        Me.Label200.Name = "Label200"
        Me.txtTeta_a_gn.AcceptsReturn = True
        Me.txtTeta_a_gn.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtTeta_a_gn, "txtTeta_a_gn")
        Me.txtTeta_a_gn.Name = "txtTeta_a_gn"
        Me.txtTeta_a_gn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtTeta_a_gn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtTeta_a_gn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtTeta_a_gn.ValoreMaxValidazione = 0.0R
        Me.txtTeta_a_gn.ValoreMinValidazione = 0.0R
        Me.cmbUbicazioneGeneratore.DisplayMember = "Text"
        Me.cmbUbicazioneGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUbicazioneGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUbicazioneGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbUbicazioneGeneratore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUbicazioneGeneratore, "cmbUbicazioneGeneratore")
        Me.cmbUbicazioneGeneratore.Name = "cmbUbicazioneGeneratore"
        Me.cmbUbicazioneGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Name = "Label43"
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Name = "Label79"
        Me.txtW_aux_Po.AcceptsTab = True
        Me.txtW_aux_Po.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtW_aux_Po, "txtW_aux_Po")
        Me.txtW_aux_Po.Name = "txtW_aux_Po"
        Me.txtW_aux_Po.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtW_aux_Po.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtW_aux_Po.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtW_aux_Po.ValoreMaxValidazione = 0.0R
        Me.txtW_aux_Po.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label213, "Label213")
        Me.Label213.Name = "Label213"
        resources.ApplyResources(Me.Label195, "Label195")
        Me.Label195.BackColor = System.Drawing.Color.Transparent
        Me.Label195.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label195.ForeColor = System.Drawing.Color.Black
        Me.Label195.Name = "Label195"
        resources.ApplyResources(Me.Label197, "Label197")
        Me.Label197.BackColor = System.Drawing.Color.Transparent
        Me.Label197.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label197.ForeColor = System.Drawing.Color.Black
        Me.Label197.Name = "Label197"
        Me.txtb_gn.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtb_gn.IsReadonly = True
        resources.ApplyResources(Me.txtb_gn, "txtb_gn")
        Me.txtb_gn.Name = "txtb_gn"
        Me.txtb_gn.ReadOnly = True
        Me.txtb_gn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtb_gn.TabStop = False
        Me.txtb_gn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtb_gn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtb_gn.ValoreMaxValidazione = 0.0R
        Me.txtb_gn.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label198, "Label198")
        Me.Label198.Name = "Label198"
        resources.ApplyResources(Me.Label194, "Label194")
        Me.Label194.Name = "Label194"
        resources.ApplyResources(Me.Label211, "Label211")
        Me.Label211.BackColor = System.Drawing.Color.Transparent
        Me.Label211.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label211.ForeColor = System.Drawing.Color.Black
        Me.Label211.Name = "Label211"
        resources.ApplyResources(Me.Label212, "Label212")
        Me.Label212.BackColor = System.Drawing.Color.Transparent
        Me.Label212.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label212.ForeColor = System.Drawing.Color.Black
        Me.Label212.Name = "Label212"
        resources.ApplyResources(Me.Label214, "Label214")
        Me.Label214.Name = "Label214"
        Me.txtFi_gn_l_Po.AcceptsReturn = True
        Me.txtFi_gn_l_Po.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtFi_gn_l_Po, "txtFi_gn_l_Po")
        Me.txtFi_gn_l_Po.Name = "txtFi_gn_l_Po"
        Me.txtFi_gn_l_Po.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtFi_gn_l_Po.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtFi_gn_l_Po.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtFi_gn_l_Po.ValoreMaxValidazione = 0.0R
        Me.txtFi_gn_l_Po.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label215, "Label215")
        Me.Label215.Name = "Label215"
        resources.ApplyResources(Me.PanelCheckGen, "PanelCheckGen")
        Me.PanelCheckGen.Controls.Add(Me.cmbSempAtmoAriaSoff)
        Me.PanelCheckGen.Controls.Add(Me.Label24)
        Me.PanelCheckGen.Controls.Add(Me.chkGenUnaStella)
        Me.PanelCheckGen.Controls.Add(Me.chkGenPrima1996)
        Me.PanelCheckGen.Controls.Add(Me.Label204)
        Me.PanelCheckGen.Name = "PanelCheckGen"
        Me.cmbSempAtmoAriaSoff.DisplayMember = "Text"
        Me.cmbSempAtmoAriaSoff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSempAtmoAriaSoff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSempAtmoAriaSoff.ForeColor = System.Drawing.Color.Black
        Me.cmbSempAtmoAriaSoff.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSempAtmoAriaSoff, "cmbSempAtmoAriaSoff")
        Me.cmbSempAtmoAriaSoff.Name = "cmbSempAtmoAriaSoff"
        Me.cmbSempAtmoAriaSoff.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Name = "Label24"
        resources.ApplyResources(Me.chkGenUnaStella, "chkGenUnaStella")
        Me.chkGenUnaStella.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGenUnaStella.Name = "chkGenUnaStella"
        Me.chkGenUnaStella.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.chkGenPrima1996, "chkGenPrima1996")
        Me.chkGenPrima1996.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGenPrima1996.Name = "chkGenPrima1996"
        Me.chkGenPrima1996.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label204, "Label204")
        Me.Label204.Name = "Label204"
        resources.ApplyResources(Me.PanelF7, "PanelF7")
        Me.PanelF7.Controls.Add(Me.cmbSaltoTermicoF7)
        Me.PanelF7.Controls.Add(Me.cmbF7)
        Me.PanelF7.Controls.Add(Me.Label206)
        Me.PanelF7.Controls.Add(Me.Label113)
        Me.PanelF7.Controls.Add(Me.Label112)
        Me.PanelF7.Name = "PanelF7"
        Me.cmbSaltoTermicoF7.DisplayMember = "Text"
        Me.cmbSaltoTermicoF7.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSaltoTermicoF7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSaltoTermicoF7.ForeColor = System.Drawing.Color.Black
        Me.cmbSaltoTermicoF7.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSaltoTermicoF7, "cmbSaltoTermicoF7")
        Me.cmbSaltoTermicoF7.Name = "cmbSaltoTermicoF7"
        Me.cmbSaltoTermicoF7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbF7.DisplayMember = "Text"
        Me.cmbF7.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbF7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF7.ForeColor = System.Drawing.Color.Black
        Me.cmbF7.FormattingEnabled = True
        resources.ApplyResources(Me.cmbF7, "cmbF7")
        Me.cmbF7.Name = "cmbF7"
        Me.cmbF7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label206, "Label206")
        Me.Label206.Name = "Label206"
        resources.ApplyResources(Me.Label113, "Label113")
        Me.Label113.Name = "Label113"
        resources.ApplyResources(Me.Label112, "Label112")
        Me.Label112.Name = "Label112"
        resources.ApplyResources(Me.PanelF4, "PanelF4")
        Me.PanelF4.Controls.Add(Me.cmbF4)
        Me.PanelF4.Controls.Add(Me.Label110)
        Me.PanelF4.Name = "PanelF4"
        Me.cmbF4.DisplayMember = "Text"
        Me.cmbF4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbF4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF4.ForeColor = System.Drawing.Color.Black
        Me.cmbF4.FormattingEnabled = True
        resources.ApplyResources(Me.cmbF4, "cmbF4")
        Me.cmbF4.Name = "cmbF4"
        Me.cmbF4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label110, "Label110")
        Me.Label110.Name = "Label110"
        resources.ApplyResources(Me.PanelF3_F6, "PanelF3_F6")
        Me.PanelF3_F6.Controls.Add(Me.cmbF3_F6)
        Me.PanelF3_F6.Controls.Add(Me.Label109)
        Me.PanelF3_F6.Name = "PanelF3_F6"
        Me.cmbF3_F6.DisplayMember = "Text"
        Me.cmbF3_F6.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbF3_F6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF3_F6.ForeColor = System.Drawing.Color.Black
        Me.cmbF3_F6.FormattingEnabled = True
        resources.ApplyResources(Me.cmbF3_F6, "cmbF3_F6")
        Me.cmbF3_F6.Name = "cmbF3_F6"
        Me.cmbF3_F6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label109, "Label109")
        Me.Label109.Name = "Label109"
        resources.ApplyResources(Me.PanelF2, "PanelF2")
        Me.PanelF2.Controls.Add(Me.cmbF2)
        Me.PanelF2.Controls.Add(Me.Label108)
        Me.PanelF2.Name = "PanelF2"
        Me.cmbF2.DisplayMember = "Text"
        Me.cmbF2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbF2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbF2.ForeColor = System.Drawing.Color.Black
        Me.cmbF2.FormattingEnabled = True
        resources.ApplyResources(Me.cmbF2, "cmbF2")
        Me.cmbF2.Name = "cmbF2"
        Me.cmbF2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.Name = "Label108"
        resources.ApplyResources(Me.chkF2, "chkF2")
        Me.chkF2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkF2.Name = "chkF2"
        Me.chkF2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label205, "Label205")
        Me.Label205.Name = "Label205"
        resources.ApplyResources(Me.Label163, "Label163")
        Me.Label163.Name = "Label163"
        resources.ApplyResources(Me.Label162, "Label162")
        Me.Label162.Name = "Label162"
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.Name = "Label89"
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label90.ForeColor = System.Drawing.Color.Black
        Me.Label90.Name = "Label90"
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label85.ForeColor = System.Drawing.Color.Black
        Me.Label85.Name = "Label85"
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Name = "Label86"
        Me.txtB3_tetaagntest.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtB3_tetaagntest, "txtB3_tetaagntest")
        Me.txtB3_tetaagntest.Name = "txtB3_tetaagntest"
        Me.txtB3_tetaagntest.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_tetaagntest.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtB3_tetaagntest.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_tetaagntest.ValoreMaxValidazione = 0.0R
        Me.txtB3_tetaagntest.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        Me.txtB3_tetagnwtest.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtB3_tetagnwtest, "txtB3_tetagnwtest")
        Me.txtB3_tetagnwtest.Name = "txtB3_tetagnwtest"
        Me.txtB3_tetagnwtest.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_tetagnwtest.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtB3_tetagnwtest.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_tetagnwtest.ValoreMaxValidazione = 0.0R
        Me.txtB3_tetagnwtest.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        resources.ApplyResources(Me.PanelPerdite, "PanelPerdite")
        Me.PanelPerdite.BackColor = System.Drawing.Color.White
        Me.PanelPerdite.Controls.Add(Me.Label89)
        Me.PanelPerdite.Controls.Add(Me.Label163)
        Me.PanelPerdite.Controls.Add(Me.Label90)
        Me.PanelPerdite.Controls.Add(Me.Label85)
        Me.PanelPerdite.Controls.Add(Me.cmbB3_B15)
        Me.PanelPerdite.Controls.Add(Me.Label86)
        Me.PanelPerdite.Controls.Add(Me.Label162)
        Me.PanelPerdite.Controls.Add(Me.cmbB3_B14)
        Me.PanelPerdite.Controls.Add(Me.Label70)
        Me.PanelPerdite.Controls.Add(Me.cmbB3_B16)
        Me.PanelPerdite.Controls.Add(Me.Label28)
        Me.PanelPerdite.Controls.Add(Me.cmbB3_B17)
        Me.PanelPerdite.Controls.Add(Me.cmbB3_B13)
        Me.PanelPerdite.Controls.Add(Me.cmbB3_B12)
        Me.PanelPerdite.Controls.Add(Me.txtB3_tetaagntest)
        Me.PanelPerdite.Controls.Add(Me.Label16)
        Me.PanelPerdite.Controls.Add(Me.Label117)
        Me.PanelPerdite.Controls.Add(Me.txtB3_tetagnwtest)
        Me.PanelPerdite.Controls.Add(Me.txtB3_PchonMin)
        Me.PanelPerdite.Controls.Add(Me.Label118)
        Me.PanelPerdite.Controls.Add(Me.Label119)
        Me.PanelPerdite.Controls.Add(Me.Label102)
        Me.PanelPerdite.Controls.Add(Me.Label9)
        Me.PanelPerdite.Controls.Add(Me.Label62)
        Me.PanelPerdite.Controls.Add(Me.Label82)
        Me.PanelPerdite.Controls.Add(Me.Label84)
        Me.PanelPerdite.Controls.Add(Me.Label14)
        Me.PanelPerdite.Controls.Add(Me.txtB3_pchon)
        Me.PanelPerdite.Controls.Add(Me.Label15)
        Me.PanelPerdite.Controls.Add(Me.Label25)
        Me.PanelPerdite.Controls.Add(Me.Label31)
        Me.PanelPerdite.Controls.Add(Me.Label83)
        Me.PanelPerdite.Controls.Add(Me.Label71)
        Me.PanelPerdite.Controls.Add(Me.Label91)
        Me.PanelPerdite.Controls.Add(Me.txtB3_pgnenv)
        Me.PanelPerdite.Controls.Add(Me.Label63)
        Me.PanelPerdite.Controls.Add(Me.txtB3_Pchoff)
        Me.PanelPerdite.Controls.Add(Me.Label32)
        Me.PanelPerdite.Controls.Add(Me.Label13)
        Me.PanelPerdite.Name = "PanelPerdite"
        Me.cmbB3_B15.DisplayMember = "Text"
        Me.cmbB3_B15.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B15.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B15.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B15, "cmbB3_B15")
        Me.cmbB3_B15.Name = "cmbB3_B15"
        Me.cmbB3_B15.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbB3_B14.DisplayMember = "Text"
        Me.cmbB3_B14.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B14.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B14.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B14, "cmbB3_B14")
        Me.cmbB3_B14.Name = "cmbB3_B14"
        Me.cmbB3_B14.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbB3_B16.DisplayMember = "Text"
        Me.cmbB3_B16.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B16.DropDownWidth = 750
        Me.cmbB3_B16.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B16.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B16, "cmbB3_B16")
        Me.cmbB3_B16.Name = "cmbB3_B16"
        Me.cmbB3_B16.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbB3_B17.DisplayMember = "Text"
        Me.cmbB3_B17.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B17.DropDownWidth = 750
        Me.cmbB3_B17.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B17.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B17, "cmbB3_B17")
        Me.cmbB3_B17.Name = "cmbB3_B17"
        Me.cmbB3_B17.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbB3_B13.DisplayMember = "Text"
        Me.cmbB3_B13.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B13.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B13.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B13, "cmbB3_B13")
        Me.cmbB3_B13.Name = "cmbB3_B13"
        Me.cmbB3_B13.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbB3_B12.DisplayMember = "Text"
        Me.cmbB3_B12.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B12.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B12.FormattingEnabled = True
        resources.ApplyResources(Me.cmbB3_B12, "cmbB3_B12")
        Me.cmbB3_B12.Name = "cmbB3_B12"
        Me.cmbB3_B12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label117.ForeColor = System.Drawing.Color.Black
        Me.Label117.Name = "Label117"
        Me.txtB3_PchonMin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtB3_PchonMin, "txtB3_PchonMin")
        Me.txtB3_PchonMin.Name = "txtB3_PchonMin"
        Me.txtB3_PchonMin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_PchonMin.Tag = "-1"
        Me.txtB3_PchonMin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtB3_PchonMin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_PchonMin.ValoreMaxValidazione = 0.0R
        Me.txtB3_PchonMin.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label118, "Label118")
        Me.Label118.BackColor = System.Drawing.Color.Transparent
        Me.Label118.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label118.ForeColor = System.Drawing.Color.Black
        Me.Label118.Name = "Label118"
        resources.ApplyResources(Me.Label119, "Label119")
        Me.Label119.Name = "Label119"
        resources.ApplyResources(Me.Label102, "Label102")
        Me.Label102.Name = "Label102"
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Name = "Label62"
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        Me.txtB3_pchon.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtB3_pchon, "txtB3_pchon")
        Me.txtB3_pchon.Name = "txtB3_pchon"
        Me.txtB3_pchon.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_pchon.Tag = "-1"
        Me.txtB3_pchon.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtB3_pchon.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_pchon.ValoreMaxValidazione = 0.0R
        Me.txtB3_pchon.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.Name = "Label83"
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        Me.txtB3_pgnenv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtB3_pgnenv, "txtB3_pgnenv")
        Me.txtB3_pgnenv.Name = "txtB3_pgnenv"
        Me.txtB3_pgnenv.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_pgnenv.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtB3_pgnenv.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_pgnenv.ValoreMaxValidazione = 0.0R
        Me.txtB3_pgnenv.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Name = "Label63"
        Me.txtB3_Pchoff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtB3_Pchoff, "txtB3_Pchoff")
        Me.txtB3_Pchoff.Name = "txtB3_Pchoff"
        Me.txtB3_Pchoff.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_Pchoff.Tag = "-1"
        Me.txtB3_Pchoff.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtB3_Pchoff.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_Pchoff.ValoreMaxValidazione = 0.0R
        Me.txtB3_Pchoff.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        Me.lockPn.BackColor = System.Drawing.Color.Transparent
        Me.lockPn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lockPn.CheckBoxImageChecked = CType(resources.GetObject("lockPn.CheckBoxImageChecked"), System.Drawing.Image)
        Me.lockPn.CheckBoxImageUnChecked = CType(resources.GetObject("lockPn.CheckBoxImageUnChecked"), System.Drawing.Image)
        Me.lockPn.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.lockPn, "lockPn")
        Me.lockPn.Name = "lockPn"
        Me.lockPn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lockPn.TextVisible = False
        Me.ToolTip1.SetToolTip(Me.lockPn, resources.GetString("lockPn.ToolTip"))
        resources.ApplyResources(Me.SuperTooltip1, "SuperTooltip1")
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.ExpandablePanelArchivio.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelArchivio, "ExpandablePanelArchivio")
        Me.ExpandablePanelArchivio.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelArchivio.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelArchivio.Controls.Add(Me.FrameTACS_B2_B3)
        Me.ExpandablePanelArchivio.Controls.Add(Me.FrameTMandata_Ritorno)
        Me.ExpandablePanelArchivio.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelArchivio.ExpandOnTitleClick = True
        Me.ExpandablePanelArchivio.Name = "ExpandablePanelArchivio"
        Me.ExpandablePanelArchivio.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelArchivio.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelArchivio.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelArchivio.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelArchivio.Style.GradientAngle = 90
        Me.ExpandablePanelArchivio.TitleHeight = 20
        Me.ExpandablePanelArchivio.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelArchivio.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelArchivio.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelArchivio.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelArchivio.TitleStyle.GradientAngle = 90
        resources.ApplyResources(Me.lblTITOLO, "lblTITOLO")
        Me.lblTITOLO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTITOLO.ForeColor = System.Drawing.Color.Gray
        Me.lblTITOLO.Image = My.Resources.Resources.giu_16
        Me.lblTITOLO.Name = "lblTITOLO"
        Me.ExpandablePanelCaratteristicheGenerali.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelCaratteristicheGenerali, "ExpandablePanelCaratteristicheGenerali")
        Me.ExpandablePanelCaratteristicheGenerali.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCaratteristicheGenerali.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCaratteristicheGenerali.Controls.Add(Me.PanelNome)
        Me.ExpandablePanelCaratteristicheGenerali.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCaratteristicheGenerali.ExpandOnTitleClick = True
        Me.ExpandablePanelCaratteristicheGenerali.Name = "ExpandablePanelCaratteristicheGenerali"
        Me.ExpandablePanelCaratteristicheGenerali.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCaratteristicheGenerali.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCaratteristicheGenerali.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCaratteristicheGenerali.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCaratteristicheGenerali.Style.GradientAngle = 90
        Me.ExpandablePanelCaratteristicheGenerali.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCaratteristicheGenerali.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCaratteristicheGenerali.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCaratteristicheGenerali.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelCaratteristicheGenerali.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCaratteristicheGenerali.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelDettagliTecnici.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelDettagliTecnici, "ExpandablePanelDettagliTecnici")
        Me.ExpandablePanelDettagliTecnici.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDettagliTecnici.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDettagliTecnici.Controls.Add(Me.FrameSemplificato)
        Me.ExpandablePanelDettagliTecnici.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDettagliTecnici.ExpandOnTitleClick = True
        Me.ExpandablePanelDettagliTecnici.Name = "ExpandablePanelDettagliTecnici"
        Me.ExpandablePanelDettagliTecnici.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDettagliTecnici.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelDettagliTecnici.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDettagliTecnici.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDettagliTecnici.Style.GradientAngle = 90
        Me.ExpandablePanelDettagliTecnici.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDettagliTecnici.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelDettagliTecnici.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDettagliTecnici.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelDettagliTecnici.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDettagliTecnici.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelPotenzeAusiliari.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelPotenzeAusiliari, "ExpandablePanelPotenzeAusiliari")
        Me.ExpandablePanelPotenzeAusiliari.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPotenzeAusiliari.Controls.Add(Me.tblPotenzeAusiliari)
        Me.ExpandablePanelPotenzeAusiliari.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPotenzeAusiliari.ExpandOnTitleClick = True
        Me.ExpandablePanelPotenzeAusiliari.Name = "ExpandablePanelPotenzeAusiliari"
        Me.ExpandablePanelPotenzeAusiliari.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenzeAusiliari.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanelPotenzeAusiliari.Style.BackColor2.Color = System.Drawing.Color.White
        Me.ExpandablePanelPotenzeAusiliari.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPotenzeAusiliari.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPotenzeAusiliari.Style.GradientAngle = 90
        Me.ExpandablePanelPotenzeAusiliari.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenzeAusiliari.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelPotenzeAusiliari.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPotenzeAusiliari.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelPotenzeAusiliari.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPotenzeAusiliari.TitleStyle.GradientAngle = 90
        resources.ApplyResources(Me.tblPotenzeAusiliari, "tblPotenzeAusiliari")
        Me.tblPotenzeAusiliari.BackColor = System.Drawing.Color.White
        Me.tblPotenzeAusiliari.Controls.Add(Me.PanelPnFocolare, 0, 1)
        Me.tblPotenzeAusiliari.Controls.Add(Me.PanelPotenzeAusiliariHW, 0, 0)
        Me.tblPotenzeAusiliari.Controls.Add(Me.PanelPnMinFocolare, 0, 2)
        Me.tblPotenzeAusiliari.Controls.Add(Me.PanelPnRifFocolare, 0, 3)
        Me.tblPotenzeAusiliari.Controls.Add(Me.PanelPotenzeAusiliari, 0, 6)
        Me.tblPotenzeAusiliari.Controls.Add(Me.PanelPotenzeAusiliariWbrmin, 0, 5)
        Me.tblPotenzeAusiliari.Controls.Add(Me.PanelPotenzeAusiliariWbr, 0, 4)
        Me.tblPotenzeAusiliari.Name = "tblPotenzeAusiliari"
        resources.ApplyResources(Me.PanelPnFocolare, "PanelPnFocolare")
        Me.PanelPnFocolare.Controls.Add(Me.Label4)
        Me.PanelPnFocolare.Controls.Add(Me.lockB3_ficn)
        Me.PanelPnFocolare.Controls.Add(Me.txtB3_ficn)
        Me.PanelPnFocolare.Controls.Add(Me.Label34)
        Me.PanelPnFocolare.Controls.Add(Me.Label30)
        Me.PanelPnFocolare.Controls.Add(Me.Label6)
        Me.PanelPnFocolare.Controls.Add(Me.txtB3_ficnW)
        Me.PanelPnFocolare.Name = "PanelPnFocolare"
        resources.ApplyResources(Me.PanelPotenzeAusiliariHW, "PanelPotenzeAusiliariHW")
        Me.PanelPotenzeAusiliariHW.BackColor = System.Drawing.Color.White
        Me.PanelPotenzeAusiliariHW.Controls.Add(Me.Label1)
        Me.PanelPotenzeAusiliariHW.Controls.Add(Me.Label2)
        Me.PanelPotenzeAusiliariHW.Name = "PanelPotenzeAusiliariHW"
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        resources.ApplyResources(Me.PanelPnMinFocolare, "PanelPnMinFocolare")
        Me.PanelPnMinFocolare.Controls.Add(Me.txtB3_ficnmin)
        Me.PanelPnMinFocolare.Controls.Add(Me.txtB3_ficnminW)
        Me.PanelPnMinFocolare.Controls.Add(Me.Label104)
        Me.PanelPnMinFocolare.Controls.Add(Me.Label107)
        Me.PanelPnMinFocolare.Controls.Add(Me.Label105)
        Me.PanelPnMinFocolare.Controls.Add(Me.Label106)
        Me.PanelPnMinFocolare.Name = "PanelPnMinFocolare"
        resources.ApplyResources(Me.PanelPnRifFocolare, "PanelPnRifFocolare")
        Me.PanelPnRifFocolare.Controls.Add(Me.txtB3_firef)
        Me.PanelPnRifFocolare.Controls.Add(Me.Label66)
        Me.PanelPnRifFocolare.Controls.Add(Me.Label37)
        Me.PanelPnRifFocolare.Controls.Add(Me.Label67)
        Me.PanelPnRifFocolare.Controls.Add(Me.Label29)
        Me.PanelPnRifFocolare.Controls.Add(Me.txtB3_firefW)
        Me.PanelPnRifFocolare.Name = "PanelPnRifFocolare"
        resources.ApplyResources(Me.PanelPotenzeAusiliariWbrmin, "PanelPotenzeAusiliariWbrmin")
        Me.PanelPotenzeAusiliariWbrmin.Controls.Add(Me.txtB3_wbrmin)
        Me.PanelPotenzeAusiliariWbrmin.Controls.Add(Me.Label115)
        Me.PanelPotenzeAusiliariWbrmin.Controls.Add(Me.Label94)
        Me.PanelPotenzeAusiliariWbrmin.Controls.Add(Me.Label103)
        Me.PanelPotenzeAusiliariWbrmin.Controls.Add(Me.Label143)
        Me.PanelPotenzeAusiliariWbrmin.Name = "PanelPotenzeAusiliariWbrmin"
        resources.ApplyResources(Me.PanelPotenzeAusiliariWbr, "PanelPotenzeAusiliariWbr")
        Me.PanelPotenzeAusiliariWbr.Controls.Add(Me.cmbB3_Wbr_min)
        Me.PanelPotenzeAusiliariWbr.Controls.Add(Me.cmbB3_B18)
        Me.PanelPotenzeAusiliariWbr.Controls.Add(Me.Label65)
        Me.PanelPotenzeAusiliariWbr.Controls.Add(Me.Label188)
        Me.PanelPotenzeAusiliariWbr.Controls.Add(Me.txtB3_wbr)
        Me.PanelPotenzeAusiliariWbr.Controls.Add(Me.Label173)
        Me.PanelPotenzeAusiliariWbr.Controls.Add(Me.Label73)
        Me.PanelPotenzeAusiliariWbr.Controls.Add(Me.Label72)
        Me.PanelPotenzeAusiliariWbr.Controls.Add(Me.Label142)
        Me.PanelPotenzeAusiliariWbr.Name = "PanelPotenzeAusiliariWbr"
        Me.ExpandablePanelRendimentiCondensazione.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelRendimentiCondensazione, "ExpandablePanelRendimentiCondensazione")
        Me.ExpandablePanelRendimentiCondensazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRendimentiCondensazione.Controls.Add(Me.PanelCondensazione)
        Me.ExpandablePanelRendimentiCondensazione.Controls.Add(Me.PanelCondensazioneEtaS)
        Me.ExpandablePanelRendimentiCondensazione.Controls.Add(Me.PanelCondensazioneRendimenti)
        Me.ExpandablePanelRendimentiCondensazione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRendimentiCondensazione.ExpandOnTitleClick = True
        Me.ExpandablePanelRendimentiCondensazione.Name = "ExpandablePanelRendimentiCondensazione"
        Me.ExpandablePanelRendimentiCondensazione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRendimentiCondensazione.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanelRendimentiCondensazione.Style.BackColor2.Color = System.Drawing.Color.White
        Me.ExpandablePanelRendimentiCondensazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRendimentiCondensazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRendimentiCondensazione.Style.GradientAngle = 90
        Me.ExpandablePanelRendimentiCondensazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRendimentiCondensazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelRendimentiCondensazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRendimentiCondensazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelRendimentiCondensazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRendimentiCondensazione.TitleStyle.GradientAngle = 90
        resources.ApplyResources(Me.PanelCondensazioneEtaS, "PanelCondensazioneEtaS")
        Me.PanelCondensazioneEtaS.BackColor = System.Drawing.Color.White
        Me.PanelCondensazioneEtaS.Controls.Add(Me.Label46)
        Me.PanelCondensazioneEtaS.Controls.Add(Me.Label51)
        Me.PanelCondensazioneEtaS.Controls.Add(Me.Label54)
        Me.PanelCondensazioneEtaS.Controls.Add(Me.txtB3_EtaS)
        Me.PanelCondensazioneEtaS.Name = "PanelCondensazioneEtaS"
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Name = "Label51"
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Name = "Label54"
        Me.txtB3_EtaS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtB3_EtaS, "txtB3_EtaS")
        Me.txtB3_EtaS.Name = "txtB3_EtaS"
        Me.txtB3_EtaS.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_EtaS.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaMatematico
        Me.txtB3_EtaS.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_EtaS.ValoreMaxValidazione = 0.0R
        Me.txtB3_EtaS.ValoreMinValidazione = 0.0R
        Me.ExpandablePanelPotenzaNominale.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelPotenzaNominale, "ExpandablePanelPotenzaNominale")
        Me.ExpandablePanelPotenzaNominale.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPotenzaNominale.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPotenzaNominale.Controls.Add(Me.PanelPotenzaNominale)
        Me.ExpandablePanelPotenzaNominale.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPotenzaNominale.Expanded = False
        Me.ExpandablePanelPotenzaNominale.ExpandedBounds = New System.Drawing.Rectangle(0, 361, 880, 26)
        Me.ExpandablePanelPotenzaNominale.ExpandOnTitleClick = True
        Me.ExpandablePanelPotenzaNominale.Name = "ExpandablePanelPotenzaNominale"
        Me.ExpandablePanelPotenzaNominale.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenzaNominale.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelPotenzaNominale.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPotenzaNominale.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPotenzaNominale.Style.GradientAngle = 90
        Me.ExpandablePanelPotenzaNominale.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenzaNominale.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelPotenzaNominale.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPotenzaNominale.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelPotenzaNominale.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPotenzaNominale.TitleStyle.GradientAngle = 90
        resources.ApplyResources(Me.PanelPotenzaNominale, "PanelPotenzaNominale")
        Me.PanelPotenzaNominale.BackColor = System.Drawing.Color.White
    End Sub
End Class
