Partial Class ctrGEN_Combustione
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGEN_Combustione))
        '
        'lockPn_Semp
        '
        Me.lockPn_Semp.CheckBoxImageUnChecked = CType(resources.GetObject("lockPn_Semp.CheckBoxImageUnChecked"),System.Drawing.Image)
        Me.lockPn_Semp.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.lockPn_Semp, "lockPn_Semp")
        Me.lockPn_Semp.Name = "lockPn_Semp"
        Me.lockPn_Semp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lockPn_Semp.TextVisible = false
        Me.ToolTip1.SetToolTip(Me.lockPn_Semp, resources.GetString("lockPn_Semp.ToolTip"))
        '
        'txtFi_gn_Pn_Semp
        '
        Me.txtFi_gn_Pn_Semp.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_Pn_Semp, "txtFi_gn_Pn_Semp")
        Me.txtFi_gn_Pn_Semp.Name = "txtFi_gn_Pn_Semp"
        Me.txtFi_gn_Pn_Semp.TipDistanza = 5
        Me.txtFi_gn_Pn_Semp.TipVisibile = false
        '
        'lblPnSemplificato
        '
        resources.ApplyResources(Me.lblPnSemplificato, "lblPnSemplificato")
        Me.lblPnSemplificato.Name = "lblPnSemplificato"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label187
        '
        resources.ApplyResources(Me.Label187, "Label187")
        Me.Label187.BackColor = System.Drawing.Color.Transparent
        Me.Label187.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label187.ForeColor = System.Drawing.Color.Black
        Me.Label187.Name = "Label187"
        '
        'lblUMPnSempMIN
        '
        resources.ApplyResources(Me.lblUMPnSempMIN, "lblUMPnSempMIN")
        Me.lblUMPnSempMIN.Name = "lblUMPnSempMIN"
        '
        'txtFi_gn_Pn_SempMIN
        '
        Me.txtFi_gn_Pn_SempMIN.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_Pn_SempMIN, "txtFi_gn_Pn_SempMIN")
        Me.txtFi_gn_Pn_SempMIN.Name = "txtFi_gn_Pn_SempMIN"
        Me.txtFi_gn_Pn_SempMIN.TipDistanza = 5
        Me.txtFi_gn_Pn_SempMIN.TipVisibile = false
        '
        'PanelPnSempMinMax
        '
        resources.ApplyResources(Me.PanelPnSempMinMax, "PanelPnSempMinMax")
        Me.PanelPnSempMinMax.Controls.Add(Me.chkModulante)
        Me.PanelPnSempMinMax.Controls.Add(Me.lblPnSempMax)
        Me.PanelPnSempMinMax.Controls.Add(Me.lblPnSempMin)
        Me.PanelPnSempMinMax.Name = "PanelPnSempMinMax"
        '
        'chkModulante
        '
        resources.ApplyResources(Me.chkModulante, "chkModulante")
        Me.chkModulante.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkModulante.Name = "chkModulante"
        Me.chkModulante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblPnSempMax
        '
        resources.ApplyResources(Me.lblPnSempMax, "lblPnSempMax")
        Me.lblPnSempMax.Name = "lblPnSempMax"
        '
        'lblPnSempMin
        '
        resources.ApplyResources(Me.lblPnSempMin, "lblPnSempMin")
        Me.lblPnSempMin.Name = "lblPnSempMin"
        '
        'FrameProspetto31
        '
        resources.ApplyResources(Me.FrameProspetto31, "FrameProspetto31")
        Me.FrameProspetto31.BackColor = System.Drawing.Color.White
        Me.FrameProspetto31.Controls.Add(Me.cmbVersioneACS_31)
        Me.FrameProspetto31.Controls.Add(Me.Label263)
        Me.FrameProspetto31.Controls.Add(Me.Label87)
        Me.FrameProspetto31.Controls.Add(Me.Label88)
        Me.FrameProspetto31.Controls.Add(Me.Label272)
        Me.FrameProspetto31.Controls.Add(Me.Label264)
        Me.FrameProspetto31.Controls.Add(Me.Label266)
        Me.FrameProspetto31.Controls.Add(Me.txtPn_ACS_31)
        Me.FrameProspetto31.Controls.Add(Me.Label271)
        Me.FrameProspetto31.Controls.Add(Me.Label270)
        Me.FrameProspetto31.Controls.Add(Me.txtRendimentoSistemaGenerazioneACS_31)
        Me.FrameProspetto31.Name = "FrameProspetto31"
        '
        'cmbVersioneACS_31
        '
        Me.cmbVersioneACS_31.DisplayMember = "Text"
        Me.cmbVersioneACS_31.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVersioneACS_31.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVersioneACS_31.ForeColor = System.Drawing.Color.Black
        Me.cmbVersioneACS_31.FormattingEnabled = true
        resources.ApplyResources(Me.cmbVersioneACS_31, "cmbVersioneACS_31")
        Me.cmbVersioneACS_31.Name = "cmbVersioneACS_31"
        Me.cmbVersioneACS_31.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label263
        '
        resources.ApplyResources(Me.Label263, "Label263")
        Me.Label263.BackColor = System.Drawing.Color.Transparent
        Me.Label263.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label263.ForeColor = System.Drawing.Color.Black
        Me.Label263.Name = "Label263"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label87.ForeColor = System.Drawing.Color.Black
        Me.Label87.Name = "Label87"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Name = "Label88"
        '
        'Label272
        '
        resources.ApplyResources(Me.Label272, "Label272")
        Me.Label272.BackColor = System.Drawing.Color.Transparent
        Me.Label272.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label272.ForeColor = System.Drawing.Color.Black
        Me.Label272.Name = "Label272"
        '
        'Label264
        '
        resources.ApplyResources(Me.Label264, "Label264")
        Me.Label264.Name = "Label264"
        '
        'Label266
        '
        resources.ApplyResources(Me.Label266, "Label266")
        Me.Label266.Name = "Label266"
        '
        'txtPn_ACS_31
        '
        Me.txtPn_ACS_31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtPn_ACS_31, "txtPn_ACS_31")
        Me.txtPn_ACS_31.Name = "txtPn_ACS_31"
        Me.txtPn_ACS_31.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtPn_ACS_31.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtPn_ACS_31.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtPn_ACS_31.ValoreMaxValidazione = 0R
        Me.txtPn_ACS_31.ValoreMinValidazione = 0R
        '
        'Label271
        '
        resources.ApplyResources(Me.Label271, "Label271")
        Me.Label271.Name = "Label271"
        '
        'Label270
        '
        resources.ApplyResources(Me.Label270, "Label270")
        Me.Label270.Name = "Label270"
        '
        'txtRendimentoSistemaGenerazioneACS_31
        '
        Me.txtRendimentoSistemaGenerazioneACS_31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtRendimentoSistemaGenerazioneACS_31, "txtRendimentoSistemaGenerazioneACS_31")
        Me.txtRendimentoSistemaGenerazioneACS_31.Name = "txtRendimentoSistemaGenerazioneACS_31"
        Me.txtRendimentoSistemaGenerazioneACS_31.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRendimentoSistemaGenerazioneACS_31.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtRendimentoSistemaGenerazioneACS_31.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtRendimentoSistemaGenerazioneACS_31.ValoreMaxValidazione = 0R
        Me.txtRendimentoSistemaGenerazioneACS_31.ValoreMinValidazione = 0R
        '
        'Label135
        '
        resources.ApplyResources(Me.Label135, "Label135")
        Me.Label135.BackColor = System.Drawing.Color.Transparent
        Me.Label135.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label135.ForeColor = System.Drawing.Color.Black
        Me.Label135.Name = "Label135"
        '
        'Label136
        '
        resources.ApplyResources(Me.Label136, "Label136")
        Me.Label136.Name = "Label136"
        '
        'Label137
        '
        resources.ApplyResources(Me.Label137, "Label137")
        Me.Label137.BackColor = System.Drawing.Color.Transparent
        Me.Label137.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label137.ForeColor = System.Drawing.Color.Black
        Me.Label137.Name = "Label137"
        '
        'Label208
        '
        resources.ApplyResources(Me.Label208, "Label208")
        Me.Label208.Name = "Label208"
        '
        'Label209
        '
        resources.ApplyResources(Me.Label209, "Label209")
        Me.Label209.Name = "Label209"
        '
        'txtWgn_PoACS_31
        '
        Me.txtWgn_PoACS_31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtWgn_PoACS_31, "txtWgn_PoACS_31")
        Me.txtWgn_PoACS_31.Name = "txtWgn_PoACS_31"
        Me.txtWgn_PoACS_31.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtWgn_PoACS_31.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtWgn_PoACS_31.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtWgn_PoACS_31.ValoreMaxValidazione = 0R
        Me.txtWgn_PoACS_31.ValoreMinValidazione = 0R
        '
        'Label210
        '
        resources.ApplyResources(Me.Label210, "Label210")
        Me.Label210.ForeColor = System.Drawing.Color.Black
        Me.Label210.Name = "Label210"
        '
        'Label261
        '
        resources.ApplyResources(Me.Label261, "Label261")
        Me.Label261.Name = "Label261"
        '
        'txtWaux_PnACS_31
        '
        Me.txtWaux_PnACS_31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtWaux_PnACS_31, "txtWaux_PnACS_31")
        Me.txtWaux_PnACS_31.Name = "txtWaux_PnACS_31"
        Me.txtWaux_PnACS_31.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtWaux_PnACS_31.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtWaux_PnACS_31.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtWaux_PnACS_31.ValoreMaxValidazione = 0R
        Me.txtWaux_PnACS_31.ValoreMinValidazione = 0R
        '
        'Label262
        '
        resources.ApplyResources(Me.Label262, "Label262")
        Me.Label262.ForeColor = System.Drawing.Color.Black
        Me.Label262.Name = "Label262"
        '
        'PanelPotenzeAusiliari
        '
        resources.ApplyResources(Me.PanelPotenzeAusiliari, "PanelPotenzeAusiliari")
        Me.PanelPotenzeAusiliari.BackColor = System.Drawing.Color.White
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label144)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label78)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label81)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label76)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label77)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label74)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label75)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.txtB3_kaf)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label68)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.txtB3_waf)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label69)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.txtB3_kbr)
        Me.PanelPotenzeAusiliari.Controls.Add(Me.Label64)
        Me.PanelPotenzeAusiliari.Name = "PanelPotenzeAusiliari"
        '
        'Label144
        '
        resources.ApplyResources(Me.Label144, "Label144")
        Me.Label144.Name = "Label144"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.BackColor = System.Drawing.Color.Transparent
        Me.Label78.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Name = "Label78"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Name = "Label81"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.Name = "Label76"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Name = "Label77"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Name = "Label74"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Name = "Label75"
        '
        'txtB3_kaf
        '
        Me.txtB3_kaf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_kaf, "txtB3_kaf")
        Me.txtB3_kaf.Name = "txtB3_kaf"
        Me.txtB3_kaf.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_kaf.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_kaf.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_kaf.ValoreMaxValidazione = 0R
        Me.txtB3_kaf.ValoreMinValidazione = 0R
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'txtB3_waf
        '
        Me.txtB3_waf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_waf, "txtB3_waf")
        Me.txtB3_waf.Name = "txtB3_waf"
        Me.txtB3_waf.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_waf.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_waf.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_waf.ValoreMaxValidazione = 0R
        Me.txtB3_waf.ValoreMinValidazione = 0R
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'txtB3_kbr
        '
        Me.txtB3_kbr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_kbr, "txtB3_kbr")
        Me.txtB3_kbr.Name = "txtB3_kbr"
        Me.txtB3_kbr.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_kbr.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_kbr.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_kbr.ValoreMaxValidazione = 0R
        Me.txtB3_kbr.ValoreMinValidazione = 0R
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'cmbB3_Wbr_min
        '
        Me.cmbB3_Wbr_min.DisplayMember = "Text"
        Me.cmbB3_Wbr_min.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_Wbr_min.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_Wbr_min.DropDownWidth = 450
        Me.cmbB3_Wbr_min.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_Wbr_min.FormattingEnabled = true
        resources.ApplyResources(Me.cmbB3_Wbr_min, "cmbB3_Wbr_min")
        Me.cmbB3_Wbr_min.Name = "cmbB3_Wbr_min"
        Me.cmbB3_Wbr_min.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbB3_B18
        '
        Me.cmbB3_B18.DisplayMember = "Text"
        Me.cmbB3_B18.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_B18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_B18.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_B18.FormattingEnabled = true
        resources.ApplyResources(Me.cmbB3_B18, "cmbB3_B18")
        Me.cmbB3_B18.Name = "cmbB3_B18"
        Me.cmbB3_B18.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label188
        '
        resources.ApplyResources(Me.Label188, "Label188")
        Me.Label188.Name = "Label188"
        '
        'Label173
        '
        resources.ApplyResources(Me.Label173, "Label173")
        Me.Label173.Name = "Label173"
        '
        'Label143
        '
        resources.ApplyResources(Me.Label143, "Label143")
        Me.Label143.Name = "Label143"
        '
        'Label142
        '
        resources.ApplyResources(Me.Label142, "Label142")
        Me.Label142.Name = "Label142"
        '
        'Label103
        '
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.BackColor = System.Drawing.Color.Transparent
        Me.Label103.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label103.ForeColor = System.Drawing.Color.Black
        Me.Label103.Name = "Label103"
        '
        'Label94
        '
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label94.ForeColor = System.Drawing.Color.Black
        Me.Label94.Name = "Label94"
        '
        'txtB3_wbrmin
        '
        Me.txtB3_wbrmin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_wbrmin, "txtB3_wbrmin")
        Me.txtB3_wbrmin.Name = "txtB3_wbrmin"
        Me.txtB3_wbrmin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_wbrmin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_wbrmin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_wbrmin.ValoreMaxValidazione = 0R
        Me.txtB3_wbrmin.ValoreMinValidazione = 0R
        '
        'Label115
        '
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.Name = "Label115"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.Name = "Label72"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Name = "Label73"
        '
        'txtB3_wbr
        '
        Me.txtB3_wbr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_wbr, "txtB3_wbr")
        Me.txtB3_wbr.Name = "txtB3_wbr"
        Me.txtB3_wbr.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_wbr.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_wbr.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_wbr.ValoreMaxValidazione = 0R
        Me.txtB3_wbr.ValoreMinValidazione = 0R
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'lockB3_ficn
        '
        Me.lockB3_ficn.BackColor = System.Drawing.Color.Transparent
        Me.lockB3_ficn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lockB3_ficn.CheckBoxImageChecked = CType(resources.GetObject("lockB3_ficn.CheckBoxImageChecked"),System.Drawing.Image)
        Me.lockB3_ficn.CheckBoxImageUnChecked = CType(resources.GetObject("lockB3_ficn.CheckBoxImageUnChecked"),System.Drawing.Image)
        Me.lockB3_ficn.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.lockB3_ficn, "lockB3_ficn")
        Me.lockB3_ficn.Name = "lockB3_ficn"
        Me.lockB3_ficn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lockB3_ficn.TextVisible = false
        Me.ToolTip1.SetToolTip(Me.lockB3_ficn, resources.GetString("lockB3_ficn.ToolTip"))
        '
        'txtB3_ficnminW
        '
        Me.txtB3_ficnminW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_ficnminW, "txtB3_ficnminW")
        Me.txtB3_ficnminW.Name = "txtB3_ficnminW"
        Me.txtB3_ficnminW.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_ficnminW.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_ficnminW.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_ficnminW.ValoreMaxValidazione = 0R
        Me.txtB3_ficnminW.ValoreMinValidazione = 0R
        '
        'txtB3_ficnW
        '
        Me.txtB3_ficnW.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtB3_ficnW, "txtB3_ficnW")
        Me.txtB3_ficnW.Name = "txtB3_ficnW"
        Me.txtB3_ficnW.TipDistanza = 5
        Me.txtB3_ficnW.TipVisibile = false
        '
        'txtB3_firefW
        '
        Me.txtB3_firefW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_firefW, "txtB3_firefW")
        Me.txtB3_firefW.Name = "txtB3_firefW"
        Me.txtB3_firefW.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_firefW.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_firefW.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_firefW.ValoreMaxValidazione = 0R
        Me.txtB3_firefW.ValoreMinValidazione = 0R
        '
        'Label104
        '
        resources.ApplyResources(Me.Label104, "Label104")
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label104.ForeColor = System.Drawing.Color.Black
        Me.Label104.Name = "Label104"
        '
        'Label105
        '
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.BackColor = System.Drawing.Color.Transparent
        Me.Label105.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label105.ForeColor = System.Drawing.Color.Black
        Me.Label105.Name = "Label105"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        '
        'txtB3_ficnmin
        '
        Me.txtB3_ficnmin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_ficnmin, "txtB3_ficnmin")
        Me.txtB3_ficnmin.Name = "txtB3_ficnmin"
        Me.txtB3_ficnmin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_ficnmin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_ficnmin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_ficnmin.ValoreMaxValidazione = 0R
        Me.txtB3_ficnmin.ValoreMinValidazione = 0R
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.Name = "Label107"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.ForeColor = System.Drawing.Color.Black
        Me.Label66.Name = "Label66"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label67.ForeColor = System.Drawing.Color.Black
        Me.Label67.Name = "Label67"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtB3_ficn
        '
        Me.txtB3_ficn.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtB3_ficn, "txtB3_ficn")
        Me.txtB3_ficn.Name = "txtB3_ficn"
        Me.txtB3_ficn.TipDistanza = 5
        Me.txtB3_ficn.TipVisibile = false
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'txtB3_firef
        '
        Me.txtB3_firef.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_firef, "txtB3_firef")
        Me.txtB3_firef.Name = "txtB3_firef"
        Me.txtB3_firef.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_firef.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_firef.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_firef.ValoreMaxValidazione = 0R
        Me.txtB3_firef.ValoreMinValidazione = 0R
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'PanelCondensazione
        '
        resources.ApplyResources(Me.PanelCondensazione, "PanelCondensazione")
        Me.PanelCondensazione.BackColor = System.Drawing.Color.White
        Me.PanelCondensazione.Controls.Add(Me.cmbB3_O2_Pm)
        Me.PanelCondensazione.Controls.Add(Me.Label300)
        Me.PanelCondensazione.Controls.Add(Me.Label299)
        Me.PanelCondensazione.Controls.Add(Me.Label189)
        Me.PanelCondensazione.Controls.Add(Me.Label124)
        Me.PanelCondensazione.Controls.Add(Me.Label125)
        Me.PanelCondensazione.Controls.Add(Me.Label148)
        Me.PanelCondensazione.Controls.Add(Me.Label147)
        Me.PanelCondensazione.Controls.Add(Me.Label146)
        Me.PanelCondensazione.Controls.Add(Me.Label145)
        Me.PanelCondensazione.Controls.Add(Me.Label132)
        Me.PanelCondensazione.Controls.Add(Me.Label133)
        Me.PanelCondensazione.Controls.Add(Me.txtB3_HUMfl)
        Me.PanelCondensazione.Controls.Add(Me.Label134)
        Me.PanelCondensazione.Controls.Add(Me.Label129)
        Me.PanelCondensazione.Controls.Add(Me.Label130)
        Me.PanelCondensazione.Controls.Add(Me.txtB3_HumAir)
        Me.PanelCondensazione.Controls.Add(Me.Label131)
        Me.PanelCondensazione.Controls.Add(Me.Label120)
        Me.PanelCondensazione.Controls.Add(Me.Label121)
        Me.PanelCondensazione.Controls.Add(Me.Label123)
        Me.PanelCondensazione.Controls.Add(Me.Label127)
        Me.PanelCondensazione.Controls.Add(Me.Label128)
        Me.PanelCondensazione.Controls.Add(Me.Label97)
        Me.PanelCondensazione.Controls.Add(Me.Label98)
        Me.PanelCondensazione.Controls.Add(Me.Label100)
        Me.PanelCondensazione.Controls.Add(Me.Label92)
        Me.PanelCondensazione.Controls.Add(Me.Label96)
        Me.PanelCondensazione.Controls.Add(Me.Label95)
        Me.PanelCondensazione.Controls.Add(Me.Label93)
        Me.PanelCondensazione.Controls.Add(Me.txtB3_o2fldrymin)
        Me.PanelCondensazione.Controls.Add(Me.txtB3_deltatwfl)
        Me.PanelCondensazione.Controls.Add(Me.txtB3_deltatwflmin)
        Me.PanelCondensazione.Controls.Add(Me.txtB3_o2fldry)
        Me.PanelCondensazione.Name = "PanelCondensazione"
        '
        'cmbB3_O2_Pm
        '
        Me.cmbB3_O2_Pm.DisplayMember = "Text"
        Me.cmbB3_O2_Pm.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbB3_O2_Pm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbB3_O2_Pm.ForeColor = System.Drawing.Color.Black
        Me.cmbB3_O2_Pm.FormattingEnabled = true
        resources.ApplyResources(Me.cmbB3_O2_Pm, "cmbB3_O2_Pm")
        Me.cmbB3_O2_Pm.Name = "cmbB3_O2_Pm"
        Me.cmbB3_O2_Pm.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label300
        '
        resources.ApplyResources(Me.Label300, "Label300")
        Me.Label300.Name = "Label300"
        '
        'Label299
        '
        resources.ApplyResources(Me.Label299, "Label299")
        Me.Label299.Name = "Label299"
        '
        'Label189
        '
        resources.ApplyResources(Me.Label189, "Label189")
        Me.Label189.Name = "Label189"
        '
        'Label124
        '
        resources.ApplyResources(Me.Label124, "Label124")
        Me.Label124.BackColor = System.Drawing.Color.Transparent
        Me.Label124.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label124.ForeColor = System.Drawing.Color.Black
        Me.Label124.Name = "Label124"
        '
        'Label125
        '
        resources.ApplyResources(Me.Label125, "Label125")
        Me.Label125.Name = "Label125"
        '
        'Label148
        '
        resources.ApplyResources(Me.Label148, "Label148")
        Me.Label148.Name = "Label148"
        '
        'Label147
        '
        resources.ApplyResources(Me.Label147, "Label147")
        Me.Label147.Name = "Label147"
        '
        'Label146
        '
        resources.ApplyResources(Me.Label146, "Label146")
        Me.Label146.Name = "Label146"
        '
        'Label145
        '
        resources.ApplyResources(Me.Label145, "Label145")
        Me.Label145.Name = "Label145"
        '
        'Label132
        '
        resources.ApplyResources(Me.Label132, "Label132")
        Me.Label132.BackColor = System.Drawing.Color.Transparent
        Me.Label132.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label132.ForeColor = System.Drawing.Color.Black
        Me.Label132.Name = "Label132"
        '
        'Label133
        '
        resources.ApplyResources(Me.Label133, "Label133")
        Me.Label133.BackColor = System.Drawing.Color.Transparent
        Me.Label133.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label133.ForeColor = System.Drawing.Color.Black
        Me.Label133.Name = "Label133"
        '
        'txtB3_HUMfl
        '
        Me.txtB3_HUMfl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_HUMfl, "txtB3_HUMfl")
        Me.txtB3_HUMfl.Name = "txtB3_HUMfl"
        Me.txtB3_HUMfl.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_HUMfl.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_HUMfl.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_HUMfl.ValoreMaxValidazione = 0R
        Me.txtB3_HUMfl.ValoreMinValidazione = 0R
        '
        'Label134
        '
        resources.ApplyResources(Me.Label134, "Label134")
        Me.Label134.Name = "Label134"
        '
        'Label129
        '
        resources.ApplyResources(Me.Label129, "Label129")
        Me.Label129.BackColor = System.Drawing.Color.Transparent
        Me.Label129.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label129.ForeColor = System.Drawing.Color.Black
        Me.Label129.Name = "Label129"
        '
        'Label130
        '
        resources.ApplyResources(Me.Label130, "Label130")
        Me.Label130.BackColor = System.Drawing.Color.Transparent
        Me.Label130.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label130.ForeColor = System.Drawing.Color.Black
        Me.Label130.Name = "Label130"
        '
        'txtB3_HumAir
        '
        Me.txtB3_HumAir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_HumAir, "txtB3_HumAir")
        Me.txtB3_HumAir.Name = "txtB3_HumAir"
        Me.txtB3_HumAir.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_HumAir.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_HumAir.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_HumAir.ValoreMaxValidazione = 0R
        Me.txtB3_HumAir.ValoreMinValidazione = 0R
        '
        'Label131
        '
        resources.ApplyResources(Me.Label131, "Label131")
        Me.Label131.Name = "Label131"
        '
        'Label120
        '
        resources.ApplyResources(Me.Label120, "Label120")
        Me.Label120.BackColor = System.Drawing.Color.Transparent
        Me.Label120.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label120.ForeColor = System.Drawing.Color.Black
        Me.Label120.Name = "Label120"
        '
        'Label121
        '
        resources.ApplyResources(Me.Label121, "Label121")
        Me.Label121.Name = "Label121"
        '
        'Label123
        '
        resources.ApplyResources(Me.Label123, "Label123")
        Me.Label123.Name = "Label123"
        '
        'Label127
        '
        resources.ApplyResources(Me.Label127, "Label127")
        Me.Label127.Name = "Label127"
        '
        'Label128
        '
        resources.ApplyResources(Me.Label128, "Label128")
        Me.Label128.BackColor = System.Drawing.Color.Transparent
        Me.Label128.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label128.ForeColor = System.Drawing.Color.Black
        Me.Label128.Name = "Label128"
        '
        'Label97
        '
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Name = "Label97"
        '
        'Label98
        '
        resources.ApplyResources(Me.Label98, "Label98")
        Me.Label98.Name = "Label98"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.Name = "Label100"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label92.ForeColor = System.Drawing.Color.Black
        Me.Label92.Name = "Label92"
        '
        'Label96
        '
        resources.ApplyResources(Me.Label96, "Label96")
        Me.Label96.Name = "Label96"
        '
        'Label95
        '
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.Name = "Label95"
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label93.ForeColor = System.Drawing.Color.Black
        Me.Label93.Name = "Label93"
        '
        'txtB3_o2fldrymin
        '
        Me.txtB3_o2fldrymin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_o2fldrymin, "txtB3_o2fldrymin")
        Me.txtB3_o2fldrymin.Name = "txtB3_o2fldrymin"
        Me.txtB3_o2fldrymin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_o2fldrymin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_o2fldrymin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_o2fldrymin.ValoreMaxValidazione = 0R
        Me.txtB3_o2fldrymin.ValoreMinValidazione = 0R
        '
        'txtB3_deltatwfl
        '
        Me.txtB3_deltatwfl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_deltatwfl, "txtB3_deltatwfl")
        Me.txtB3_deltatwfl.Name = "txtB3_deltatwfl"
        Me.txtB3_deltatwfl.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_deltatwfl.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_deltatwfl.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_deltatwfl.ValoreMaxValidazione = 0R
        Me.txtB3_deltatwfl.ValoreMinValidazione = 0R
        '
        'txtB3_deltatwflmin
        '
        Me.txtB3_deltatwflmin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_deltatwflmin, "txtB3_deltatwflmin")
        Me.txtB3_deltatwflmin.Name = "txtB3_deltatwflmin"
        Me.txtB3_deltatwflmin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_deltatwflmin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_deltatwflmin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_deltatwflmin.ValoreMaxValidazione = 0R
        Me.txtB3_deltatwflmin.ValoreMinValidazione = 0R
        '
        'txtB3_o2fldry
        '
        Me.txtB3_o2fldry.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtB3_o2fldry, "txtB3_o2fldry")
        Me.txtB3_o2fldry.Name = "txtB3_o2fldry"
        Me.txtB3_o2fldry.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtB3_o2fldry.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtB3_o2fldry.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtB3_o2fldry.ValoreMaxValidazione = 0R
        Me.txtB3_o2fldry.ValoreMinValidazione = 0R
        '
        'PanelCondensazioneRendimenti
        '
        resources.ApplyResources(Me.PanelCondensazioneRendimenti, "PanelCondensazioneRendimenti")
        Me.PanelCondensazioneRendimenti.BackColor = System.Drawing.Color.White
        Me.PanelCondensazioneRendimenti.Controls.Add(Me.Label7)
        Me.PanelCondensazioneRendimenti.Controls.Add(Me.Label138)
        Me.PanelCondensazioneRendimenti.Controls.Add(Me.lockB3_Eta)
        Me.PanelCondensazioneRendimenti.Controls.Add(Me.Label47)
        Me.PanelCondensazioneRendimenti.Controls.Add(Me.Label139)
        Me.PanelCondensazioneRendimenti.Controls.Add(Me.txtB3_Eta30)
        Me.PanelCondensazioneRendimenti.Controls.Add(Me.txtB3_Eta100)
        Me.PanelCondensazioneRendimenti.Controls.Add(Me.Label140)
        Me.PanelCondensazioneRendimenti.Name = "PanelCondensazioneRendimenti"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'Label138
        '
        resources.ApplyResources(Me.Label138, "Label138")
        Me.Label138.BackColor = System.Drawing.Color.Transparent
        Me.Label138.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label138.ForeColor = System.Drawing.Color.Black
        Me.Label138.Name = "Label138"
        '
        'lockB3_Eta
        '
        Me.lockB3_Eta.BackColor = System.Drawing.Color.Transparent
        Me.lockB3_Eta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lockB3_Eta.CheckBoxImageChecked = CType(resources.GetObject("lockB3_Eta.CheckBoxImageChecked"),System.Drawing.Image)
        Me.lockB3_Eta.CheckBoxImageUnChecked = CType(resources.GetObject("lockB3_Eta.CheckBoxImageUnChecked"),System.Drawing.Image)
        Me.lockB3_Eta.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.lockB3_Eta, "lockB3_Eta")
        Me.lockB3_Eta.Name = "lockB3_Eta"
        Me.lockB3_Eta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lockB3_Eta.TextVisible = false
        Me.ToolTip1.SetToolTip(Me.lockB3_Eta, resources.GetString("lockB3_Eta.ToolTip"))
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Name = "Label47"
        '
        'Label139
        '
        resources.ApplyResources(Me.Label139, "Label139")
        Me.Label139.BackColor = System.Drawing.Color.Transparent
        Me.Label139.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label139.ForeColor = System.Drawing.Color.Black
        Me.Label139.Name = "Label139"
        '
        'txtB3_Eta30
        '
        Me.txtB3_Eta30.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtB3_Eta30, "txtB3_Eta30")
        Me.txtB3_Eta30.Name = "txtB3_Eta30"
        Me.txtB3_Eta30.TipDistanza = 5
        Me.txtB3_Eta30.TipVisibile = false
        '
        'txtB3_Eta100
        '
        Me.txtB3_Eta100.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtB3_Eta100, "txtB3_Eta100")
        Me.txtB3_Eta100.Name = "txtB3_Eta100"
        Me.txtB3_Eta100.TipDistanza = 5
        Me.txtB3_Eta100.TipVisibile = false
        '
        'Label140
        '
        resources.ApplyResources(Me.Label140, "Label140")
        Me.Label140.Name = "Label140"
        '
        'PanelPnCasiPrioritaACS_B2Nominale
        '
        resources.ApplyResources(Me.PanelPnCasiPrioritaACS_B2Nominale, "PanelPnCasiPrioritaACS_B2Nominale")
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.Label280)
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.Label281)
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.Label282)
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.txtFi_gn_PnW)
        Me.PanelPnCasiPrioritaACS_B2Nominale.Controls.Add(Me.Label279)
        Me.PanelPnCasiPrioritaACS_B2Nominale.Name = "PanelPnCasiPrioritaACS_B2Nominale"
        '
        'Label280
        '
        resources.ApplyResources(Me.Label280, "Label280")
        Me.Label280.BackColor = System.Drawing.Color.Transparent
        Me.Label280.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label280.ForeColor = System.Drawing.Color.Black
        Me.Label280.Name = "Label280"
        '
        'Label281
        '
        resources.ApplyResources(Me.Label281, "Label281")
        Me.Label281.BackColor = System.Drawing.Color.Transparent
        Me.Label281.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label281.ForeColor = System.Drawing.Color.Black
        Me.Label281.Name = "Label281"
        '
        'Label282
        '
        resources.ApplyResources(Me.Label282, "Label282")
        Me.Label282.Name = "Label282"
        '
        'txtFi_gn_PnW
        '
        Me.txtFi_gn_PnW.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_PnW, "txtFi_gn_PnW")
        Me.txtFi_gn_PnW.Name = "txtFi_gn_PnW"
        Me.txtFi_gn_PnW.TipDistanza = 5
        Me.txtFi_gn_PnW.TipVisibile = false
        '
        'Label279
        '
        resources.ApplyResources(Me.Label279, "Label279")
        Me.Label279.Name = "Label279"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'txtW_aux_Pn
        '
        Me.txtW_aux_Pn.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtW_aux_Pn, "txtW_aux_Pn")
        Me.txtW_aux_Pn.Name = "txtW_aux_Pn"
        Me.txtW_aux_Pn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtW_aux_Pn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtW_aux_Pn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtW_aux_Pn.ValoreMaxValidazione = 0R
        Me.txtW_aux_Pn.ValoreMinValidazione = 0R
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label166
        '
        resources.ApplyResources(Me.Label166, "Label166")
        Me.Label166.Name = "Label166"
        '
        'Label165
        '
        resources.ApplyResources(Me.Label165, "Label165")
        Me.Label165.Name = "Label165"
        '
        'Label159
        '
        resources.ApplyResources(Me.Label159, "Label159")
        Me.Label159.BackColor = System.Drawing.Color.Transparent
        Me.Label159.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label159.ForeColor = System.Drawing.Color.Black
        Me.Label159.Name = "Label159"
        '
        'Label160
        '
        resources.ApplyResources(Me.Label160, "Label160")
        Me.Label160.BackColor = System.Drawing.Color.Transparent
        Me.Label160.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label160.ForeColor = System.Drawing.Color.Black
        Me.Label160.Name = "Label160"
        '
        'txtf_cor_Pn
        '
        Me.txtf_cor_Pn.BackColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer))
        Me.txtf_cor_Pn.IsReadonly = true
        resources.ApplyResources(Me.txtf_cor_Pn, "txtf_cor_Pn")
        Me.txtf_cor_Pn.Name = "txtf_cor_Pn"
        Me.txtf_cor_Pn.ReadOnly = true
        Me.txtf_cor_Pn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtf_cor_Pn.TabStop = false
        Me.txtf_cor_Pn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtf_cor_Pn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtf_cor_Pn.ValoreMaxValidazione = 0R
        Me.txtf_cor_Pn.ValoreMinValidazione = 0R
        '
        'Label161
        '
        resources.ApplyResources(Me.Label161, "Label161")
        Me.Label161.Name = "Label161"
        '
        'Label156
        '
        resources.ApplyResources(Me.Label156, "Label156")
        Me.Label156.BackColor = System.Drawing.Color.Transparent
        Me.Label156.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label156.ForeColor = System.Drawing.Color.Black
        Me.Label156.Name = "Label156"
        '
        'Label157
        '
        resources.ApplyResources(Me.Label157, "Label157")
        Me.Label157.BackColor = System.Drawing.Color.Transparent
        Me.Label157.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label157.ForeColor = System.Drawing.Color.Black
        Me.Label157.Name = "Label157"
        '
        'txtTeta_gn_test_Pn
        '
        Me.txtTeta_gn_test_Pn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtTeta_gn_test_Pn, "txtTeta_gn_test_Pn")
        Me.txtTeta_gn_test_Pn.Name = "txtTeta_gn_test_Pn"
        Me.txtTeta_gn_test_Pn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtTeta_gn_test_Pn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtTeta_gn_test_Pn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtTeta_gn_test_Pn.ValoreMaxValidazione = 0R
        Me.txtTeta_gn_test_Pn.ValoreMinValidazione = 0R
        '
        'Label158
        '
        resources.ApplyResources(Me.Label158, "Label158")
        Me.Label158.Name = "Label158"
        '
        'Label152
        '
        resources.ApplyResources(Me.Label152, "Label152")
        Me.Label152.BackColor = System.Drawing.Color.Transparent
        Me.Label152.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label152.ForeColor = System.Drawing.Color.Black
        Me.Label152.Name = "Label152"
        '
        'Label153
        '
        resources.ApplyResources(Me.Label153, "Label153")
        Me.Label153.BackColor = System.Drawing.Color.Transparent
        Me.Label153.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label153.ForeColor = System.Drawing.Color.Black
        Me.Label153.Name = "Label153"
        '
        'Label149
        '
        resources.ApplyResources(Me.Label149, "Label149")
        Me.Label149.BackColor = System.Drawing.Color.Transparent
        Me.Label149.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label149.ForeColor = System.Drawing.Color.Black
        Me.Label149.Name = "Label149"
        '
        'Label155
        '
        resources.ApplyResources(Me.Label155, "Label155")
        Me.Label155.BackColor = System.Drawing.Color.Transparent
        Me.Label155.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label155.ForeColor = System.Drawing.Color.Black
        Me.Label155.Name = "Label155"
        '
        'txtEta_gn_Pn
        '
        Me.txtEta_gn_Pn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtEta_gn_Pn, "txtEta_gn_Pn")
        Me.txtEta_gn_Pn.Name = "txtEta_gn_Pn"
        Me.txtEta_gn_Pn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtEta_gn_Pn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtEta_gn_Pn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtEta_gn_Pn.ValoreMaxValidazione = 0R
        Me.txtEta_gn_Pn.ValoreMinValidazione = 0R
        '
        'Label154
        '
        resources.ApplyResources(Me.Label154, "Label154")
        Me.Label154.Name = "Label154"
        '
        'Label150
        '
        resources.ApplyResources(Me.Label150, "Label150")
        Me.Label150.Name = "Label150"
        '
        'txtFi_gn_Pn
        '
        Me.txtFi_gn_Pn.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFi_gn_Pn, "txtFi_gn_Pn")
        Me.txtFi_gn_Pn.Name = "txtFi_gn_Pn"
        Me.txtFi_gn_Pn.TipDistanza = 5
        Me.txtFi_gn_Pn.TipVisibile = false
        '
        'Label151
        '
        resources.ApplyResources(Me.Label151, "Label151")
        Me.Label151.Name = "Label151"
        '
        'PanelPnCasiPrioritaACS_B2Intermedia
        '
        resources.ApplyResources(Me.PanelPnCasiPrioritaACS_B2Intermedia, "PanelPnCasiPrioritaACS_B2Intermedia")
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.Label286)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.Label283)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.Label284)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.Label285)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Controls.Add(Me.txtFi_gn_PintW)
        Me.PanelPnCasiPrioritaACS_B2Intermedia.Name = "PanelPnCasiPrioritaACS_B2Intermedia"
        '
        'Label286
        '
        resources.ApplyResources(Me.Label286, "Label286")
        Me.Label286.Name = "Label286"
        '
        'Label283
        '
        resources.ApplyResources(Me.Label283, "Label283")
        Me.Label283.BackColor = System.Drawing.Color.Transparent
        Me.Label283.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label283.ForeColor = System.Drawing.Color.Black
        Me.Label283.Name = "Label283"
        '
        'Label284
        '
        resources.ApplyResources(Me.Label284, "Label284")
        Me.Label284.BackColor = System.Drawing.Color.Transparent
        Me.Label284.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label284.ForeColor = System.Drawing.Color.Black
        Me.Label284.Name = "Label284"
        '
        'Label285
        '
        resources.ApplyResources(Me.Label285, "Label285")
        Me.Label285.Name = "Label285"
        '
        'txtFi_gn_PintW
        '
        Me.txtFi_gn_PintW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtFi_gn_PintW, "txtFi_gn_PintW")
        Me.txtFi_gn_PintW.Name = "txtFi_gn_PintW"
        Me.txtFi_gn_PintW.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtFi_gn_PintW.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtFi_gn_PintW.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtFi_gn_PintW.ValoreMaxValidazione = 0R
        Me.txtFi_gn_PintW.ValoreMinValidazione = 0R
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Name = "Label40"
        '
        'txtW_aux_Pint
        '
        Me.txtW_aux_Pint.AcceptsTab = true
        Me.txtW_aux_Pint.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtW_aux_Pint, "txtW_aux_Pint")
        Me.txtW_aux_Pint.Name = "txtW_aux_Pint"
        Me.txtW_aux_Pint.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtW_aux_Pint.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtW_aux_Pint.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtW_aux_Pint.ValoreMaxValidazione = 0R
        Me.txtW_aux_Pint.ValoreMinValidazione = 0R
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label175
        '
        resources.ApplyResources(Me.Label175, "Label175")
        Me.Label175.BackColor = System.Drawing.Color.Transparent
        Me.Label175.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label175.ForeColor = System.Drawing.Color.Black
        Me.Label175.Name = "Label175"
        '
        'Label169
        '
        resources.ApplyResources(Me.Label169, "Label169")
        Me.Label169.Name = "Label169"
        '
        'Label170
        '
        resources.ApplyResources(Me.Label170, "Label170")
        Me.Label170.Name = "Label170"
        '
        'Label174
        '
        resources.ApplyResources(Me.Label174, "Label174")
        Me.Label174.BackColor = System.Drawing.Color.Transparent
        Me.Label174.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label174.ForeColor = System.Drawing.Color.Black
        Me.Label174.Name = "Label174"
        '
        'txtf_cor_Pint
        '
        Me.txtf_cor_Pint.BackColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer))
        Me.txtf_cor_Pint.IsReadonly = true
        resources.ApplyResources(Me.txtf_cor_Pint, "txtf_cor_Pint")
        Me.txtf_cor_Pint.Name = "txtf_cor_Pint"
        Me.txtf_cor_Pint.ReadOnly = true
        Me.txtf_cor_Pint.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtf_cor_Pint.TabStop = false
        Me.txtf_cor_Pint.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtf_cor_Pint.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtf_cor_Pint.ValoreMaxValidazione = 0R
        Me.txtf_cor_Pint.ValoreMinValidazione = 0R
        '
        'Label176
        '
        resources.ApplyResources(Me.Label176, "Label176")
        Me.Label176.Name = "Label176"
        '
        'Label177
        '
        resources.ApplyResources(Me.Label177, "Label177")
        Me.Label177.BackColor = System.Drawing.Color.Transparent
        Me.Label177.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label177.ForeColor = System.Drawing.Color.Black
        Me.Label177.Name = "Label177"
        '
        'Label178
        '
        resources.ApplyResources(Me.Label178, "Label178")
        Me.Label178.BackColor = System.Drawing.Color.Transparent
        Me.Label178.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label178.ForeColor = System.Drawing.Color.Black
        Me.Label178.Name = "Label178"
        '
        'txtTeta_gn_test_Pint
        '
        Me.txtTeta_gn_test_Pint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        resources.ApplyResources(Me.txtTeta_gn_test_Pint, "txtTeta_gn_test_Pint")
        Me.txtTeta_gn_test_Pint.Name = "txtTeta_gn_test_Pint"
        Me.txtTeta_gn_test_Pint.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtTeta_gn_test_Pint.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtTeta_gn_test_Pint.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtTeta_gn_test_Pint.ValoreMaxValidazione = 0R
        Me.txtTeta_gn_test_Pint.ValoreMinValidazione = 0R
        '
        'Label179
        '
        resources.ApplyResources(Me.Label179, "Label179")
        Me.Label179.Name = "Label179"
        '
        'Label180
        '
        resources.ApplyResources(Me.Label180, "Label180")
        Me.Label180.BackColor = System.Drawing.Color.Transparent
        Me.Label180.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label180.ForeColor = System.Drawing.Color.Black
        Me.Label180.Name = "Label180"
    End Sub

End Class
