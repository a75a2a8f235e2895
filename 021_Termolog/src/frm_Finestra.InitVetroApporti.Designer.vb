Partial Class frm_Finestra
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in PROGETTAZIONE WINDOWS FORM.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Finestra))
        Me.ExpPanelTrasmittanzaLineica.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelTrasmittanzaLineica.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelTrasmittanzaLineica.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelTrasmittanzaLineica.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelTrasmittanzaLineica.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelTrasmittanzaLineica.TitleStyle.GradientAngle = 90
        Me.ButLucchetto2B.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto2B.BackColor = System.Drawing.Color.White
        Me.ButLucchetto2B.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        resources.ApplyResources(Me.ButLucchetto2B, "ButLucchetto2B")
        Me.ButLucchetto2B.Image = My.Resources.Resources.lock_16
        Me.ButLucchetto2B.Name = "ButLucchetto2B"
        Me.ButLucchetto2B.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me._Label1_41, "_Label1_41")
        Me._Label1_41.BackColor = System.Drawing.Color.White
        Me._Label1_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_41.Name = "_Label1_41"
        resources.ApplyResources(Me._Label1_26, "_Label1_26")
        Me._Label1_26.BackColor = System.Drawing.Color.White
        Me._Label1_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_26.Name = "_Label1_26"
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        Me.txtPsi_g.AcceptsReturn = True
        Me.txtPsi_g.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtPsi_g.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtPsi_g, "txtPsi_g")
        Me.txtPsi_g.ForeColor = System.Drawing.Color.Black
        Me.txtPsi_g.IsReadonly = True
        Me.txtPsi_g.Name = "txtPsi_g"
        Me.txtPsi_g.ReadOnly = True
        Me.txtPsi_g.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtPsi_g.TabStop = False
        Me.txtPsi_g.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtPsi_g.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPsi_g.ValoreMaxValidazione = 0.0R
        Me.txtPsi_g.ValoreMinValidazione = 0.0R
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Name = "Label21"
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Name = "Label18"
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Name = "Label26"
        Me.cmbProprieta_Vetro.DisplayMember = "Text"
        Me.cmbProprieta_Vetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbProprieta_Vetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProprieta_Vetro.DropDownWidth = 600
        resources.ApplyResources(Me.cmbProprieta_Vetro, "cmbProprieta_Vetro")
        Me.cmbProprieta_Vetro.ForeColor = System.Drawing.Color.Black
        Me.cmbProprieta_Vetro.FormattingEnabled = True
        Me.cmbProprieta_Vetro.Name = "cmbProprieta_Vetro"
        Me.cmbProprieta_Vetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbMaterialeTelaio_Vetro.DisplayMember = "Text"
        Me.cmbMaterialeTelaio_Vetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaterialeTelaio_Vetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbMaterialeTelaio_Vetro, "cmbMaterialeTelaio_Vetro")
        Me.cmbMaterialeTelaio_Vetro.ForeColor = System.Drawing.Color.Black
        Me.cmbMaterialeTelaio_Vetro.FormattingEnabled = True
        Me.cmbMaterialeTelaio_Vetro.Name = "cmbMaterialeTelaio_Vetro"
        Me.cmbMaterialeTelaio_Vetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbDistanziatore_Vetro.DisplayMember = "Text"
        Me.cmbDistanziatore_Vetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDistanziatore_Vetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDistanziatore_Vetro, "cmbDistanziatore_Vetro")
        Me.cmbDistanziatore_Vetro.ForeColor = System.Drawing.Color.Black
        Me.cmbDistanziatore_Vetro.FormattingEnabled = True
        Me.cmbDistanziatore_Vetro.Name = "cmbDistanziatore_Vetro"
        Me.cmbDistanziatore_Vetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me._Label7_5, "_Label7_5")
        Me._Label7_5.BackColor = System.Drawing.Color.White
        Me._Label7_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_5.Name = "_Label7_5"
        resources.ApplyResources(Me.ExpPanelSuperficieVetrata, "ExpPanelSuperficieVetrata")
        Me.ExpPanelSuperficieVetrata.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelSuperficieVetrata.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me.btnCopiaSupVetrata)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me._Label7_0)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me.txtUg)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me.cmbNomeOpaca_Vetro)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me._Label1_29)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me._Label7_1)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me.ButLucchetto2A)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me._Label1_33)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me.PctEmissivita)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me.txtEpsilon)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me.ButtonX2)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me.butCercaVetro)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me._Label1_36)
        Me.ExpPanelSuperficieVetrata.Controls.Add(Me.butNuovoVetro)
        Me.ExpPanelSuperficieVetrata.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelSuperficieVetrata.HideControlsWhenCollapsed = True
        Me.ExpPanelSuperficieVetrata.Name = "ExpPanelSuperficieVetrata"
        Me.ExpPanelSuperficieVetrata.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelSuperficieVetrata.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelSuperficieVetrata.Style.Border = DevComponents.DotNetBar.eBorderType.Sunken
        Me.ExpPanelSuperficieVetrata.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelSuperficieVetrata.Style.GradientAngle = 90
        Me.ExpPanelSuperficieVetrata.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelSuperficieVetrata.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelSuperficieVetrata.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelSuperficieVetrata.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelSuperficieVetrata.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelSuperficieVetrata.TitleStyle.GradientAngle = 90
        Me.btnCopiaSupVetrata.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopiaSupVetrata.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnCopiaSupVetrata.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnCopiaSupVetrata, "btnCopiaSupVetrata")
        Me.btnCopiaSupVetrata.Name = "btnCopiaSupVetrata"
        Me.btnCopiaSupVetrata.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me._Label7_0, "_Label7_0")
        Me._Label7_0.BackColor = System.Drawing.Color.White
        Me._Label7_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label7_0.Name = "_Label7_0"
        Me.txtUg.AcceptsReturn = True
        Me.txtUg.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtUg.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtUg, "txtUg")
        Me.txtUg.ForeColor = System.Drawing.Color.Black
        Me.txtUg.IsReadonly = True
        Me.txtUg.Name = "txtUg"
        Me.txtUg.ReadOnly = True
        Me.txtUg.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtUg.TabStop = False
        Me.txtUg.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtUg.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtUg.ValoreMaxValidazione = 0.0R
        Me.txtUg.ValoreMinValidazione = 0.0R
        Me.cmbNomeOpaca_Vetro.DisplayMember = "Text"
        Me.cmbNomeOpaca_Vetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNomeOpaca_Vetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbNomeOpaca_Vetro, "cmbNomeOpaca_Vetro")
        Me.cmbNomeOpaca_Vetro.ForeColor = System.Drawing.Color.Black
        Me.cmbNomeOpaca_Vetro.FormattingEnabled = True
        Me.cmbNomeOpaca_Vetro.Name = "cmbNomeOpaca_Vetro"
        Me.cmbNomeOpaca_Vetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me._Label1_29, "_Label1_29")
        Me._Label1_29.BackColor = System.Drawing.Color.White
        Me._Label1_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_29.Name = "_Label1_29"
        resources.ApplyResources(Me._Label7_1, "_Label7_1")
        Me._Label7_1.BackColor = System.Drawing.Color.White
        Me._Label7_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_1.Name = "_Label7_1"
        Me.ButLucchetto2A.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto2A.BackColor = System.Drawing.Color.White
        Me.ButLucchetto2A.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButLucchetto2A.Image = My.Resources.Resources.lock_16
        resources.ApplyResources(Me.ButLucchetto2A, "ButLucchetto2A")
        Me.ButLucchetto2A.Name = "ButLucchetto2A"
        Me.ButLucchetto2A.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me._Label1_33, "_Label1_33")
        Me._Label1_33.BackColor = System.Drawing.Color.White
        Me._Label1_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_33.Name = "_Label1_33"
        Me.PctEmissivita.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PctEmissivita.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.PctEmissivita, "PctEmissivita")
        Me.PctEmissivita.Name = "PctEmissivita"
        Me.PctEmissivita.TabStop = False
        Me.txtEpsilon.AcceptsReturn = True
        Me.txtEpsilon.BackColor = System.Drawing.Color.White
        Me.txtEpsilon.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtEpsilon, "txtEpsilon")
        Me.txtEpsilon.ForeColor = System.Drawing.Color.Black
        Me.txtEpsilon.Name = "txtEpsilon"
        Me.txtEpsilon.TabStop = False
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.BackColor = System.Drawing.Color.White
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonX2.Image = My.Resources.Resources.modifica_16
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.butCercaVetro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butCercaVetro.BackColor = System.Drawing.Color.White
        Me.butCercaVetro.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.butCercaVetro.Image = CType(resources.GetObject("butCercaVetro.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.butCercaVetro, "butCercaVetro")
        Me.butCercaVetro.Name = "butCercaVetro"
        Me.butCercaVetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me._Label1_36, "_Label1_36")
        Me._Label1_36.BackColor = System.Drawing.Color.White
        Me._Label1_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_36.Name = "_Label1_36"
        Me.butNuovoVetro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butNuovoVetro.BackColor = System.Drawing.Color.White
        Me.butNuovoVetro.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.butNuovoVetro.Image = My.Resources.Resources.aggiungi_map16
        resources.ApplyResources(Me.butNuovoVetro, "butNuovoVetro")
        Me.butNuovoVetro.Name = "butNuovoVetro"
        Me.butNuovoVetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.TabPageApportiSolari.BackColor = System.Drawing.Color.White
        Me.TabPageApportiSolari.Controls.Add(Me.PanelDrawApporti)
        Me.TabPageApportiSolari.Controls.Add(Me.PanelApportiSolari)
        resources.ApplyResources(Me.TabPageApportiSolari, "TabPageApportiSolari")
        Me.TabPageApportiSolari.Name = "TabPageApportiSolari"
        Me.TabPageApportiSolari.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.PanelDrawApporti, "PanelDrawApporti")
        Me.PanelDrawApporti.Name = "PanelDrawApporti"
        resources.ApplyResources(Me.PanelApportiSolari, "PanelApportiSolari")
        Me.PanelApportiSolari.Controls.Add(Me.ExpPanelResistenzaTermica)
        Me.PanelApportiSolari.Controls.Add(Me.ExpPanelChiusure)
        Me.PanelApportiSolari.Controls.Add(Me.ExpPanelSchermature)
        Me.PanelApportiSolari.Controls.Add(Me.ExpPanelTrasmittanzaDiEnergiaSol)
        Me.PanelApportiSolari.Name = "PanelApportiSolari"
        resources.ApplyResources(Me.ExpPanelResistenzaTermica, "ExpPanelResistenzaTermica")
        Me.ExpPanelResistenzaTermica.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelResistenzaTermica.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelResistenzaTermica.Controls.Add(Me.PanelRs)
        Me.ExpPanelResistenzaTermica.Controls.Add(Me.Panel7)
        Me.ExpPanelResistenzaTermica.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelResistenzaTermica.HideControlsWhenCollapsed = True
        Me.ExpPanelResistenzaTermica.Name = "ExpPanelResistenzaTermica"
        Me.ExpPanelResistenzaTermica.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelResistenzaTermica.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelResistenzaTermica.Style.Border = DevComponents.DotNetBar.eBorderType.Sunken
        Me.ExpPanelResistenzaTermica.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelResistenzaTermica.Style.GradientAngle = 90
        Me.ExpPanelResistenzaTermica.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelResistenzaTermica.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelResistenzaTermica.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelResistenzaTermica.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelResistenzaTermica.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelResistenzaTermica.TitleStyle.GradientAngle = 90
        resources.ApplyResources(Me.PanelRs, "PanelRs")
        Me.PanelRs.BackColor = System.Drawing.Color.White
        Me.PanelRs.Controls.Add(Me.cmbEmissivitaRs)
        Me.PanelRs.Controls.Add(Me.cmbSpessoreIntercapedine)
        Me.PanelRs.Controls.Add(Me.Label57)
        Me.PanelRs.Controls.Add(Me.Label49)
        Me.PanelRs.Controls.Add(Me.txtRs)
        Me.PanelRs.Controls.Add(Me.Label50)
        Me.PanelRs.Controls.Add(Me.Label45)
        Me.PanelRs.Controls.Add(Me.RadioTrattate)
        Me.PanelRs.Controls.Add(Me.RadioNonTrattate)
        Me.PanelRs.Controls.Add(Me.Label28)
        Me.PanelRs.Controls.Add(Me.Label44)
        Me.PanelRs.Name = "PanelRs"
        Me.cmbEmissivitaRs.DisplayMember = "Text"
        Me.cmbEmissivitaRs.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEmissivitaRs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbEmissivitaRs, "cmbEmissivitaRs")
        Me.cmbEmissivitaRs.ForeColor = System.Drawing.Color.Black
        Me.cmbEmissivitaRs.FormattingEnabled = True
        Me.cmbEmissivitaRs.Name = "cmbEmissivitaRs"
        Me.cmbEmissivitaRs.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbSpessoreIntercapedine.DisplayMember = "Text"
        Me.cmbSpessoreIntercapedine.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpessoreIntercapedine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbSpessoreIntercapedine, "cmbSpessoreIntercapedine")
        Me.cmbSpessoreIntercapedine.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessoreIntercapedine.FormattingEnabled = True
        Me.cmbSpessoreIntercapedine.Name = "cmbSpessoreIntercapedine"
        Me.cmbSpessoreIntercapedine.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.BackColor = System.Drawing.Color.White
        Me.Label57.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label57.Name = "Label57"
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.BackColor = System.Drawing.Color.White
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Name = "Label49"
        Me.txtRs.AcceptsReturn = True
        Me.txtRs.BackColor = System.Drawing.Color.White
        Me.txtRs.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtRs, "txtRs")
        Me.txtRs.ForeColor = System.Drawing.Color.Black
        Me.txtRs.Name = "txtRs"
        Me.txtRs.ReadOnly = True
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.BackColor = System.Drawing.Color.White
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Name = "Label45"
        resources.ApplyResources(Me.RadioTrattate, "RadioTrattate")
        Me.RadioTrattate.BackColor = System.Drawing.Color.White
        Me.RadioTrattate.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioTrattate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioTrattate.Name = "RadioTrattate"
        Me.RadioTrattate.TabStop = True
        Me.RadioTrattate.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.RadioNonTrattate, "RadioNonTrattate")
        Me.RadioNonTrattate.BackColor = System.Drawing.Color.White
        Me.RadioNonTrattate.Checked = True
        Me.RadioNonTrattate.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioNonTrattate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioNonTrattate.Name = "RadioNonTrattate"
        Me.RadioNonTrattate.TabStop = True
        Me.RadioNonTrattate.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Name = "Label28"
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.BackColor = System.Drawing.Color.White
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Name = "Label44"
        Me.Panel7.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        resources.ApplyResources(Me.ExpPanelChiusure, "ExpPanelChiusure")
        Me.ExpPanelChiusure.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelChiusure.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelChiusure.Controls.Add(Me.Panel13)
        Me.ExpPanelChiusure.Controls.Add(Me.Panel5)
        Me.ExpPanelChiusure.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelChiusure.HideControlsWhenCollapsed = True
        Me.ExpPanelChiusure.Name = "ExpPanelChiusure"
        Me.ExpPanelChiusure.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelChiusure.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelChiusure.Style.Border = DevComponents.DotNetBar.eBorderType.Sunken
        Me.ExpPanelChiusure.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelChiusure.Style.GradientAngle = 90
        Me.ExpPanelChiusure.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelChiusure.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelChiusure.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelChiusure.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelChiusure.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelChiusure.TitleStyle.GradientAngle = 90
        resources.ApplyResources(Me.Panel13, "Panel13")
        Me.Panel13.BackColor = System.Drawing.Color.White
        Me.Panel13.Controls.Add(Me.butRimuoviChiusura)
        Me.Panel13.Controls.Add(Me.chkSenzaChiusureOscuranti)
        Me.Panel13.Controls.Add(Me.PanelTapparelle)
        Me.Panel13.Controls.Add(Me.cmbTipoTapparella)
        Me.Panel13.Controls.Add(Me._Label1_30)
        Me.Panel13.Name = "Panel13"
        Me.butRimuoviChiusura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butRimuoviChiusura.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.butRimuoviChiusura.Image = My.Resources.Resources.elimina_16
        resources.ApplyResources(Me.butRimuoviChiusura, "butRimuoviChiusura")
        Me.butRimuoviChiusura.Name = "butRimuoviChiusura"
        Me.butRimuoviChiusura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me.chkSenzaChiusureOscuranti, "chkSenzaChiusureOscuranti")
        Me.chkSenzaChiusureOscuranti.BackColor = System.Drawing.Color.White
        Me.chkSenzaChiusureOscuranti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSenzaChiusureOscuranti.Name = "chkSenzaChiusureOscuranti"
        Me.chkSenzaChiusureOscuranti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.PanelTapparelle.BackColor = System.Drawing.Color.White
        Me.PanelTapparelle.Controls.Add(Me.PctFshut)
        Me.PanelTapparelle.Controls.Add(Me.txtDR)
        Me.PanelTapparelle.Controls.Add(Me.cmbPermeabilita)
        Me.PanelTapparelle.Controls.Add(Me.lblChiusureOscuranti)
        Me.PanelTapparelle.Controls.Add(Me.Label24)
        Me.PanelTapparelle.Controls.Add(Me.Label38)
        Me.PanelTapparelle.Controls.Add(Me._Label1_15)
        Me.PanelTapparelle.Controls.Add(Me._Label7_3)
        Me.PanelTapparelle.Controls.Add(Me.Label31)
        Me.PanelTapparelle.Controls.Add(Me.Label20)
        Me.PanelTapparelle.Controls.Add(Me._Label1_1)
        Me.PanelTapparelle.Controls.Add(Me.Label29)
        Me.PanelTapparelle.Controls.Add(Me.txtFshut)
        resources.ApplyResources(Me.PanelTapparelle, "PanelTapparelle")
        Me.PanelTapparelle.Name = "PanelTapparelle"
        Me.PctFshut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PctFshut.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.PctFshut, "PctFshut")
        Me.PctFshut.Name = "PctFshut"
        Me.PctFshut.TabStop = False
        Me.txtDR.AcceptsReturn = True
        Me.txtDR.BackColor = System.Drawing.Color.White
        Me.txtDR.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtDR, "txtDR")
        Me.txtDR.ForeColor = System.Drawing.Color.Black
        Me.txtDR.Name = "txtDR"
        Me.cmbPermeabilita.DisplayMember = "Text"
        Me.cmbPermeabilita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPermeabilita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPermeabilita, "cmbPermeabilita")
        Me.cmbPermeabilita.ForeColor = System.Drawing.Color.Black
        Me.cmbPermeabilita.FormattingEnabled = True
        Me.cmbPermeabilita.Name = "cmbPermeabilita"
        Me.cmbPermeabilita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me.lblChiusureOscuranti, "lblChiusureOscuranti")
        Me.lblChiusureOscuranti.BackColor = System.Drawing.Color.White
        Me.lblChiusureOscuranti.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChiusureOscuranti.ForeColor = System.Drawing.Color.Black
        Me.lblChiusureOscuranti.Name = "lblChiusureOscuranti"
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Name = "Label38"
        resources.ApplyResources(Me._Label1_15, "_Label1_15")
        Me._Label1_15.BackColor = System.Drawing.Color.White
        Me._Label1_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_15.Name = "_Label1_15"
        resources.ApplyResources(Me._Label7_3, "_Label7_3")
        Me._Label7_3.BackColor = System.Drawing.Color.White
        Me._Label7_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_3.Name = "_Label7_3"
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Name = "Label20"
        resources.ApplyResources(Me._Label1_1, "_Label1_1")
        Me._Label1_1.BackColor = System.Drawing.Color.White
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Name = "_Label1_1"
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        resources.ApplyResources(Me.txtFshut, "txtFshut")
        Me.txtFshut.Name = "txtFshut"
        Me.cmbTipoTapparella.DisplayMember = "Text"
        Me.cmbTipoTapparella.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoTapparella.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoTapparella, "cmbTipoTapparella")
        Me.cmbTipoTapparella.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoTapparella.FormattingEnabled = True
        Me.cmbTipoTapparella.Name = "cmbTipoTapparella"
        Me.cmbTipoTapparella.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me._Label1_30, "_Label1_30")
        Me._Label1_30.BackColor = System.Drawing.Color.White
        Me._Label1_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_30.Name = "_Label1_30"
        Me.Panel5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        resources.ApplyResources(Me.ExpPanelSchermature, "ExpPanelSchermature")
        Me.ExpPanelSchermature.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelSchermature.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelSchermature.Controls.Add(Me.PanelSchermatureMobili)
        Me.ExpPanelSchermature.Controls.Add(Me.Panel6)
        Me.ExpPanelSchermature.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelSchermature.HideControlsWhenCollapsed = True
        Me.ExpPanelSchermature.Name = "ExpPanelSchermature"
        Me.ExpPanelSchermature.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelSchermature.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelSchermature.Style.Border = DevComponents.DotNetBar.eBorderType.Sunken
        Me.ExpPanelSchermature.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelSchermature.Style.GradientAngle = 90
        Me.ExpPanelSchermature.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelSchermature.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelSchermature.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelSchermature.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelSchermature.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelSchermature.TitleStyle.GradientAngle = 90
        resources.ApplyResources(Me.PanelSchermatureMobili, "PanelSchermatureMobili")
        Me.PanelSchermatureMobili.BackColor = System.Drawing.Color.White
        Me.PanelSchermatureMobili.Controls.Add(Me.Panel2)
        Me.PanelSchermatureMobili.Controls.Add(Me.CtrFinestraSchermature1)
        Me.PanelSchermatureMobili.Controls.Add(Me.Panel4)
        Me.PanelSchermatureMobili.Name = "PanelSchermatureMobili"
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Panel_SchermaturaTenda)
        Me.Panel2.Controls.Add(Me.Panel_SchermaturaAltro)
        Me.Panel2.Name = "Panel2"
        Me.Panel_SchermaturaTenda.Controls.Add(Me.Label86)
        Me.Panel_SchermaturaTenda.Controls.Add(Me.Label85)
        Me.Panel_SchermaturaTenda.Controls.Add(Me.Label83)
        Me.Panel_SchermaturaTenda.Controls.Add(Me.Label84)
        Me.Panel_SchermaturaTenda.Controls.Add(Me.txtggl_sh_SU_ggl)
        resources.ApplyResources(Me.Panel_SchermaturaTenda, "Panel_SchermaturaTenda")
        Me.Panel_SchermaturaTenda.Name = "Panel_SchermaturaTenda"
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.BackColor = System.Drawing.Color.White
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label86.Name = "Label86"
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.BackColor = System.Drawing.Color.White
        Me.Label85.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label85.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label85.Name = "Label85"
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.BackColor = System.Drawing.Color.White
        Me.Label83.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label83.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label83.Name = "Label83"
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.BackColor = System.Drawing.Color.White
        Me.Label84.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label84.Name = "Label84"
        Me.txtggl_sh_SU_ggl.AcceptsReturn = True
        Me.txtggl_sh_SU_ggl.BackColor = System.Drawing.Color.White
        Me.txtggl_sh_SU_ggl.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtggl_sh_SU_ggl, "txtggl_sh_SU_ggl")
        Me.txtggl_sh_SU_ggl.ForeColor = System.Drawing.Color.Black
        Me.txtggl_sh_SU_ggl.Name = "txtggl_sh_SU_ggl"
        Me.Panel_SchermaturaAltro.Controls.Add(Me.Label19)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.Label81)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.txtggl_sh_d)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.Label15)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.Label16)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.txtggl_sh_b)
        resources.ApplyResources(Me.Panel_SchermaturaAltro, "Panel_SchermaturaAltro")
        Me.Panel_SchermaturaAltro.Name = "Panel_SchermaturaAltro"
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Name = "Label19"
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.BackColor = System.Drawing.Color.White
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label81.Name = "Label81"
        Me.txtggl_sh_d.AcceptsReturn = True
        Me.txtggl_sh_d.BackColor = System.Drawing.Color.White
        Me.txtggl_sh_d.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtggl_sh_d, "txtggl_sh_d")
        Me.txtggl_sh_d.ForeColor = System.Drawing.Color.Black
        Me.txtggl_sh_d.Name = "txtggl_sh_d"
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Name = "Label15"
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        Me.txtggl_sh_b.AcceptsReturn = True
        Me.txtggl_sh_b.BackColor = System.Drawing.Color.White
        Me.txtggl_sh_b.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtggl_sh_b, "txtggl_sh_b")
        Me.txtggl_sh_b.ForeColor = System.Drawing.Color.Black
        Me.txtggl_sh_b.Name = "txtggl_sh_b"
        resources.ApplyResources(Me.CtrFinestraSchermature1, "CtrFinestraSchermature1")
        Me.CtrFinestraSchermature1.Name = "CtrFinestraSchermature1"
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Controls.Add(Me.Label87)
        Me.Panel4.Controls.Add(Me.cmbTipoSchermaturaSolare)
        Me.Panel4.Controls.Add(Me.chkSenzaSchermatureMobili)
        Me.Panel4.Controls.Add(Me.butRimuoviSchermatura)
        Me.Panel4.Name = "Panel4"
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.Name = "Label87"
        Me.cmbTipoSchermaturaSolare.DisplayMember = "Text"
        Me.cmbTipoSchermaturaSolare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSchermaturaSolare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoSchermaturaSolare, "cmbTipoSchermaturaSolare")
        Me.cmbTipoSchermaturaSolare.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSchermaturaSolare.FormattingEnabled = True
        Me.cmbTipoSchermaturaSolare.Name = "cmbTipoSchermaturaSolare"
        Me.cmbTipoSchermaturaSolare.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me.chkSenzaSchermatureMobili, "chkSenzaSchermatureMobili")
        Me.chkSenzaSchermatureMobili.BackColor = System.Drawing.Color.White
        Me.chkSenzaSchermatureMobili.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSenzaSchermatureMobili.Name = "chkSenzaSchermatureMobili"
        Me.chkSenzaSchermatureMobili.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.butRimuoviSchermatura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butRimuoviSchermatura.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.butRimuoviSchermatura.Image = My.Resources.Resources.elimina_16
        resources.ApplyResources(Me.butRimuoviSchermatura, "butRimuoviSchermatura")
        Me.butRimuoviSchermatura.Name = "butRimuoviSchermatura"
        Me.butRimuoviSchermatura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Panel6.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        resources.ApplyResources(Me.ExpPanelTrasmittanzaDiEnergiaSol, "ExpPanelTrasmittanzaDiEnergiaSol")
        Me.ExpPanelTrasmittanzaDiEnergiaSol.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelTrasmittanzaDiEnergiaSol.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelTrasmittanzaDiEnergiaSol.Controls.Add(Me.Panel8)
        Me.ExpPanelTrasmittanzaDiEnergiaSol.Controls.Add(Me.Panel10)
        Me.ExpPanelTrasmittanzaDiEnergiaSol.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelTrasmittanzaDiEnergiaSol.HideControlsWhenCollapsed = True
        Me.ExpPanelTrasmittanzaDiEnergiaSol.Name = "ExpPanelTrasmittanzaDiEnergiaSol"
        Me.ExpPanelTrasmittanzaDiEnergiaSol.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelTrasmittanzaDiEnergiaSol.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelTrasmittanzaDiEnergiaSol.Style.Border = DevComponents.DotNetBar.eBorderType.Sunken
        Me.ExpPanelTrasmittanzaDiEnergiaSol.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelTrasmittanzaDiEnergiaSol.Style.GradientAngle = 90
        Me.ExpPanelTrasmittanzaDiEnergiaSol.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelTrasmittanzaDiEnergiaSol.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelTrasmittanzaDiEnergiaSol.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelTrasmittanzaDiEnergiaSol.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelTrasmittanzaDiEnergiaSol.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelTrasmittanzaDiEnergiaSol.TitleStyle.GradientAngle = 90
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Controls.Add(Me.btnCoeffTrasmVetro)
        Me.Panel8.Controls.Add(Me.txtTauTrasm)
        Me.Panel8.Controls.Add(Me.lblCoeffTrasmVetro)
        Me.Panel8.Controls.Add(Me.Label23)
        Me.Panel8.Controls.Add(Me.Label68)
        Me.Panel8.Controls.Add(Me.txtg_gl_n)
        Me.Panel8.Controls.Add(Me.cmbTipoVetro_Coeff_Trasm_Solare)
        Me.Panel8.Controls.Add(Me._Label7_4)
        Me.Panel8.Name = "Panel8"
        Me.btnCoeffTrasmVetro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCoeffTrasmVetro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCoeffTrasmVetro, "btnCoeffTrasmVetro")
        Me.btnCoeffTrasmVetro.Name = "btnCoeffTrasmVetro"
        Me.btnCoeffTrasmVetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnCoeffTrasmVetro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10, Me.ButtonItem11, Me.ButtonItem12})
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        Me.ButtonItem5.Name = "ButtonItem5"
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        Me.ButtonItem6.Name = "ButtonItem6"
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        Me.ButtonItem7.Name = "ButtonItem7"
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        Me.ButtonItem8.Name = "ButtonItem8"
        resources.ApplyResources(Me.ButtonItem8, "ButtonItem8")
        Me.ButtonItem9.Name = "ButtonItem9"
        resources.ApplyResources(Me.ButtonItem9, "ButtonItem9")
        Me.ButtonItem10.Name = "ButtonItem10"
        resources.ApplyResources(Me.ButtonItem10, "ButtonItem10")
        Me.ButtonItem11.Name = "ButtonItem11"
        resources.ApplyResources(Me.ButtonItem11, "ButtonItem11")
        Me.ButtonItem12.Name = "ButtonItem12"
        resources.ApplyResources(Me.ButtonItem12, "ButtonItem12")
        Me.txtTauTrasm.AcceptsReturn = True
        Me.txtTauTrasm.BackColor = System.Drawing.Color.White
        Me.txtTauTrasm.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtTauTrasm, "txtTauTrasm")
        Me.txtTauTrasm.ForeColor = System.Drawing.Color.Black
        Me.txtTauTrasm.Name = "txtTauTrasm"
        resources.ApplyResources(Me.lblCoeffTrasmVetro, "lblCoeffTrasmVetro")
        Me.lblCoeffTrasmVetro.BackColor = System.Drawing.Color.Transparent
        Me.lblCoeffTrasmVetro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCoeffTrasmVetro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCoeffTrasmVetro.Name = "lblCoeffTrasmVetro"
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Name = "Label23"
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label68.Name = "Label68"
        Me.txtg_gl_n.AcceptsReturn = True
        Me.txtg_gl_n.BackColor = System.Drawing.Color.White
        Me.txtg_gl_n.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtg_gl_n, "txtg_gl_n")
        Me.txtg_gl_n.ForeColor = System.Drawing.Color.Black
        Me.txtg_gl_n.Name = "txtg_gl_n"
        Me.cmbTipoVetro_Coeff_Trasm_Solare.DisplayMember = "Text"
        Me.cmbTipoVetro_Coeff_Trasm_Solare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoVetro_Coeff_Trasm_Solare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoVetro_Coeff_Trasm_Solare.DropDownWidth = 358
        Me.cmbTipoVetro_Coeff_Trasm_Solare.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoVetro_Coeff_Trasm_Solare.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoVetro_Coeff_Trasm_Solare, "cmbTipoVetro_Coeff_Trasm_Solare")
        Me.cmbTipoVetro_Coeff_Trasm_Solare.Name = "cmbTipoVetro_Coeff_Trasm_Solare"
        Me.cmbTipoVetro_Coeff_Trasm_Solare.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        resources.ApplyResources(Me._Label7_4, "_Label7_4")
        Me._Label7_4.BackColor = System.Drawing.Color.Transparent
        Me._Label7_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_4.Name = "_Label7_4"
        Me.Panel10.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.Name = "Panel10"
        Me.TabPageDispersioniAssociate.Controls.Add(Me.PanelDrawDispersioni)
        resources.ApplyResources(Me.TabPageDispersioniAssociate, "TabPageDispersioniAssociate")
        Me.TabPageDispersioniAssociate.Name = "TabPageDispersioniAssociate"
        Me.TabPageDispersioniAssociate.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.PanelDrawDispersioni, "PanelDrawDispersioni")
        Me.PanelDrawDispersioni.Name = "PanelDrawDispersioni"
        Me.TabPageSchedule.Controls.Add(Me.ExpandablePanelSchedule_Schermature)
        Me.TabPageSchedule.Controls.Add(Me.ExpandablePanelSchedule_Uso)
        Me.TabPageSchedule.Controls.Add(Me.ExpandablePanelCoeff)
        resources.ApplyResources(Me.TabPageSchedule, "TabPageSchedule")
        Me.TabPageSchedule.Name = "TabPageSchedule"
        Me.TabPageSchedule.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.ExpandablePanelSchedule_Schermature, "ExpandablePanelSchedule_Schermature")
        Me.ExpandablePanelSchedule_Schermature.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSchedule_Schermature.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelSchedule_Schermature.Controls.Add(Me.PanelSchedule_Schermature)
        Me.ExpandablePanelSchedule_Schermature.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelSchedule_Schermature.HideControlsWhenCollapsed = True
        Me.ExpandablePanelSchedule_Schermature.Name = "ExpandablePanelSchedule_Schermature"
        Me.ExpandablePanelSchedule_Schermature.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSchedule_Schermature.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSchedule_Schermature.Style.Border = DevComponents.DotNetBar.eBorderType.Sunken
        Me.ExpandablePanelSchedule_Schermature.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSchedule_Schermature.Style.GradientAngle = 90
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSchedule_Schermature.TitleStyle.GradientAngle = 90
        resources.ApplyResources(Me.PanelSchedule_Schermature, "PanelSchedule_Schermature")
        Me.PanelSchedule_Schermature.Controls.Add(Me.PanelSchedule_SchermatureBottom)
        Me.PanelSchedule_Schermature.Controls.Add(Me.PanelSchedule_Top)
    End Sub

End Class
