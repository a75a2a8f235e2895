Partial Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me._Label1_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_40.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_40.Location = New System.Drawing.Point(226, 291)
        Me._Label1_40.Name = "_Label1_40"
        Me._Label1_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_40.Size = New System.Drawing.Size(56, 19)
        Me._Label1_40.TabIndex = 12
        Me._Label1_40.Text = "W/m² K"
        '
        'ButLucchetto2A
        '
        Me.ButLucchetto2A.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto2A.BackColor = System.Drawing.Color.White
        Me.ButLucchetto2A.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButLucchetto2A.Image = My.Resources.Resources.lock_16
        Me.ButLucchetto2A.Location = New System.Drawing.Point(418, 66)
        Me.ButLucchetto2A.Name = "ButLucchetto2A"
        Me.ButLucchetto2A.Size = New System.Drawing.Size(20, 20)
        Me.ButLucchetto2A.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButLucchetto2A.TabIndex = 11
        '
        'lblSpessoreDistanza10077
        '
        Me.lblSpessoreDistanza10077.AutoSize = True
        Me.lblSpessoreDistanza10077.BackColor = System.Drawing.Color.White
        Me.lblSpessoreDistanza10077.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpessoreDistanza10077.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSpessoreDistanza10077.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpessoreDistanza10077.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSpessoreDistanza10077.Location = New System.Drawing.Point(20, 259)
        Me.lblSpessoreDistanza10077.Name = "lblSpessoreDistanza10077"
        Me.lblSpessoreDistanza10077.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpessoreDistanza10077.Size = New System.Drawing.Size(132, 19)
        Me.lblSpessoreDistanza10077.TabIndex = 6
        Me.lblSpessoreDistanza10077.Text = "Spessore trasversale"
        '
        '_Label1_33
        '
        Me._Label1_33.AutoSize = True
        Me._Label1_33.BackColor = System.Drawing.Color.White
        Me._Label1_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_33.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_33.Location = New System.Drawing.Point(363, 67)
        Me._Label1_33.Name = "_Label1_33"
        Me._Label1_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_33.Size = New System.Drawing.Size(56, 19)
        Me._Label1_33.TabIndex = 10
        Me._Label1_33.Text = "W/m² K"
        '
        'txtUf
        '
        Me.txtUf.AcceptsReturn = True
        Me.txtUf.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtUf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUf.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtUf.ForeColor = System.Drawing.Color.Black
        Me.txtUf.IsReadonly = True
        Me.txtUf.Location = New System.Drawing.Point(163, 288)
        Me.txtUf.MaxLength = 0
        Me.txtUf.Name = "txtUf"
        Me.txtUf.ReadOnly = True
        Me.txtUf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUf.Size = New System.Drawing.Size(55, 25)
        Me.txtUf.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtUf.TabIndex = 11
        Me.txtUf.TabStop = False
        Me.txtUf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUf.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PerDifetto
        Me.txtUf.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimale
        Me.txtUf.ValoreMaxValidazione = CType(0, Double)
        Me.txtUf.ValoreMinValidazione = CType(0, Double)
        '
        'cmbSpessore_Telaio
        '
        Me.cmbSpessore_Telaio.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSpessore_Telaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpessore_Telaio.Enabled = False
        Me.cmbSpessore_Telaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbSpessore_Telaio.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessore_Telaio.ItemHeight = 19
        Me.cmbSpessore_Telaio.Location = New System.Drawing.Point(163, 255)
        Me.cmbSpessore_Telaio.Name = "cmbSpessore_Telaio"
        Me.cmbSpessore_Telaio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSpessore_Telaio.Size = New System.Drawing.Size(55, 25)
        Me.cmbSpessore_Telaio.TabIndex = 7
        '
        'txtEpsilon
        '
        Me.txtEpsilon.AcceptsReturn = True
        Me.txtEpsilon.BackColor = System.Drawing.Color.White
        Me.txtEpsilon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEpsilon.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtEpsilon.ForeColor = System.Drawing.Color.Black
        Me.txtEpsilon.Location = New System.Drawing.Point(163, 64)
        Me.txtEpsilon.MaxLength = 0
        Me.txtEpsilon.Name = "txtEpsilon"
        Me.txtEpsilon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEpsilon.Size = New System.Drawing.Size(55, 25)
        Me.txtEpsilon.TabIndex = 6
        Me.txtEpsilon.TabStop = False
        Me.txtEpsilon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PctEmissivita
        '
        Me.PctEmissivita.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PctEmissivita.Image = My.Resources.Resources.help_16
        Me.PctEmissivita.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PctEmissivita.Location = New System.Drawing.Point(229, 68)
        Me.PctEmissivita.Name = "PctEmissivita"
        Me.PctEmissivita.Size = New System.Drawing.Size(16, 16)
        Me.PctEmissivita.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PctEmissivita.TabIndex = 714
        Me.PctEmissivita.TabStop = False
        '
        'txtPsi_g
        '
        Me.txtPsi_g.AcceptsReturn = True
        Me.txtPsi_g.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtPsi_g.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPsi_g.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPsi_g.ForeColor = System.Drawing.Color.Black
        Me.txtPsi_g.IsReadonly = True
        Me.txtPsi_g.Location = New System.Drawing.Point(163, 191)
        Me.txtPsi_g.MaxLength = 0
        Me.txtPsi_g.Name = "txtPsi_g"
        Me.txtPsi_g.ReadOnly = True
        Me.txtPsi_g.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPsi_g.Size = New System.Drawing.Size(55, 25)
        Me.txtPsi_g.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtPsi_g.TabIndex = 9
        Me.txtPsi_g.TabStop = False
        Me.txtPsi_g.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPsi_g.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PerDifetto
        Me.txtPsi_g.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimale
        Me.txtPsi_g.ValoreMaxValidazione = CType(0, Double)
        Me.txtPsi_g.ValoreMinValidazione = CType(0, Double)
        '
        'pnlSchermature
        '
        Me.pnlSchermature.Controls.Add(Me.cmbTipoTenda)
        Me.pnlSchermature.Controls.Add(Me.lblTipoTenda)
        Me.pnlSchermature.Controls.Add(Me.cmbPosizioneSchermatura)
        Me.pnlSchermature.Controls.Add(Me.cmbTrasmissione)
        Me.pnlSchermature.Controls.Add(Me.lblTrasmissione)
        Me.pnlSchermature.Controls.Add(Me.lblTitoloApporti)
        Me.pnlSchermature.Controls.Add(Me.cmbTrasparenza)
        Me.pnlSchermature.Controls.Add(Me.Label121)
        Me.pnlSchermature.Controls.Add(Me.cmbColore)
        Me.pnlSchermature.Controls.Add(Me.lblColore)
        Me.pnlSchermature.Controls.Add(Me.cmbPosizioneTenda)
        Me.pnlSchermature.Controls.Add(Me.lblPosizione)
        Me.pnlSchermature.Controls.Add(Me.butRimuoviChiusura)
        Me.pnlSchermature.Controls.Add(Me.lblSchermatura)
        Me.pnlSchermature.Controls.Add(Me.cmbPermeabilita)
        Me.pnlSchermature.Controls.Add(Me.cmbTipoSchermaturaSolare)
        Me.pnlSchermature.Controls.Add(Me.butRimuoviSchermatura)
        Me.pnlSchermature.Controls.Add(Me.cmbTipoTapparella)
        Me.pnlSchermature.Controls.Add(Me.lblTipologia)
        Me.pnlSchermature.Controls.Add(Me.chkSenzaSchermatureMobili)
        Me.pnlSchermature.Controls.Add(Me.chkSenzaChiusureOscuranti)
        Me.pnlSchermature.Controls.Add(Me.lblPermeabilita)
        Me.pnlSchermature.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSchermature.Location = New System.Drawing.Point(1, 159)
        Me.pnlSchermature.Name = "pnlSchermature"
        Me.pnlSchermature.Size = New System.Drawing.Size(486, 258)
        Me.pnlSchermature.TabIndex = 5
        '
        'cmbTipoTenda
        '
        Me.cmbTipoTenda.DisplayMember = "Text"
        Me.cmbTipoTenda.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoTenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoTenda.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoTenda.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoTenda.FormattingEnabled = True
        Me.cmbTipoTenda.ItemHeight = 19
        Me.cmbTipoTenda.Location = New System.Drawing.Point(163, 65)
        Me.cmbTipoTenda.Name = "cmbTipoTenda"
        Me.cmbTipoTenda.Size = New System.Drawing.Size(266, 25)
        Me.cmbTipoTenda.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoTenda.TabIndex = 24
        '
        'lblTipoTenda
        '
        Me.lblTipoTenda.AutoSize = True
        Me.lblTipoTenda.BackColor = System.Drawing.Color.White
        Me.lblTipoTenda.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipoTenda.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTipoTenda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipoTenda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipoTenda.Location = New System.Drawing.Point(21, 69)
        Me.lblTipoTenda.Name = "lblTipoTenda"
        Me.lblTipoTenda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipoTenda.Size = New System.Drawing.Size(74, 19)
        Me.lblTipoTenda.TabIndex = 23
        Me.lblTipoTenda.Text = "Tipo tenda"
        '
        'cmbPosizioneSchermatura
        '
        Me.cmbPosizioneSchermatura.DisplayMember = "Text"
        Me.cmbPosizioneSchermatura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneSchermatura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneSchermatura.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbPosizioneSchermatura.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneSchermatura.FormattingEnabled = True
        Me.cmbPosizioneSchermatura.ItemHeight = 19
        Me.cmbPosizioneSchermatura.Location = New System.Drawing.Point(163, 158)
        Me.cmbPosizioneSchermatura.Name = "cmbPosizioneSchermatura"
        Me.cmbPosizioneSchermatura.Size = New System.Drawing.Size(266, 25)
        Me.cmbPosizioneSchermatura.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneSchermatura.TabIndex = 22
        '
        'cmbTrasmissione
        '
        Me.cmbTrasmissione.DisplayMember = "Text"
        Me.cmbTrasmissione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTrasmissione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrasmissione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTrasmissione.ForeColor = System.Drawing.Color.Black
        Me.cmbTrasmissione.FormattingEnabled = True
        Me.cmbTrasmissione.ItemHeight = 19
        Me.cmbTrasmissione.Location = New System.Drawing.Point(163, 220)
        Me.cmbTrasmissione.Name = "cmbTrasmissione"
        Me.cmbTrasmissione.Size = New System.Drawing.Size(266, 25)
        Me.cmbTrasmissione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTrasmissione.TabIndex = 21
        '
        'lblTrasmissione
        '
        Me.lblTrasmissione.AutoSize = True
        Me.lblTrasmissione.BackColor = System.Drawing.Color.White
        Me.lblTrasmissione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrasmissione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTrasmissione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrasmissione.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTrasmissione.Location = New System.Drawing.Point(21, 223)
        Me.lblTrasmissione.Name = "lblTrasmissione"
        Me.lblTrasmissione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrasmissione.Size = New System.Drawing.Size(86, 19)
        Me.lblTrasmissione.TabIndex = 20
        Me.lblTrasmissione.Text = "Trasmissione"
        '
        'lblTitoloApporti
        '
        Me.lblTitoloApporti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitoloApporti.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitoloApporti.Location = New System.Drawing.Point(10, 6)
        Me.lblTitoloApporti.Name = "lblTitoloApporti"
        Me.lblTitoloApporti.Size = New System.Drawing.Size(278, 23)
        Me.lblTitoloApporti.TabIndex = 19
        Me.lblTitoloApporti.Text = "Apporti solari e chiusure"
        '
        'cmbTrasparenza
        '
        Me.cmbTrasparenza.DisplayMember = "Text"
        Me.cmbTrasparenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTrasparenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrasparenza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTrasparenza.ForeColor = System.Drawing.Color.Black
        Me.cmbTrasparenza.FormattingEnabled = True
        Me.cmbTrasparenza.ItemHeight = 19
        Me.cmbTrasparenza.Location = New System.Drawing.Point(163, 220)
        Me.cmbTrasparenza.Name = "cmbTrasparenza"
        Me.cmbTrasparenza.Size = New System.Drawing.Size(266, 25)
        Me.cmbTrasparenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTrasparenza.TabIndex = 18
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.BackColor = System.Drawing.Color.White
        Me.Label121.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label121.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label121.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label121.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label121.Location = New System.Drawing.Point(21, 223)
        Me.Label121.Name = "Label121"
        Me.Label121.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label121.Size = New System.Drawing.Size(81, 19)
        Me.Label121.TabIndex = 17
        Me.Label121.Text = "Trasparenza"
        '
        'cmbColore
        '
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        Me.cmbColore.ItemHeight = 19
        Me.cmbColore.Location = New System.Drawing.Point(163, 189)
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Size = New System.Drawing.Size(266, 25)
        Me.cmbColore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbColore.TabIndex = 16
        '
        'lblColore
        '
        Me.lblColore.AutoSize = True
        Me.lblColore.BackColor = System.Drawing.Color.White
        Me.lblColore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblColore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblColore.Location = New System.Drawing.Point(21, 192)
        Me.lblColore.Name = "lblColore"
        Me.lblColore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColore.Size = New System.Drawing.Size(49, 19)
        Me.lblColore.TabIndex = 15
        Me.lblColore.Text = "Colore"
        '
        'cmbPosizioneTenda
        '
        Me.cmbPosizioneTenda.DisplayMember = "Text"
        Me.cmbPosizioneTenda.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneTenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneTenda.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbPosizioneTenda.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneTenda.FormattingEnabled = True
        Me.cmbPosizioneTenda.ItemHeight = 19
        Me.cmbPosizioneTenda.Location = New System.Drawing.Point(163, 158)
        Me.cmbPosizioneTenda.Name = "cmbPosizioneTenda"
        Me.cmbPosizioneTenda.Size = New System.Drawing.Size(266, 25)
        Me.cmbPosizioneTenda.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneTenda.TabIndex = 14
        '
        'lblPosizione
        '
        Me.lblPosizione.AutoSize = True
        Me.lblPosizione.BackColor = System.Drawing.Color.White
        Me.lblPosizione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPosizione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPosizione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosizione.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPosizione.Location = New System.Drawing.Point(21, 161)
        Me.lblPosizione.Name = "lblPosizione"
        Me.lblPosizione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPosizione.Size = New System.Drawing.Size(65, 19)
        Me.lblPosizione.TabIndex = 13
        Me.lblPosizione.Text = "Posizione"
        '
        'butRimuoviChiusura
        '
        Me.butRimuoviChiusura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butRimuoviChiusura.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.butRimuoviChiusura.Image = My.Resources.Resources.elimina_16
        Me.butRimuoviChiusura.Location = New System.Drawing.Point(434, 98)
        Me.butRimuoviChiusura.Name = "butRimuoviChiusura"
        Me.butRimuoviChiusura.Size = New System.Drawing.Size(21, 21)
        Me.butRimuoviChiusura.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.butRimuoviChiusura.TabIndex = 11
        Me.butRimuoviChiusura.Visible = False
        '
        'lblSchermatura
        '
        Me.lblSchermatura.AutoSize = True
        Me.lblSchermatura.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSchermatura.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSchermatura.Location = New System.Drawing.Point(21, 38)
        Me.lblSchermatura.Name = "lblSchermatura"
        Me.lblSchermatura.Size = New System.Drawing.Size(86, 19)
        Me.lblSchermatura.TabIndex = 0
        Me.lblSchermatura.Text = "Schermatura"
        '
        'cmbTipoSchermaturaSolare
        '
        Me.cmbTipoSchermaturaSolare.DisplayMember = "Text"
        Me.cmbTipoSchermaturaSolare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSchermaturaSolare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSchermaturaSolare.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoSchermaturaSolare.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSchermaturaSolare.FormattingEnabled = True
        Me.cmbTipoSchermaturaSolare.ItemHeight = 19
        Me.cmbTipoSchermaturaSolare.Location = New System.Drawing.Point(163, 34)
        Me.cmbTipoSchermaturaSolare.Name = "cmbTipoSchermaturaSolare"
        Me.cmbTipoSchermaturaSolare.Size = New System.Drawing.Size(266, 25)
        Me.cmbTipoSchermaturaSolare.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoSchermaturaSolare.TabIndex = 1
        '
        'butRimuoviSchermatura
        '
        Me.butRimuoviSchermatura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butRimuoviSchermatura.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.butRimuoviSchermatura.Image = My.Resources.Resources.elimina_16
        Me.butRimuoviSchermatura.Location = New System.Drawing.Point(434, 36)
        Me.butRimuoviSchermatura.Name = "butRimuoviSchermatura"
        Me.butRimuoviSchermatura.Size = New System.Drawing.Size(21, 21)
        Me.butRimuoviSchermatura.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.butRimuoviSchermatura.TabIndex = 12
        Me.butRimuoviSchermatura.Visible = False
        '
        'chkSenzaSchermatureMobili
        '
        Me.chkSenzaSchermatureMobili.AutoSize = True
        Me.chkSenzaSchermatureMobili.BackColor = System.Drawing.Color.White
        Me.chkSenzaSchermatureMobili.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSenzaSchermatureMobili.Location = New System.Drawing.Point(277, 38)
        Me.chkSenzaSchermatureMobili.Name = "chkSenzaSchermatureMobili"
        Me.chkSenzaSchermatureMobili.Size = New System.Drawing.Size(147, 17)
        Me.chkSenzaSchermatureMobili.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSenzaSchermatureMobili.TabIndex = 10
        Me.chkSenzaSchermatureMobili.Text = "Senza schermature mobili"
        Me.chkSenzaSchermatureMobili.Visible = False
        '
        'LinkLabel16
        '
        Me.LinkLabel16.AutoSize = True
        Me.LinkLabel16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel16.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel16.Location = New System.Drawing.Point(9, 9)
        Me.LinkLabel16.Name = "LinkLabel16"
        Me.LinkLabel16.Size = New System.Drawing.Size(114, 19)
        Me.LinkLabel16.TabIndex = 25
        Me.LinkLabel16.TabStop = True
        Me.LinkLabel16.Text = "Opzioni avanzate"
        '
        'lblDistanziatore
        '
        Me.lblDistanziatore.AutoSize = True
        Me.lblDistanziatore.BackColor = System.Drawing.Color.White
        Me.lblDistanziatore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDistanziatore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblDistanziatore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDistanziatore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDistanziatore.Location = New System.Drawing.Point(22, 133)
        Me.lblDistanziatore.Name = "lblDistanziatore"
        Me.lblDistanziatore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDistanziatore.Size = New System.Drawing.Size(89, 19)
        Me.lblDistanziatore.TabIndex = 4
        Me.lblDistanziatore.Text = "Distanziatore"
        '
        'cmbDistanziatore_Vetro
        '
        Me.cmbDistanziatore_Vetro.DisplayMember = "Text"
        Me.cmbDistanziatore_Vetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDistanziatore_Vetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDistanziatore_Vetro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDistanziatore_Vetro.ForeColor = System.Drawing.Color.Black
        Me.cmbDistanziatore_Vetro.FormattingEnabled = True
        Me.cmbDistanziatore_Vetro.ItemHeight = 19
        Me.cmbDistanziatore_Vetro.Location = New System.Drawing.Point(163, 130)
        Me.cmbDistanziatore_Vetro.Name = "cmbDistanziatore_Vetro"
        Me.cmbDistanziatore_Vetro.Size = New System.Drawing.Size(266, 25)
        Me.cmbDistanziatore_Vetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbDistanziatore_Vetro.TabIndex = 5
        '
        'lblTipoTelaio
        '
        Me.lblTipoTelaio.AutoSize = True
        Me.lblTipoTelaio.BackColor = System.Drawing.Color.White
        Me.lblTipoTelaio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipoTelaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTipoTelaio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipoTelaio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTipoTelaio.Location = New System.Drawing.Point(21, 102)
        Me.lblTipoTelaio.Name = "lblTipoTelaio"
        Me.lblTipoTelaio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipoTelaio.Size = New System.Drawing.Size(72, 19)
        Me.lblTipoTelaio.TabIndex = 4
        Me.lblTipoTelaio.Text = "Tipo telaio"
        '
        'PanelForme
        '
        Me.PanelForme.BackColor = System.Drawing.Color.White
        Me.PanelForme.Controls.Add(Me.LabelX1)
        Me.PanelForme.Controls.Add(Me.ButRettangolo)
        Me.PanelForme.Controls.Add(Me.ButTrapezioSimm)
        Me.PanelForme.Controls.Add(Me.ButTrapezio)
        Me.PanelForme.Controls.Add(Me.Label69)
        Me.PanelForme.Controls.Add(Me.cmbTipoGeometria)
        Me.PanelForme.Controls.Add(Me.ButTriangolo)
        Me.PanelForme.Controls.Add(Me.ButPoligono)
        Me.PanelForme.Controls.Add(Me.ButValoriUtente)
        Me.PanelForme.Controls.Add(Me.ButCerchio)
        Me.PanelForme.Controls.Add(Me.ButArcoTriangolare)
        Me.PanelForme.Controls.Add(Me.ButEllisse)
        Me.PanelForme.Controls.Add(Me.ButOvale)
        Me.PanelForme.Controls.Add(Me.ButArcoSestoRibassato)
        Me.PanelForme.Controls.Add(Me.ButArcoATuttoSesto)
        Me.PanelForme.Controls.Add(Me.ButArcoSestoAcuto)
        Me.PanelForme.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelForme.Location = New System.Drawing.Point(1, 41)
        Me.PanelForme.Name = "PanelForme"
        Me.PanelForme.Size = New System.Drawing.Size(486, 77)
        Me.PanelForme.TabIndex = 1
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(13, 6)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(456, 23)
        Me.LabelX1.TabIndex = 15
        Me.LabelX1.Text = "Forma e dimensione"
        '
        'ButRettangolo
        '
        Me.ButRettangolo.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButRettangolo.BackColor = System.Drawing.Color.White
        Me.ButRettangolo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButRettangolo.FocusCuesEnabled = False
        Me.ButRettangolo.HoverImage = My.Resources.Resources.serr_quadrato_on
        Me.ButRettangolo.Image = My.Resources.Resources.serr_quadrato_off
        Me.ButRettangolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButRettangolo.Location = New System.Drawing.Point(25, 35)
        Me.ButRettangolo.Name = "ButRettangolo"
        Me.ButRettangolo.Size = New System.Drawing.Size(30, 30)
        Me.ButRettangolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButRettangolo.TabIndex = 2
        Me.ButRettangolo.Tag = "0"
        '
        'ButTrapezioSimm
        '
        Me.ButTrapezioSimm.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButTrapezioSimm.BackColor = System.Drawing.Color.White
        Me.ButTrapezioSimm.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButTrapezioSimm.FocusCuesEnabled = False
        Me.ButTrapezioSimm.HoverImage = My.Resources.Resources.serr_trapezioSimm_on
        Me.ButTrapezioSimm.Image = My.Resources.Resources.serr_trapezioSimm_off
        Me.ButTrapezioSimm.Location = New System.Drawing.Point(63, 35)
        Me.ButTrapezioSimm.Name = "ButTrapezioSimm"
        Me.ButTrapezioSimm.Size = New System.Drawing.Size(30, 30)
        Me.ButTrapezioSimm.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButTrapezioSimm.TabIndex = 3
        Me.ButTrapezioSimm.Tag = "1"
        '
        'ButTrapezio
        '
        Me.ButTrapezio.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButTrapezio.BackColor = System.Drawing.Color.White
        Me.ButTrapezio.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButTrapezio.FocusCuesEnabled = False
        Me.ButTrapezio.HoverImage = My.Resources.Resources.serr_trapezio_on
        Me.ButTrapezio.Image = My.Resources.Resources.serr_trapezio_off
        Me.ButTrapezio.Location = New System.Drawing.Point(101, 35)
        Me.ButTrapezio.Name = "ButTrapezio"
        Me.ButTrapezio.Size = New System.Drawing.Size(30, 30)
        Me.ButTrapezio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButTrapezio.TabIndex = 4
        Me.ButTrapezio.Tag = "2"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.BackColor = System.Drawing.Color.White
        Me.Label69.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label69.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label69.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label69.Location = New System.Drawing.Point(224, 82)
        Me.Label69.Name = "Label69"
        Me.Label69.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label69.Size = New System.Drawing.Size(39, 13)
        Me.Label69.TabIndex = 0
        Me.Label69.Text = "Forma"
        Me.Label69.Visible = False
        '
        'cmbTipoGeometria
        '
        Me.cmbTipoGeometria.DisplayMember = "Text"
        Me.cmbTipoGeometria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeometria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeometria.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeometria.FormattingEnabled = True
        Me.cmbTipoGeometria.ItemHeight = 16
        Me.cmbTipoGeometria.Location = New System.Drawing.Point(266, 76)
        Me.cmbTipoGeometria.Name = "cmbTipoGeometria"
        Me.cmbTipoGeometria.Size = New System.Drawing.Size(200, 22)
        Me.cmbTipoGeometria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoGeometria.TabIndex = 1
        Me.cmbTipoGeometria.Visible = False
        '
        'ButTriangolo
        '
        Me.ButTriangolo.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButTriangolo.BackColor = System.Drawing.Color.White
        Me.ButTriangolo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButTriangolo.FocusCuesEnabled = False
        Me.ButTriangolo.HoverImage = My.Resources.Resources.serr_triangolo_on
        Me.ButTriangolo.Image = My.Resources.Resources.serr_triangolo_off
        Me.ButTriangolo.Location = New System.Drawing.Point(139, 33)
        Me.ButTriangolo.Name = "ButTriangolo"
        Me.ButTriangolo.Size = New System.Drawing.Size(30, 32)
        Me.ButTriangolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButTriangolo.TabIndex = 5
        Me.ButTriangolo.Tag = "3"
        '
        'ButPoligono
        '
        Me.ButPoligono.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButPoligono.BackColor = System.Drawing.Color.White
        Me.ButPoligono.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButPoligono.FocusCuesEnabled = False
        Me.ButPoligono.HoverImage = My.Resources.Resources.serr_poligonale_on
        Me.ButPoligono.Image = My.Resources.Resources.serr_poligonale_off
        Me.ButPoligono.Location = New System.Drawing.Point(215, 35)
        Me.ButPoligono.Name = "ButPoligono"
        Me.ButPoligono.Size = New System.Drawing.Size(30, 30)
        Me.ButPoligono.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButPoligono.TabIndex = 7
        Me.ButPoligono.Tag = "4"
        '
        'ButValoriUtente
        '
        Me.ButValoriUtente.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButValoriUtente.BackColor = System.Drawing.Color.White
        Me.ButValoriUtente.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButValoriUtente.FocusCuesEnabled = False
        Me.ButValoriUtente.HoverImage = My.Resources.Resources.serr_utente_off
        Me.ButValoriUtente.Image = My.Resources.Resources.serr_utente_off
        Me.ButValoriUtente.Location = New System.Drawing.Point(443, 35)
        Me.ButValoriUtente.Name = "ButValoriUtente"
        Me.ButValoriUtente.Size = New System.Drawing.Size(32, 30)
        Me.ButValoriUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButValoriUtente.TabIndex = 14
        Me.ButValoriUtente.Tag = "12"
        '
        'ButCerchio
        '
        Me.ButCerchio.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButCerchio.BackColor = System.Drawing.Color.White
        Me.ButCerchio.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButCerchio.FocusCuesEnabled = False
        Me.ButCerchio.HoverImage = My.Resources.Resources.serr_cerchio_on
        Me.ButCerchio.Image = My.Resources.Resources.serr_cerchio_off
        Me.ButCerchio.Location = New System.Drawing.Point(253, 35)
        Me.ButCerchio.Name = "ButCerchio"
        Me.ButCerchio.Size = New System.Drawing.Size(30, 30)
        Me.ButCerchio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButCerchio.TabIndex = 8
        Me.ButCerchio.Tag = "5"
        '
        'ButArcoTriangolare
        '
        Me.ButArcoTriangolare.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButArcoTriangolare.BackColor = System.Drawing.Color.White
        Me.ButArcoTriangolare.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButArcoTriangolare.FocusCuesEnabled = False
        Me.ButArcoTriangolare.HoverImage = My.Resources.Resources.serr_arciTriangolare_on
        Me.ButArcoTriangolare.Image = My.Resources.Resources.serr_arciTriangolare_off
        Me.ButArcoTriangolare.Location = New System.Drawing.Point(177, 35)
        Me.ButArcoTriangolare.Name = "ButArcoTriangolare"
        Me.ButArcoTriangolare.Size = New System.Drawing.Size(30, 30)
        Me.ButArcoTriangolare.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButArcoTriangolare.TabIndex = 6
        Me.ButArcoTriangolare.Tag = "11"
        '
        'ButEllisse
        '
        Me.ButEllisse.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButEllisse.BackColor = System.Drawing.Color.White
        Me.ButEllisse.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButEllisse.FocusCuesEnabled = False
        Me.ButEllisse.HoverImage = My.Resources.Resources.serr_ellisse_on
        Me.ButEllisse.Image = My.Resources.Resources.serr_ellisse_off
        Me.ButEllisse.Location = New System.Drawing.Point(291, 35)
        Me.ButEllisse.Name = "ButEllisse"
        Me.ButEllisse.Size = New System.Drawing.Size(30, 30)
        Me.ButEllisse.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButEllisse.TabIndex = 9
        Me.ButEllisse.Tag = "6"
        '
        'ButOvale
        '
        Me.ButOvale.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButOvale.BackColor = System.Drawing.Color.White
        Me.ButOvale.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButOvale.FocusCuesEnabled = False
        Me.ButOvale.HoverImage = My.Resources.Resources.serr_ovale_on
        Me.ButOvale.Image = My.Resources.Resources.serr_ovale_off
        Me.ButOvale.Location = New System.Drawing.Point(329, 35)
        Me.ButOvale.Name = "ButOvale"
        Me.ButOvale.Size = New System.Drawing.Size(30, 30)
        Me.ButOvale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButOvale.TabIndex = 10
        Me.ButOvale.Tag = "7"
        '
        'ButArcoSestoRibassato
        '
        Me.ButArcoSestoRibassato.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButArcoSestoRibassato.BackColor = System.Drawing.Color.White
        Me.ButArcoSestoRibassato.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButArcoSestoRibassato.HoverImage = My.Resources.Resources._12_finestra
        Me.ButArcoSestoRibassato.Image = My.Resources.Resources._12_finestra_o
        Me.ButArcoSestoRibassato.Location = New System.Drawing.Point(325, 3)
        Me.ButArcoSestoRibassato.Name = "ButArcoSestoRibassato"
        Me.ButArcoSestoRibassato.Size = New System.Drawing.Size(82, 26)
        Me.ButArcoSestoRibassato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButArcoSestoRibassato.TabIndex = 13
        Me.ButArcoSestoRibassato.Tag = "10"
        Me.ButArcoSestoRibassato.Visible = False
        '
        'ButArcoATuttoSesto
        '
        Me.ButArcoATuttoSesto.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButArcoATuttoSesto.BackColor = System.Drawing.Color.White
        Me.ButArcoATuttoSesto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButArcoATuttoSesto.FocusCuesEnabled = False
        Me.ButArcoATuttoSesto.HoverImage = My.Resources.Resources.serr_arco_on
        Me.ButArcoATuttoSesto.Image = My.Resources.Resources.serr_arco_off
        Me.ButArcoATuttoSesto.Location = New System.Drawing.Point(367, 35)
        Me.ButArcoATuttoSesto.Name = "ButArcoATuttoSesto"
        Me.ButArcoATuttoSesto.Size = New System.Drawing.Size(30, 30)
        Me.ButArcoATuttoSesto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButArcoATuttoSesto.TabIndex = 11
        Me.ButArcoATuttoSesto.Tag = "8"
        '
        'ButArcoSestoAcuto
        '
        Me.ButArcoSestoAcuto.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ButArcoSestoAcuto.BackColor = System.Drawing.Color.White
        Me.ButArcoSestoAcuto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButArcoSestoAcuto.FocusCuesEnabled = False
        Me.ButArcoSestoAcuto.HoverImage = My.Resources.Resources.serr_arcoAcuto_on
        Me.ButArcoSestoAcuto.Image = My.Resources.Resources.serr_arcoAcuto_off
        Me.ButArcoSestoAcuto.Location = New System.Drawing.Point(405, 35)
        Me.ButArcoSestoAcuto.Name = "ButArcoSestoAcuto"
        Me.ButArcoSestoAcuto.Size = New System.Drawing.Size(30, 30)
        Me.ButArcoSestoAcuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButArcoSestoAcuto.TabIndex = 12
        Me.ButArcoSestoAcuto.Tag = "9"
        '
        'cmbTipo_Telaio
        '
        Me.cmbTipo_Telaio.DisplayMember = "Text"
        Me.cmbTipo_Telaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo_Telaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo_Telaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipo_Telaio.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo_Telaio.FormattingEnabled = True
        Me.cmbTipo_Telaio.ItemHeight = 19
        Me.cmbTipo_Telaio.Location = New System.Drawing.Point(163, 99)
        Me.cmbTipo_Telaio.Name = "cmbTipo_Telaio"
        Me.cmbTipo_Telaio.Size = New System.Drawing.Size(266, 25)
        Me.cmbTipo_Telaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipo_Telaio.TabIndex = 5
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.tblBottoni)
        Me.PanelBottom.Controls.Add(Me.Cancel_Button)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 715)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(1045, 49)
        Me.PanelBottom.TabIndex = 184
        '
        'tblBottoni
        '
        Me.tblBottoni.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblBottoni.AutoSize = True
        Me.tblBottoni.BackColor = System.Drawing.Color.White
        Me.tblBottoni.ColumnCount = 2
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.tblBottoni.Controls.Add(Me.OK_Button, 0, 0)
        Me.tblBottoni.Location = New System.Drawing.Point(964, 8)
        Me.tblBottoni.Name = "tblBottoni"
        Me.tblBottoni.RowCount = 1
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblBottoni.Size = New System.Drawing.Size(73, 29)
        Me.tblBottoni.TabIndex = 176
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "&OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cancel_Button.Location = New System.Drawing.Point(891, 13)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annulla"
        Me.Cancel_Button.Visible = False
        '
        'cmbMaterialeTelaio_Telaio
        '
        Me.cmbMaterialeTelaio_Telaio.DisplayMember = "Text"
        Me.cmbMaterialeTelaio_Telaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaterialeTelaio_Telaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterialeTelaio_Telaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbMaterialeTelaio_Telaio.ForeColor = System.Drawing.Color.Black
        Me.cmbMaterialeTelaio_Telaio.FormattingEnabled = True
        Me.cmbMaterialeTelaio_Telaio.ItemHeight = 19
        Me.cmbMaterialeTelaio_Telaio.Location = New System.Drawing.Point(163, 68)
        Me.cmbMaterialeTelaio_Telaio.Name = "cmbMaterialeTelaio_Telaio"
        Me.cmbMaterialeTelaio_Telaio.Size = New System.Drawing.Size(266, 25)
        Me.cmbMaterialeTelaio_Telaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMaterialeTelaio_Telaio.TabIndex = 3
        '
        'lblMaterialeTelaio
        '
        Me.lblMaterialeTelaio.AutoSize = True
        Me.lblMaterialeTelaio.BackColor = System.Drawing.Color.White
        Me.lblMaterialeTelaio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaterialeTelaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblMaterialeTelaio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaterialeTelaio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaterialeTelaio.Location = New System.Drawing.Point(21, 71)
        Me.lblMaterialeTelaio.Name = "lblMaterialeTelaio"
        Me.lblMaterialeTelaio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaterialeTelaio.Size = New System.Drawing.Size(125, 19)
        Me.lblMaterialeTelaio.TabIndex = 2
        Me.lblMaterialeTelaio.Text = "Materiale del telaio"
        '
        'PanelDrawVetroTelaio
        '
        Me.PanelDrawVetroTelaio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDrawVetroTelaio.Location = New System.Drawing.Point(525, 10)
        Me.PanelDrawVetroTelaio.Name = "PanelDrawVetroTelaio"
        Me.PanelDrawVetroTelaio.Size = New System.Drawing.Size(510, 572)
        Me.PanelDrawVetroTelaio.TabIndex = 721
        '
        'PanelDatiVetroTelaio
        '
        Me.PanelDatiVetroTelaio.AutoScroll = True
        Me.PanelDatiVetroTelaio.Controls.Add(Me.ExpPanelOpAvanzate)
        Me.PanelDatiVetroTelaio.Controls.Add(Me.pnlLinkOpzioni)
        Me.PanelDatiVetroTelaio.Controls.Add(Me.ExpPanelResistenzaTermica)
        Me.PanelDatiVetroTelaio.Controls.Add(Me.pnlSchermature)
        Me.PanelDatiVetroTelaio.Controls.Add(Me.Panel3)
        Me.PanelDatiVetroTelaio.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelDatiVetroTelaio.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.PanelDatiVetroTelaio.Location = New System.Drawing.Point(10, 10)
        Me.PanelDatiVetroTelaio.Name = "PanelDatiVetroTelaio"
        Me.PanelDatiVetroTelaio.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelDatiVetroTelaio.Size = New System.Drawing.Size(505, 572)
        Me.PanelDatiVetroTelaio.TabIndex = 720
        '
        'pnlLinkOpzioni
        '
        Me.pnlLinkOpzioni.Controls.Add(Me.LinkLabel16)
        Me.pnlLinkOpzioni.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLinkOpzioni.Location = New System.Drawing.Point(1, 608)
        Me.pnlLinkOpzioni.Name = "pnlLinkOpzioni"
        Me.pnlLinkOpzioni.Size = New System.Drawing.Size(486, 34)
        Me.pnlLinkOpzioni.TabIndex = 761
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.lblTitoloVetroTelaio)
        Me.Panel3.Controls.Add(Me.butNuovoVetro)
        Me.Panel3.Controls.Add(Me.lblTipoTelaio)
        Me.Panel3.Controls.Add(Me.lblStruttura)
        Me.Panel3.Controls.Add(Me.cmbNomeOpaca_Vetro)
        Me.Panel3.Controls.Add(Me.ButtonX2)
        Me.Panel3.Controls.Add(Me.butCercaVetro)
        Me.Panel3.Controls.Add(Me.lblDistanziatore)
        Me.Panel3.Controls.Add(Me.lblMaterialeTelaio)
        Me.Panel3.Controls.Add(Me.cmbTipo_Telaio)
        Me.Panel3.Controls.Add(Me.cmbDistanziatore_Vetro)
        Me.Panel3.Controls.Add(Me.cmbMaterialeTelaio_Telaio)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(486, 158)
        Me.Panel3.TabIndex = 12
        '
        'lblTitoloVetroTelaio
        '
        Me.lblTitoloVetroTelaio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitoloVetroTelaio.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitoloVetroTelaio.Location = New System.Drawing.Point(10, 9)
        Me.lblTitoloVetroTelaio.Name = "lblTitoloVetroTelaio"
        Me.lblTitoloVetroTelaio.Size = New System.Drawing.Size(400, 23)
        Me.lblTitoloVetroTelaio.TabIndex = 20
        Me.lblTitoloVetroTelaio.Text = "Vetro e telaio"
        '
        'butNuovoVetro
        '
        Me.butNuovoVetro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butNuovoVetro.BackColor = System.Drawing.Color.White
        Me.butNuovoVetro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.butNuovoVetro.Image = My.Resources.Resources.aggiungi_map16
        Me.butNuovoVetro.Location = New System.Drawing.Point(431, 39)
        Me.butNuovoVetro.Margin = New System.Windows.Forms.Padding(0)
        Me.butNuovoVetro.Name = "butNuovoVetro"
        Me.butNuovoVetro.Size = New System.Drawing.Size(18, 21)
        Me.butNuovoVetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.butNuovoVetro.TabIndex = 2
        Me.butNuovoVetro.Tooltip = "Aggiungi un nuovo vetro"
        '
        'lblStruttura
        '
        Me.lblStruttura.AutoSize = True
        Me.lblStruttura.BackColor = System.Drawing.Color.White
        Me.lblStruttura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStruttura.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblStruttura.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub
End Class
