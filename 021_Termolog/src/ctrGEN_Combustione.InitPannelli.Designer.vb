Partial Class ctrGEN_Combustione
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_Combustione))
        Me.PanelPotenzaNominale.Controls.Add(Me.PanelPnCasiPrioritaACS_B2Nominale, 0, 1)
        Me.PanelPotenzaNominale.Controls.Add(Me.PanelPn_B2Nominale, 0, 0)
        Me.PanelPotenzaNominale.Controls.Add(Me.PanelPnEta_B2Nominale, 0, 3)
        Me.PanelPotenzaNominale.Controls.Add(Me.PanelPnB2EtaS, 0, 2)
        Me.PanelPotenzaNominale.Name = "PanelPotenzaNominale"
        '
        'PanelPn_B2Nominale
        '
        resources.ApplyResources(Me.PanelPn_B2Nominale, "PanelPn_B2Nominale")
        Me.PanelPn_B2Nominale.Controls.Add(Me.lockPn)
        Me.PanelPn_B2Nominale.Controls.Add(Me.Label149)
        Me.PanelPn_B2Nominale.Controls.Add(Me.txtFi_gn_Pn)
        Me.PanelPn_B2Nominale.Controls.Add(Me.Label151)
        Me.PanelPn_B2Nominale.Controls.Add(Me.Label150)
        Me.PanelPn_B2Nominale.Controls.Add(Me.Label155)
        Me.PanelPn_B2Nominale.Name = "PanelPn_B2Nominale"
        '
        'PanelPnEta_B2Nominale
        '
        resources.ApplyResources(Me.PanelPnEta_B2Nominale, "PanelPnEta_B2Nominale")
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label156)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label152)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.txtEta_gn_Pn)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label154)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label153)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label12)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label18)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label19)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label158)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.txtW_aux_Pn)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.txtTeta_gn_test_Pn)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label20)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label157)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label166)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label165)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label161)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label159)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.txtf_cor_Pn)
        Me.PanelPnEta_B2Nominale.Controls.Add(Me.Label160)
        Me.PanelPnEta_B2Nominale.Name = "PanelPnEta_B2Nominale"
        '
        'PanelPnB2EtaS
        '
        resources.ApplyResources(Me.PanelPnB2EtaS, "PanelPnB2EtaS")
        Me.PanelPnB2EtaS.BackColor = System.Drawing.Color.White
        Me.PanelPnB2EtaS.Controls.Add(Me.Label55)
        Me.PanelPnB2EtaS.Controls.Add(Me.Label101)
        Me.PanelPnB2EtaS.Controls.Add(Me.Label111)
        Me.PanelPnB2EtaS.Controls.Add(Me.txtB2_EtaS)
        Me.PanelPnB2EtaS.Name = "PanelPnB2EtaS"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'Label101
        '
        resources.ApplyResources(Me.Label101, "Label101")
        Me.Label101.BackColor = System.Drawing.Color.Transparent
        Me.Label101.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label101.ForeColor = System.Drawing.Color.Black
        Me.Label101.Name = "Label101"
        '
        'Label111
        '
        resources.ApplyResources(Me.Label111, "Label111")
        Me.Label111.BackColor = System.Drawing.Color.Transparent
        Me.Label111.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label111.ForeColor = System.Drawing.Color.Black
        Me.Label111.Name = "Label111"
        '
        'txtB2_EtaS
        '
        Me.txtB2_EtaS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtB2_EtaS, "txtB2_EtaS")
        Me.txtB2_EtaS.Name = "txtB2_EtaS"
        Me.txtB2_EtaS.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtB2_EtaS.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtB2_EtaS.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtB2_EtaS.ValoreMaxValidazione = 0.0R
        Me.txtB2_EtaS.ValoreMinValidazione = 0.0R
        '
        'ExpandablePanelPotenzaIntermedia
        '
        Me.ExpandablePanelPotenzaIntermedia.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelPotenzaIntermedia, "ExpandablePanelPotenzaIntermedia")
        Me.ExpandablePanelPotenzaIntermedia.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPotenzaIntermedia.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ExpandablePanelPotenzaIntermedia.Controls.Add(Me.PanelPotenzaIntermedia)
        Me.ExpandablePanelPotenzaIntermedia.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPotenzaIntermedia.ExpandOnTitleClick = True
        Me.ExpandablePanelPotenzaIntermedia.Name = "ExpandablePanelPotenzaIntermedia"
        Me.ExpandablePanelPotenzaIntermedia.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenzaIntermedia.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPotenzaIntermedia.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPotenzaIntermedia.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPotenzaIntermedia.Style.GradientAngle = 90
        Me.ExpandablePanelPotenzaIntermedia.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenzaIntermedia.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPotenzaIntermedia.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPotenzaIntermedia.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPotenzaIntermedia.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPotenzaIntermedia.TitleStyle.GradientAngle = 90
        '
        'PanelPotenzaIntermedia
        '
        resources.ApplyResources(Me.PanelPotenzaIntermedia, "PanelPotenzaIntermedia")
        Me.PanelPotenzaIntermedia.BackColor = System.Drawing.Color.White
        Me.PanelPotenzaIntermedia.Controls.Add(Me.PanelPnCasiPrioritaACS_B2Intermedia, 0, 1)
        Me.PanelPotenzaIntermedia.Controls.Add(Me.PanelPn_B2Intermedia, 0, 0)
        Me.PanelPotenzaIntermedia.Controls.Add(Me.PanelPnEta_B2Intermedia, 0, 2)
        Me.PanelPotenzaIntermedia.Name = "PanelPotenzaIntermedia"
        '
        'PanelPn_B2Intermedia
        '
        resources.ApplyResources(Me.PanelPn_B2Intermedia, "PanelPn_B2Intermedia")
        Me.PanelPn_B2Intermedia.Controls.Add(Me.Label182)
        Me.PanelPn_B2Intermedia.Controls.Add(Me.txtFi_gn_Pint)
        Me.PanelPn_B2Intermedia.Controls.Add(Me.Label186)
        Me.PanelPn_B2Intermedia.Controls.Add(Me.Label185)
        Me.PanelPn_B2Intermedia.Controls.Add(Me.Label183)
        Me.PanelPn_B2Intermedia.Name = "PanelPn_B2Intermedia"
        '
        'PanelPnEta_B2Intermedia
        '
        resources.ApplyResources(Me.PanelPnEta_B2Intermedia, "PanelPnEta_B2Intermedia")
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label177)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label180)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.txtEta_gn_Pint)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label184)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label38)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label181)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label39)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label40)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label179)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.txtW_aux_Pint)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.txtTeta_gn_test_Pint)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label41)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label178)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label175)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label176)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label169)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.txtf_cor_Pint)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label170)
        Me.PanelPnEta_B2Intermedia.Controls.Add(Me.Label174)
        Me.PanelPnEta_B2Intermedia.Name = "PanelPnEta_B2Intermedia"
        '
        'ExpandablePanelPotenzaCaricoNullo
        '
        Me.ExpandablePanelPotenzaCaricoNullo.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelPotenzaCaricoNullo, "ExpandablePanelPotenzaCaricoNullo")
        Me.ExpandablePanelPotenzaCaricoNullo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPotenzaCaricoNullo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ExpandablePanelPotenzaCaricoNullo.Controls.Add(Me.PanelPotenzaCaricoNullo)
        Me.ExpandablePanelPotenzaCaricoNullo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPotenzaCaricoNullo.ExpandOnTitleClick = True
        Me.ExpandablePanelPotenzaCaricoNullo.Name = "ExpandablePanelPotenzaCaricoNullo"
        Me.ExpandablePanelPotenzaCaricoNullo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenzaCaricoNullo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPotenzaCaricoNullo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPotenzaCaricoNullo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPotenzaCaricoNullo.Style.GradientAngle = 90
        Me.ExpandablePanelPotenzaCaricoNullo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPotenzaCaricoNullo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPotenzaCaricoNullo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPotenzaCaricoNullo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPotenzaCaricoNullo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPotenzaCaricoNullo.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelInstallazione
        '
        Me.ExpandablePanelInstallazione.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelInstallazione, "ExpandablePanelInstallazione")
        Me.ExpandablePanelInstallazione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelInstallazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ExpandablePanelInstallazione.Controls.Add(Me.PanelInstallazione_Semplificato)
        Me.ExpandablePanelInstallazione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelInstallazione.ExpandOnTitleClick = True
        Me.ExpandablePanelInstallazione.Name = "ExpandablePanelInstallazione"
        Me.ExpandablePanelInstallazione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInstallazione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInstallazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelInstallazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelInstallazione.Style.GradientAngle = 90
        Me.ExpandablePanelInstallazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInstallazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInstallazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelInstallazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelInstallazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelInstallazione.TitleStyle.GradientAngle = 90
        '
        'PanelInstallazione_Semplificato
        '
        resources.ApplyResources(Me.PanelInstallazione_Semplificato, "PanelInstallazione_Semplificato")
        Me.PanelInstallazione_Semplificato.BackColor = System.Drawing.Color.White
        Me.PanelInstallazione_Semplificato.Controls.Add(Me.PanelCheckGen, 0, 5)
        Me.PanelInstallazione_Semplificato.Controls.Add(Me.PanelF2, 0, 0)
        Me.PanelInstallazione_Semplificato.Controls.Add(Me.PanelF7, 0, 4)
        Me.PanelInstallazione_Semplificato.Controls.Add(Me.PanelF3_F6, 0, 2)
        Me.PanelInstallazione_Semplificato.Controls.Add(Me.PanelF4, 0, 3)
        Me.PanelInstallazione_Semplificato.Controls.Add(Me.PanelCheckF2, 0, 1)
        Me.PanelInstallazione_Semplificato.Name = "PanelInstallazione_Semplificato"
        '
        'PanelCheckF2
        '
        resources.ApplyResources(Me.PanelCheckF2, "PanelCheckF2")
        Me.PanelCheckF2.Controls.Add(Me.chkF2)
        Me.PanelCheckF2.Controls.Add(Me.Label205)
        Me.PanelCheckF2.Name = "PanelCheckF2"
        '
        'ExpandablePanelPerdite
        '
        Me.ExpandablePanelPerdite.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanelPerdite, "ExpandablePanelPerdite")
        Me.ExpandablePanelPerdite.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPerdite.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ExpandablePanelPerdite.Controls.Add(Me.PanelPerdite)
        Me.ExpandablePanelPerdite.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPerdite.ExpandOnTitleClick = True
        Me.ExpandablePanelPerdite.Name = "ExpandablePanelPerdite"
        Me.ExpandablePanelPerdite.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerdite.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerdite.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPerdite.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPerdite.Style.GradientAngle = 90
        Me.ExpandablePanelPerdite.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerdite.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerdite.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPerdite.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPerdite.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPerdite.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelB2
        '
        resources.ApplyResources(Me.ExpandablePanelB2, "ExpandablePanelB2")
        Me.ExpandablePanelB2.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelB2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ExpandablePanelB2.Controls.Add(Me.FrameB2)
        Me.ExpandablePanelB2.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelB2.HideControlsWhenCollapsed = True
        Me.ExpandablePanelB2.Name = "ExpandablePanelB2"
        Me.ExpandablePanelB2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelB2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelB2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelB2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelB2.Style.GradientAngle = 90
        Me.ExpandablePanelB2.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelB2.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelB2.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelB2.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelB2.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelB2.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelProspetto31
        '
        resources.ApplyResources(Me.ExpandablePanelProspetto31, "ExpandablePanelProspetto31")
        Me.ExpandablePanelProspetto31.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelProspetto31.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ExpandablePanelProspetto31.Controls.Add(Me.PanelProspetto31W)
        Me.ExpandablePanelProspetto31.Controls.Add(Me.FrameProspetto31)
        Me.ExpandablePanelProspetto31.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelProspetto31.HideControlsWhenCollapsed = True
        Me.ExpandablePanelProspetto31.Name = "ExpandablePanelProspetto31"
        Me.ExpandablePanelProspetto31.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelProspetto31.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelProspetto31.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelProspetto31.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelProspetto31.Style.GradientAngle = 90
        Me.ExpandablePanelProspetto31.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelProspetto31.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelProspetto31.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelProspetto31.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelProspetto31.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelProspetto31.TitleStyle.GradientAngle = 90
        '
        'PanelProspetto31W
        '
        resources.ApplyResources(Me.PanelProspetto31W, "PanelProspetto31W")
        Me.PanelProspetto31W.BackColor = System.Drawing.Color.White
        Me.PanelProspetto31W.Controls.Add(Me.Label137)
        Me.PanelProspetto31W.Controls.Add(Me.txtWgn_PoACS_31)
        Me.PanelProspetto31W.Controls.Add(Me.Label262)
        Me.PanelProspetto31W.Controls.Add(Me.txtWaux_PnACS_31)
        Me.PanelProspetto31W.Controls.Add(Me.Label261)
        Me.PanelProspetto31W.Controls.Add(Me.Label210)
        Me.PanelProspetto31W.Controls.Add(Me.Label209)
        Me.PanelProspetto31W.Controls.Add(Me.Label135)
        Me.PanelProspetto31W.Controls.Add(Me.Label208)
        Me.PanelProspetto31W.Controls.Add(Me.Label136)
        Me.PanelProspetto31W.Name = "PanelProspetto31W"
        '
        'ExpandablePanelCircuiti
        '
        resources.ApplyResources(Me.ExpandablePanelCircuiti, "ExpandablePanelCircuiti")
        Me.ExpandablePanelCircuiti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ExpandablePanelCircuiti.Controls.Add(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo)
        Me.ExpandablePanelCircuiti.Controls.Add(Me.Label114)
        Me.ExpandablePanelCircuiti.Controls.Add(Me.Label116)
        Me.ExpandablePanelCircuiti.Controls.Add(Me.btnCircuitoGeneratoreUTA)
        Me.ExpandablePanelCircuiti.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCircuiti.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCircuiti.Name = "ExpandablePanelCircuiti"
        Me.ExpandablePanelCircuiti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCircuiti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCircuiti.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCircuiti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCircuiti.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelCircuiti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCircuiti.Style.GradientAngle = 90
        Me.ExpandablePanelCircuiti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCircuiti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCircuiti.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelCircuiti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCircuiti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCircuiti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCircuiti.TitleStyle.GradientAngle = 90
        '
        'CtrGEN_DatiAggiuntiviDocumenti1
        '
        resources.ApplyResources(Me.CtrGEN_DatiAggiuntiviDocumenti1, "CtrGEN_DatiAggiuntiviDocumenti1")
        Me.CtrGEN_DatiAggiuntiviDocumenti1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiAggiuntiviDocumenti1.Name = "CtrGEN_DatiAggiuntiviDocumenti1"
        Me.CtrGEN_DatiAggiuntiviDocumenti1.UbicazioneVisibile = True
        '
        'CtrGEN_DatiIntervento1
        '
        resources.ApplyResources(Me.CtrGEN_DatiIntervento1, "CtrGEN_DatiIntervento1")
        Me.CtrGEN_DatiIntervento1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiIntervento1.Name = "CtrGEN_DatiIntervento1"
        '
        'ctrGEN_Combustione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrGEN_DatiAggiuntiviDocumenti1)
        Me.Controls.Add(Me.ExpandablePanelPerdite)
        Me.Controls.Add(Me.ExpandablePanelRendimentiCondensazione)
        Me.Controls.Add(Me.ExpandablePanelPotenzeAusiliari)
        Me.Controls.Add(Me.ExpandablePanelInstallazione)
        Me.Controls.Add(Me.ExpandablePanelDettagliTecnici)
        Me.Controls.Add(Me.ExpandablePanelProspetto31)
        Me.Controls.Add(Me.ExpandablePanelB2)
        Me.Controls.Add(Me.ExpandablePanelPotenzaCaricoNullo)
        Me.Controls.Add(Me.ExpandablePanelPotenzaIntermedia)
        Me.Controls.Add(Me.ExpandablePanelPotenzaNominale)
        Me.Controls.Add(Me.ExpandablePanelCircuiti)
        Me.Controls.Add(Me.ExpandablePanelCaratteristicheGenerali)
        Me.Controls.Add(Me.ExpandablePanelArchivio)
        Me.Controls.Add(Me.CtrGEN_DatiIntervento1)
        Me.Controls.Add(Me.lblTITOLO)
        Me.Name = "ctrGEN_Combustione"
        Me.FrameTACS_B2_B3.ResumeLayout(False)
        Me.FrameTACS_B2_B3.PerformLayout()
        Me.FrameTMandata_Ritorno.ResumeLayout(False)
        Me.FrameTMandata_Ritorno.PerformLayout()
        CType(Me.tipArchivioGeneratori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        CType(Me.tip31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipCombustibile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipMetodoDiCalcolo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameB2.ResumeLayout(False)
        Me.FrameB2.PerformLayout()
        Me.FrameSemplificato.ResumeLayout(False)
        Me.FrameSemplificato.PerformLayout()
        Me.PanelPnSempEtaS.ResumeLayout(False)
        Me.PanelPnSempEtaS.PerformLayout()
        Me.PanelPnCasiPrioritaACS_SEMP.ResumeLayout(False)
        Me.PanelPnCasiPrioritaACS_SEMP.PerformLayout()
        Me.PanelPnSempW.ResumeLayout(False)
        Me.PanelPnSempW.PerformLayout()
        Me.PanelPnSempEta.ResumeLayout(False)
        Me.PanelPnSempEta.PerformLayout()
        Me.PanelPnSempNominale.ResumeLayout(False)
        Me.PanelPnSempNominale.PerformLayout()
        Me.PanelPnSempMinMax.ResumeLayout(False)
        Me.PanelPnSempMinMax.PerformLayout()
        Me.FrameProspetto31.ResumeLayout(False)
        Me.FrameProspetto31.PerformLayout()
        Me.PanelPotenzeAusiliari.ResumeLayout(False)
        Me.PanelPotenzeAusiliari.PerformLayout()
        Me.PanelCondensazione.ResumeLayout(False)
        Me.PanelCondensazione.PerformLayout()
        Me.PanelCondensazioneRendimenti.ResumeLayout(False)
        Me.PanelCondensazioneRendimenti.PerformLayout()
        Me.PanelPnCasiPrioritaACS_B2Nominale.ResumeLayout(False)
        Me.PanelPnCasiPrioritaACS_B2Nominale.PerformLayout()
        Me.PanelPnCasiPrioritaACS_B2Intermedia.ResumeLayout(False)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.PerformLayout()
        Me.PanelPotenzaCaricoNullo.ResumeLayout(False)
        Me.PanelPotenzaCaricoNullo.PerformLayout()
        Me.PanelCheckGen.ResumeLayout(False)
        Me.PanelCheckGen.PerformLayout()
        Me.PanelF7.ResumeLayout(False)
        Me.PanelF7.PerformLayout()
        Me.PanelF4.ResumeLayout(False)
        Me.PanelF4.PerformLayout()
        Me.PanelF3_F6.ResumeLayout(False)
        Me.PanelF3_F6.PerformLayout()
        Me.PanelF2.ResumeLayout(False)
        Me.PanelF2.PerformLayout()
        Me.PanelPerdite.ResumeLayout(False)
        Me.PanelPerdite.PerformLayout()
        Me.ExpandablePanelArchivio.ResumeLayout(False)
        Me.ExpandablePanelArchivio.PerformLayout()
        Me.ExpandablePanelCaratteristicheGenerali.ResumeLayout(False)
        Me.ExpandablePanelCaratteristicheGenerali.PerformLayout()
        Me.ExpandablePanelDettagliTecnici.ResumeLayout(False)
        Me.ExpandablePanelDettagliTecnici.PerformLayout()
        Me.ExpandablePanelPotenzeAusiliari.ResumeLayout(False)
        Me.ExpandablePanelPotenzeAusiliari.PerformLayout()
        Me.tblPotenzeAusiliari.ResumeLayout(False)
        Me.tblPotenzeAusiliari.PerformLayout()
        Me.PanelPnFocolare.ResumeLayout(False)
        Me.PanelPnFocolare.PerformLayout()
        Me.PanelPotenzeAusiliariHW.ResumeLayout(False)
        Me.PanelPotenzeAusiliariHW.PerformLayout()
        Me.PanelPnMinFocolare.ResumeLayout(False)
        Me.PanelPnMinFocolare.PerformLayout()
        Me.PanelPnRifFocolare.ResumeLayout(False)
        Me.PanelPnRifFocolare.PerformLayout()
        Me.PanelPotenzeAusiliariWbrmin.ResumeLayout(False)
        Me.PanelPotenzeAusiliariWbrmin.PerformLayout()
        Me.PanelPotenzeAusiliariWbr.ResumeLayout(False)
        Me.PanelPotenzeAusiliariWbr.PerformLayout()
        Me.ExpandablePanelRendimentiCondensazione.ResumeLayout(False)
        Me.ExpandablePanelRendimentiCondensazione.PerformLayout()
        Me.PanelCondensazioneEtaS.ResumeLayout(False)
        Me.PanelCondensazioneEtaS.PerformLayout()
        Me.ExpandablePanelPotenzaNominale.ResumeLayout(False)
        Me.ExpandablePanelPotenzaNominale.PerformLayout()
        Me.PanelPotenzaNominale.ResumeLayout(False)
        Me.PanelPotenzaNominale.PerformLayout()
        Me.PanelPn_B2Nominale.ResumeLayout(False)
        Me.PanelPn_B2Nominale.PerformLayout()
        Me.PanelPnEta_B2Nominale.ResumeLayout(False)
        Me.PanelPnEta_B2Nominale.PerformLayout()
        Me.PanelPnB2EtaS.ResumeLayout(False)
        Me.PanelPnB2EtaS.PerformLayout()
        Me.ExpandablePanelPotenzaIntermedia.ResumeLayout(False)
        Me.ExpandablePanelPotenzaIntermedia.PerformLayout()
        Me.PanelPotenzaIntermedia.ResumeLayout(False)
        Me.PanelPotenzaIntermedia.PerformLayout()
        Me.PanelPn_B2Intermedia.ResumeLayout(False)
        Me.PanelPn_B2Intermedia.PerformLayout()
        Me.PanelPnEta_B2Intermedia.ResumeLayout(False)
        Me.PanelPnEta_B2Intermedia.PerformLayout()
        Me.ExpandablePanelPotenzaCaricoNullo.ResumeLayout(False)
        Me.ExpandablePanelPotenzaCaricoNullo.PerformLayout()
        Me.ExpandablePanelInstallazione.ResumeLayout(False)
        Me.ExpandablePanelInstallazione.PerformLayout()
        Me.PanelInstallazione_Semplificato.ResumeLayout(False)
        Me.PanelInstallazione_Semplificato.PerformLayout()
        Me.PanelCheckF2.ResumeLayout(False)
        Me.PanelCheckF2.PerformLayout()
        Me.ExpandablePanelPerdite.ResumeLayout(False)
        Me.ExpandablePanelPerdite.PerformLayout()
        Me.ExpandablePanelB2.ResumeLayout(False)
        Me.ExpandablePanelB2.PerformLayout()
        Me.ExpandablePanelProspetto31.ResumeLayout(False)
        Me.ExpandablePanelProspetto31.PerformLayout()
        Me.PanelProspetto31W.ResumeLayout(False)
        Me.PanelProspetto31W.PerformLayout()
        Me.ExpandablePanelCircuiti.ResumeLayout(False)
        Me.ExpandablePanelCircuiti.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
