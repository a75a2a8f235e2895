Partial Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(31, 432)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(27, 12)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "SHUT"
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(21, 458)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(72, 19)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Resistenza"
        Me.lblPermeabilita.AutoSize = True
        Me.lblPermeabilita.BackColor = System.Drawing.Color.White
        Me.lblPermeabilita.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPermeabilita.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPermeabilita.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPermeabilita.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPermeabilita.Location = New System.Drawing.Point(21, 130)
        Me.lblPermeabilita.Name = "lblPermeabilita"
        Me.lblPermeabilita.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPermeabilita.Size = New System.Drawing.Size(83, 19)
        Me.lblPermeabilita.TabIndex = 0
        Me.lblPermeabilita.Text = "Permeabilità"
        Me.Label29.AutoSize = True
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(21, 425)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(15, 21)
        Me.Label29.TabIndex = 3
        Me.Label29.Text = "f"
        Me.txtFshut.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtFshut.Location = New System.Drawing.Point(128, 423)
        Me.txtFshut.Name = "txtFshut"
        Me.txtFshut.Size = New System.Drawing.Size(70, 25)
        Me.txtFshut.TabIndex = 5
        Me.txtFshut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExpPanelOpAvanzate.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpPanelOpAvanzate.Controls.Add(Me.pnlOpzioniAvanzate)
        Me.ExpPanelOpAvanzate.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelOpAvanzate.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpPanelOpAvanzate.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.ExpPanelOpAvanzate.HideControlsWhenCollapsed = True
        Me.ExpPanelOpAvanzate.Location = New System.Drawing.Point(1, 642)
        Me.ExpPanelOpAvanzate.Name = "ExpPanelOpAvanzate"
        Me.ExpPanelOpAvanzate.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.ExpPanelOpAvanzate.Size = New System.Drawing.Size(486, 666)
        Me.ExpPanelOpAvanzate.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelOpAvanzate.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelOpAvanzate.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelOpAvanzate.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelOpAvanzate.Style.GradientAngle = 90
        Me.ExpPanelOpAvanzate.TabIndex = 2
        Me.ExpPanelOpAvanzate.TitleHeight = 0
        Me.ExpPanelOpAvanzate.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelOpAvanzate.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelOpAvanzate.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpPanelOpAvanzate.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelOpAvanzate.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelOpAvanzate.TitleStyle.GradientAngle = 90
        Me.ExpPanelOpAvanzate.TitleText = "Opzioni avanzate"
        Me.pnlOpzioniAvanzate.BackColor = System.Drawing.Color.White
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label134)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label133)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label132)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label131)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label130)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label129)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label128)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label31)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label68)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label26)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.btnCoeffTrasmVetro)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.txtg_gl_n)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label7_4)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.RadioRicavati)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.txtTauTrasm)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.RadioDichiarati)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.lblCoeffTrasmVetro)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label14)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label23)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.cmbTipoVetro_Coeff_Trasm_Solare)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.PanelDichiarati)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.lblNormaRif)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.lblChiusureOscuranti)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.PctFshut)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.ButLucchetto2B)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.txtDR)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label7_0)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.btnCopiaSupVetrata)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label38)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.cmbTelaio_UNI)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label17)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.txtFshut)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label21)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label24)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.ButLucchetto2C)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.txtUg)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label20)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.cmbMaterialeTelaio_Vetro)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label1_15)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label1_41)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label7_3)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.cmbProprieta_Vetro)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label7_5)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label7_1)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label1_27)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label52)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label1_40)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.ButLucchetto2A)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.lblSpessoreDistanza10077)
        Me.pnlOpzioniAvanzate.Controls.Add(Me._Label1_33)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.txtUf)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.cmbSpessore_Telaio)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.txtEpsilon)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.PctEmissivita)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.txtPsi_g)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Label29)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Panel_SchermaturaTenda)
        Me.pnlOpzioniAvanzate.Controls.Add(Me.Panel_SchermaturaAltro)
        Me.pnlOpzioniAvanzate.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOpzioniAvanzate.Location = New System.Drawing.Point(0, 0)
        Me.pnlOpzioniAvanzate.Name = "pnlOpzioniAvanzate"
        Me.pnlOpzioniAvanzate.Size = New System.Drawing.Size(486, 668)
        Me.pnlOpzioniAvanzate.TabIndex = 6
        Me.Label134.AutoSize = True
        Me.Label134.BackColor = System.Drawing.Color.White
        Me.Label134.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label134.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label134.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label134.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label134.Location = New System.Drawing.Point(21, 618)
        Me.Label134.Name = "Label134"
        Me.Label134.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label134.Size = New System.Drawing.Size(86, 19)
        Me.Label134.TabIndex = 767
        Me.Label134.Text = "Trasmittanza"
        Me.Label133.AutoSize = True
        Me.Label133.BackColor = System.Drawing.Color.White
        Me.Label133.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label133.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label133.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label133.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label133.Location = New System.Drawing.Point(9, 324)
        Me.Label133.Name = "Label133"
        Me.Label133.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label133.Size = New System.Drawing.Size(221, 25)
        Me.Label133.TabIndex = 766
        Me.Label133.Text = "Apporti solari e chiusure"
        Me.Label132.AutoSize = True
        Me.Label132.BackColor = System.Drawing.Color.White
        Me.Label132.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label132.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label132.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label132.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label132.Location = New System.Drawing.Point(21, 291)
        Me.Label132.Name = "Label132"
        Me.Label132.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label132.Size = New System.Drawing.Size(86, 19)
        Me.Label132.TabIndex = 765
        Me.Label132.Text = "Trasmittanza"
        Me.Label131.AutoSize = True
        Me.Label131.BackColor = System.Drawing.Color.White
        Me.Label131.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label131.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label131.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label131.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label131.Location = New System.Drawing.Point(9, 229)
        Me.Label131.Name = "Label131"
        Me.Label131.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label131.Size = New System.Drawing.Size(61, 25)
        Me.Label131.TabIndex = 764
        Me.Label131.Text = "Telaio"
        Me.Label130.AutoSize = True
        Me.Label130.BackColor = System.Drawing.Color.White
        Me.Label130.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label130.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label130.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label130.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label130.Location = New System.Drawing.Point(21, 194)
        Me.Label130.Name = "Label130"
        Me.Label130.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label130.Size = New System.Drawing.Size(86, 19)
        Me.Label130.TabIndex = 763
        Me.Label130.Text = "Trasmittanza"
        Me.Label129.AutoSize = True
        Me.Label129.BackColor = System.Drawing.Color.White
        Me.Label129.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label129.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label129.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label129.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label129.Location = New System.Drawing.Point(9, 97)
        Me.Label129.Name = "Label129"
        Me.Label129.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label129.Size = New System.Drawing.Size(176, 25)
        Me.Label129.TabIndex = 762
        Me.Label129.Text = "Giunto telaio-vetro"
        Me.Label128.AutoSize = True
        Me.Label128.BackColor = System.Drawing.Color.White
        Me.Label128.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label128.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label128.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label128.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label128.Location = New System.Drawing.Point(9, 36)
        Me.Label128.Name = "Label128"
        Me.Label128.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label128.Size = New System.Drawing.Size(58, 25)
        Me.Label128.TabIndex = 761
        Me.Label128.Text = "Vetro"
        Me.Panel_SchermaturaTenda.Controls.Add(Me.Label86)
        Me.Panel_SchermaturaTenda.Controls.Add(Me.Label85)
        Me.Panel_SchermaturaTenda.Controls.Add(Me.Label83)
        Me.Panel_SchermaturaTenda.Controls.Add(Me.Label84)
        Me.Panel_SchermaturaTenda.Controls.Add(Me.txtggl_sh_SU_ggl)
        Me.Panel_SchermaturaTenda.Location = New System.Drawing.Point(129, 613)
        Me.Panel_SchermaturaTenda.Name = "Panel_SchermaturaTenda"
        Me.Panel_SchermaturaTenda.Size = New System.Drawing.Size(331, 28)
        Me.Panel_SchermaturaTenda.TabIndex = 3
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.White
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.Label86.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label86.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label86.Location = New System.Drawing.Point(64, 10)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(12, 12)
        Me.Label86.TabIndex = 3
        Me.Label86.Text = "gl"
        Me.Label85.AutoSize = True
        Me.Label85.BackColor = System.Drawing.Color.White
        Me.Label85.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label85.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label85.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label85.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label85.Location = New System.Drawing.Point(45, 5)
        Me.Label85.Name = "Label85"
        Me.Label85.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label85.Size = New System.Drawing.Size(22, 19)
        Me.Label85.TabIndex = 2
        Me.Label85.Text = "/g"
        Me.Label83.AutoSize = True
        Me.Label83.BackColor = System.Drawing.Color.White
        Me.Label83.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label83.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.Label83.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label83.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label83.Location = New System.Drawing.Point(23, 10)
        Me.Label83.Name = "Label83"
        Me.Label83.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label83.Size = New System.Drawing.Size(23, 12)
        Me.Label83.TabIndex = 1
        Me.Label83.Text = "gl,sh"
        Me.Label84.AutoSize = True
        Me.Label84.BackColor = System.Drawing.Color.White
        Me.Label84.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label84.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label84.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label84.Location = New System.Drawing.Point(11, 4)
        Me.Label84.Name = "Label84"
        Me.Label84.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label84.Size = New System.Drawing.Size(17, 19)
        Me.Label84.TabIndex = 0
        Me.Label84.Text = "g"
        Me.txtggl_sh_SU_ggl.AcceptsReturn = True
        Me.txtggl_sh_SU_ggl.BackColor = System.Drawing.Color.White
        Me.txtggl_sh_SU_ggl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtggl_sh_SU_ggl.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtggl_sh_SU_ggl.ForeColor = System.Drawing.Color.Black
        Me.txtggl_sh_SU_ggl.Location = New System.Drawing.Point(84, 3)
        Me.txtggl_sh_SU_ggl.MaxLength = 0
        Me.txtggl_sh_SU_ggl.Name = "txtggl_sh_SU_ggl"
        Me.txtggl_sh_SU_ggl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtggl_sh_SU_ggl.Size = New System.Drawing.Size(50, 25)
        Me.txtggl_sh_SU_ggl.TabIndex = 4
        Me.txtggl_sh_SU_ggl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label68.AutoSize = True
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label68.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label68.Location = New System.Drawing.Point(385, 366)
        Me.Label68.Name = "Label68"
        Me.Label68.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label68.Size = New System.Drawing.Size(19, 12)
        Me.Label68.TabIndex = 3
        Me.Label68.Text = "gl,n"
        Me.Panel_SchermaturaAltro.Controls.Add(Me.Label19)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.Label81)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.txtggl_sh_d)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.Label15)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.Label16)
        Me.Panel_SchermaturaAltro.Controls.Add(Me.txtggl_sh_b)
        Me.Panel_SchermaturaAltro.Location = New System.Drawing.Point(129, 613)
        Me.Panel_SchermaturaAltro.Name = "Panel_SchermaturaAltro"
        Me.Panel_SchermaturaAltro.Size = New System.Drawing.Size(331, 28)
        Me.Panel_SchermaturaAltro.TabIndex = 4
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(159, 11)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(30, 12)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "gl,sh,d"
        Me.Label81.AutoSize = True
        Me.Label81.BackColor = System.Drawing.Color.White
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label81.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label81.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label81.Location = New System.Drawing.Point(146, 5)
        Me.Label81.Name = "Label81"
        Me.Label81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label81.Size = New System.Drawing.Size(17, 19)
        Me.Label81.TabIndex = 3
        Me.Label81.Text = "g"
        Me.txtggl_sh_d.AcceptsReturn = True
        Me.txtggl_sh_d.BackColor = System.Drawing.Color.White
        Me.txtggl_sh_d.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtggl_sh_d.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtggl_sh_d.ForeColor = System.Drawing.Color.Black
        Me.txtggl_sh_d.Location = New System.Drawing.Point(197, 3)
        Me.txtggl_sh_d.MaxLength = 0
        Me.txtggl_sh_d.Name = "txtggl_sh_d"
        Me.txtggl_sh_d.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtggl_sh_d.Size = New System.Drawing.Size(50, 25)
        Me.txtggl_sh_d.TabIndex = 5
        Me.txtggl_sh_d.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(23, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(30, 12)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "gl,sh,b"
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(9, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(17, 19)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "g"
        Me.txtggl_sh_b.AcceptsReturn = True
        Me.txtggl_sh_b.BackColor = System.Drawing.Color.White
        Me.txtggl_sh_b.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtggl_sh_b.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtggl_sh_b.ForeColor = System.Drawing.Color.Black
        Me.txtggl_sh_b.Location = New System.Drawing.Point(84, 3)
        Me.txtggl_sh_b.MaxLength = 0
        Me.txtggl_sh_b.Name = "txtggl_sh_b"
        Me.txtggl_sh_b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtggl_sh_b.Size = New System.Drawing.Size(50, 25)
        Me.txtggl_sh_b.TabIndex = 2
        Me.txtggl_sh_b.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(121, 197)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(14, 13)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "g"
        Me.btnCoeffTrasmVetro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCoeffTrasmVetro.AutoExpandOnClick = True
        Me.btnCoeffTrasmVetro.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnCoeffTrasmVetro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnCoeffTrasmVetro.Location = New System.Drawing.Point(286, 391)
        Me.btnCoeffTrasmVetro.Name = "btnCoeffTrasmVetro"
        Me.btnCoeffTrasmVetro.Size = New System.Drawing.Size(110, 25)
        Me.btnCoeffTrasmVetro.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnCoeffTrasmVetro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10, Me.ButtonItem11, Me.ButtonItem12})
        Me.btnCoeffTrasmVetro.TabIndex = 4
        Me.btnCoeffTrasmVetro.Text = "Seleziona..."
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Text = "vetro float singolo chiaro 4-6 mm"
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Text = "vetro float singolo assorbente"
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.Text = "vetro singolo retinato"
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.Text = "vetro float singolo colorato in massa a seconda del colore"
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.Text = "vetro float singolo riflettente"
        Me.ButtonItem8.Name = "ButtonItem8"
        Me.ButtonItem8.Text = "vetro float singolo bassoemissivo"
        Me.ButtonItem9.Name = "ButtonItem9"
        Me.ButtonItem9.Text = "doppio vetro 6-12-6 - lastre float chiare"
        Me.ButtonItem10.Name = "ButtonItem10"
        Me.ButtonItem10.Text = "doppio vetro 6-12-6 - lastre float con ricoprimento bassoemissivo"
        Me.ButtonItem11.Name = "ButtonItem11"
        Me.ButtonItem11.Text = "policarbonato chiaro"
        Me.ButtonItem12.Name = "ButtonItem12"
        Me.ButtonItem12.Text = "lastre traslucide in materiale plastico"
        Me.txtg_gl_n.AcceptsReturn = True
        Me.txtg_gl_n.BackColor = System.Drawing.Color.White
        Me.txtg_gl_n.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtg_gl_n.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtg_gl_n.ForeColor = System.Drawing.Color.Black
        Me.txtg_gl_n.Location = New System.Drawing.Point(408, 358)
        Me.txtg_gl_n.MaxLength = 0
        Me.txtg_gl_n.Name = "txtg_gl_n"
        Me.txtg_gl_n.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtg_gl_n.Size = New System.Drawing.Size(55, 25)
        Me.txtg_gl_n.TabIndex = 2
        Me.txtg_gl_n.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Label7_4.AutoSize = True
        Me._Label7_4.BackColor = System.Drawing.Color.Transparent
        Me._Label7_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label7_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label7_4.Location = New System.Drawing.Point(372, 360)
        Me._Label7_4.Name = "_Label7_4"
        Me._Label7_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_4.Size = New System.Drawing.Size(17, 19)
        Me._Label7_4.TabIndex = 2
        Me._Label7_4.Text = "g"
        Me.RadioRicavati.AutoSize = True
        Me.RadioRicavati.Checked = True
        Me.RadioRicavati.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioRicavati.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioRicavati.Location = New System.Drawing.Point(126, 487)
        Me.RadioRicavati.Name = "RadioRicavati"
        Me.RadioRicavati.Size = New System.Drawing.Size(112, 23)
        Me.RadioRicavati.TabIndex = 757
        Me.RadioRicavati.TabStop = True
        Me.RadioRicavati.Text = "Convenzionali"
        Me.RadioRicavati.UseVisualStyleBackColor = True
        Me.txtTauTrasm.AcceptsReturn = True
        Me.txtTauTrasm.BackColor = System.Drawing.Color.White
        Me.txtTauTrasm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTauTrasm.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTauTrasm.ForeColor = System.Drawing.Color.Black
        Me.txtTauTrasm.Location = New System.Drawing.Point(225, 391)
        Me.txtTauTrasm.MaxLength = 0
        Me.txtTauTrasm.Name = "txtTauTrasm"
        Me.txtTauTrasm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTauTrasm.Size = New System.Drawing.Size(55, 25)
        Me.txtTauTrasm.TabIndex = 3
        Me.txtTauTrasm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RadioDichiarati.AutoSize = True
        Me.RadioDichiarati.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadioDichiarati.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioDichiarati.Location = New System.Drawing.Point(247, 487)
        Me.RadioDichiarati.Name = "RadioDichiarati"
        Me.RadioDichiarati.Size = New System.Drawing.Size(84, 23)
        Me.RadioDichiarati.TabIndex = 758
        Me.RadioDichiarati.Text = "Dichiarati"
        Me.RadioDichiarati.UseVisualStyleBackColor = True
        Me.lblCoeffTrasmVetro.AutoSize = True
        Me.lblCoeffTrasmVetro.BackColor = System.Drawing.Color.Transparent
        Me.lblCoeffTrasmVetro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCoeffTrasmVetro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCoeffTrasmVetro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCoeffTrasmVetro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCoeffTrasmVetro.Location = New System.Drawing.Point(23, 394)
        Me.lblCoeffTrasmVetro.Name = "lblCoeffTrasmVetro"
        Me.lblCoeffTrasmVetro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCoeffTrasmVetro.Size = New System.Drawing.Size(196, 19)
        Me.lblCoeffTrasmVetro.TabIndex = 0
        Me.lblCoeffTrasmVetro.Text = "Coefficiente trasmissione vetro"
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(21, 489)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 19)
        Me.Label14.TabIndex = 759
        Me.Label14.Text = "Valori"
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(21, 359)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(86, 19)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Tipo di vetro"
        Me.cmbTipoVetro_Coeff_Trasm_Solare.DisplayMember = "Text"
        Me.cmbTipoVetro_Coeff_Trasm_Solare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoVetro_Coeff_Trasm_Solare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoVetro_Coeff_Trasm_Solare.DropDownWidth = 358
        Me.cmbTipoVetro_Coeff_Trasm_Solare.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoVetro_Coeff_Trasm_Solare.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoVetro_Coeff_Trasm_Solare.FormattingEnabled = True
        Me.cmbTipoVetro_Coeff_Trasm_Solare.ItemHeight = 19
        Me.cmbTipoVetro_Coeff_Trasm_Solare.Location = New System.Drawing.Point(128, 358)
        Me.cmbTipoVetro_Coeff_Trasm_Solare.Name = "cmbTipoVetro_Coeff_Trasm_Solare"
        Me.cmbTipoVetro_Coeff_Trasm_Solare.Size = New System.Drawing.Size(231, 25)
        Me.cmbTipoVetro_Coeff_Trasm_Solare.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipoVetro_Coeff_Trasm_Solare.TabIndex = 1
        Me.PanelDichiarati.AutoSize = True
        Me.PanelDichiarati.Controls.Add(Me.txtAlfa_e_d)
        Me.PanelDichiarati.Controls.Add(Me.txtRo_e_d)
        Me.PanelDichiarati.Controls.Add(Me.txtTau_e_d)
        Me.PanelDichiarati.Controls.Add(Me.Label18)
        Me.PanelDichiarati.Controls.Add(Me.Label22)
        Me.PanelDichiarati.Controls.Add(Me.Label34)
        Me.PanelDichiarati.Controls.Add(Me.Label56)
        Me.PanelDichiarati.Controls.Add(Me.Label87)
        Me.PanelDichiarati.Controls.Add(Me.Label91)
        Me.PanelDichiarati.Controls.Add(Me.Label111)
        Me.PanelDichiarati.Controls.Add(Me.Label119)
        Me.PanelDichiarati.Controls.Add(Me.Label120)
        Me.PanelDichiarati.Controls.Add(Me.Label122)
        Me.PanelDichiarati.Controls.Add(Me.Label123)
        Me.PanelDichiarati.Controls.Add(Me.Label124)
        Me.PanelDichiarati.Controls.Add(Me.Label125)
        Me.PanelDichiarati.Controls.Add(Me.txtAlfa_e_b)
        Me.PanelDichiarati.Controls.Add(Me.Label126)
        Me.PanelDichiarati.Controls.Add(Me.Label127)
        Me.PanelDichiarati.Controls.Add(Me.txtRo_e_b)
        Me.PanelDichiarati.Controls.Add(Me.txtTau_e_b)
        Me.PanelDichiarati.Enabled = False
        Me.PanelDichiarati.Location = New System.Drawing.Point(19, 514)
        Me.PanelDichiarati.Name = "PanelDichiarati"
        Me.PanelDichiarati.Size = New System.Drawing.Size(326, 98)
        Me.PanelDichiarati.TabIndex = 760
        Me.txtAlfa_e_d.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAlfa_e_d.Location = New System.Drawing.Point(215, 70)
        Me.txtAlfa_e_d.Name = "txtAlfa_e_d"
        Me.txtAlfa_e_d.Size = New System.Drawing.Size(55, 25)
        Me.txtAlfa_e_d.TabIndex = 5
        Me.txtAlfa_e_d.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRo_e_d.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtRo_e_d.Location = New System.Drawing.Point(215, 38)
        Me.txtRo_e_d.Name = "txtRo_e_d"
        Me.txtRo_e_d.Size = New System.Drawing.Size(55, 25)
        Me.txtRo_e_d.TabIndex = 3
        Me.txtRo_e_d.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTau_e_d.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTau_e_d.Location = New System.Drawing.Point(215, 6)
        Me.txtTau_e_d.Name = "txtTau_e_d"
        Me.txtTau_e_d.Size = New System.Drawing.Size(55, 25)
        Me.txtTau_e_d.TabIndex = 1
        Me.txtTau_e_d.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(6, 73)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 19)
        Me.Label18.TabIndex = 754
        Me.Label18.Text = "Assorbanza"
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(6, 41)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 19)
        Me.Label22.TabIndex = 753
        Me.Label22.Text = "Riflettanza"
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(6, 9)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(86, 19)
        Me.Label34.TabIndex = 748
        Me.Label34.Text = "Trasmittanza"
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.Label56.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label56.Location = New System.Drawing.Point(194, 80)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(18, 11)
        Me.Label56.TabIndex = 10
        Me.Label56.Text = "e,d"
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Symbol", 11.25!)
        Me.Label87.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label87.Location = New System.Drawing.Point(179, 71)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(19, 19)
        Me.Label87.TabIndex = 746
        Me.Label87.Text = "a"
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.Label91.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label91.Location = New System.Drawing.Point(100, 80)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(18, 11)
        Me.Label91.TabIndex = 4
        Me.Label91.Text = "e,b"
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Symbol", 11.25!)
        Me.Label111.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label111.Location = New System.Drawing.Point(85, 71)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(19, 19)
        Me.Label111.TabIndex = 9
        Me.Label111.Text = "a"
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.Label119.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label119.Location = New System.Drawing.Point(194, 48)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(18, 11)
        Me.Label119.TabIndex = 743
        Me.Label119.Text = "e,d"
        Me.Label120.AutoSize = True
        Me.Label120.Font = New System.Drawing.Font("Symbol", 11.25!)
        Me.Label120.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label120.Location = New System.Drawing.Point(182, 37)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(18, 19)
        Me.Label120.TabIndex = 8
        Me.Label120.Text = "r"
        Me.Label122.AutoSize = True
        Me.Label122.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.Label122.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label122.Location = New System.Drawing.Point(100, 48)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(18, 11)
        Me.Label122.TabIndex = 2
        Me.Label122.Text = "e,b"
        Me.Label123.AutoSize = True
        Me.Label123.Font = New System.Drawing.Font("Symbol", 11.25!)
        Me.Label123.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label123.Location = New System.Drawing.Point(182, 7)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(16, 19)
        Me.Label123.TabIndex = 1
        Me.Label123.Text = "t"
        Me.Label124.AutoSize = True
        Me.Label124.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.Label124.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label124.Location = New System.Drawing.Point(196, 14)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(18, 11)
        Me.Label124.TabIndex = 739
        Me.Label124.Text = "e,d"
        Me.Label125.AutoSize = True
        Me.Label125.Font = New System.Drawing.Font("Symbol", 11.25!)
        Me.Label125.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label125.Location = New System.Drawing.Point(88, 7)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(16, 19)
        Me.Label125.TabIndex = 0
        Me.Label125.Text = "t"
        Me.txtAlfa_e_b.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAlfa_e_b.Location = New System.Drawing.Point(121, 70)
        Me.txtAlfa_e_b.Name = "txtAlfa_e_b"
        Me.txtAlfa_e_b.Size = New System.Drawing.Size(55, 25)
        Me.txtAlfa_e_b.TabIndex = 4
        Me.txtAlfa_e_b.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Symbol", 11.25!)
        Me.Label126.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label126.Location = New System.Drawing.Point(88, 37)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(18, 19)
        Me.Label126.TabIndex = 6
        Me.Label126.Text = "r"
        Me.Label127.AutoSize = True
        Me.Label127.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.Label127.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label127.Location = New System.Drawing.Point(102, 16)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(18, 11)
        Me.Label127.TabIndex = 729
        Me.Label127.Text = "e,b"
        Me.txtRo_e_b.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtRo_e_b.Location = New System.Drawing.Point(121, 38)
        Me.txtRo_e_b.Name = "txtRo_e_b"
        Me.txtRo_e_b.Size = New System.Drawing.Size(55, 25)
        Me.txtRo_e_b.TabIndex = 2
        Me.txtRo_e_b.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTau_e_b.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTau_e_b.Location = New System.Drawing.Point(121, 6)
        Me.txtTau_e_b.Name = "txtTau_e_b"
        Me.txtTau_e_b.Size = New System.Drawing.Size(55, 25)
        Me.txtTau_e_b.TabIndex = 0
        Me.txtTau_e_b.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lblNormaRif.AutoSize = True
        Me.lblNormaRif.BackColor = System.Drawing.Color.White
        Me.lblNormaRif.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNormaRif.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblNormaRif.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNormaRif.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNormaRif.Location = New System.Drawing.Point(9, 8)
        Me.lblNormaRif.Name = "lblNormaRif"
        Me.lblNormaRif.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNormaRif.Size = New System.Drawing.Size(137, 19)
        Me.lblNormaRif.TabIndex = 0
        Me.lblNormaRif.Text = "Norma di riferimento"
        Me.ButLucchetto2B.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto2B.BackColor = System.Drawing.Color.White
        Me.ButLucchetto2B.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ButLucchetto2B.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButLucchetto2B.Image = My.Resources.Resources.lock_16
        Me.ButLucchetto2B.Location = New System.Drawing.Point(281, 193)
        Me.ButLucchetto2B.Name = "ButLucchetto2B"
        Me.ButLucchetto2B.Size = New System.Drawing.Size(20, 20)
        Me.ButLucchetto2B.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButLucchetto2B.TabIndex = 11
        Me._Label7_0.AutoSize = True
        Me._Label7_0.BackColor = System.Drawing.Color.White
        Me._Label7_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_0.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label7_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label7_0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label7_0.Location = New System.Drawing.Point(21, 67)
        Me._Label7_0.Name = "_Label7_0"
        Me._Label7_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_0.Size = New System.Drawing.Size(104, 19)
        Me._Label7_0.TabIndex = 5
        Me._Label7_0.Text = "Emissività vetro"
        Me.btnCopiaSupVetrata.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopiaSupVetrata.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnCopiaSupVetrata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCopiaSupVetrata.Location = New System.Drawing.Point(381, 552)
        Me.btnCopiaSupVetrata.Name = "btnCopiaSupVetrata"
        Me.btnCopiaSupVetrata.Size = New System.Drawing.Size(68, 23)
        Me.btnCopiaSupVetrata.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnCopiaSupVetrata.TabIndex = 715
        Me.btnCopiaSupVetrata.Text = "Copia"
        Me.btnCopiaSupVetrata.Visible = False
        Me.cmbTelaio_UNI.DisplayMember = "Text"
        Me.cmbTelaio_UNI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTelaio_UNI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTelaio_UNI.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTelaio_UNI.ForeColor = System.Drawing.Color.Black
        Me.cmbTelaio_UNI.FormattingEnabled = True
        Me.cmbTelaio_UNI.ItemHeight = 19
        Me.cmbTelaio_UNI.Location = New System.Drawing.Point(163, 5)
        Me.cmbTelaio_UNI.Name = "cmbTelaio_UNI"
        Me.cmbTelaio_UNI.Size = New System.Drawing.Size(266, 25)
        Me.cmbTelaio_UNI.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTelaio_UNI.TabIndex = 1
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(21, 127)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(42, 19)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Vetro"
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(21, 161)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(125, 19)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Materiale del telaio"
        Me.ButLucchetto2C.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto2C.BackColor = System.Drawing.Color.White
        Me.ButLucchetto2C.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ButLucchetto2C.Image = My.Resources.Resources.lock_16
        Me.ButLucchetto2C.Location = New System.Drawing.Point(281, 290)
        Me.ButLucchetto2C.Name = "ButLucchetto2C"
        Me.ButLucchetto2C.Size = New System.Drawing.Size(20, 20)
        Me.ButLucchetto2C.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButLucchetto2C.TabIndex = 13
        Me.txtUg.AcceptsReturn = True
        Me.txtUg.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtUg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUg.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtUg.ForeColor = System.Drawing.Color.Black
        Me.txtUg.IsReadonly = True
        Me.txtUg.Location = New System.Drawing.Point(300, 64)
        Me.txtUg.MaxLength = 0
        Me.txtUg.Name = "txtUg"
        Me.txtUg.ReadOnly = True
        Me.txtUg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUg.Size = New System.Drawing.Size(55, 25)
        Me.txtUg.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtUg.TabIndex = 9
        Me.txtUg.TabStop = False
        Me.txtUg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUg.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtUg.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtUg.ValoreMaxValidazione = 0R
        Me.txtUg.ValoreMinValidazione = 0R
        Me.cmbMaterialeTelaio_Vetro.DisplayMember = "Text"
        Me.cmbMaterialeTelaio_Vetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaterialeTelaio_Vetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterialeTelaio_Vetro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbMaterialeTelaio_Vetro.ForeColor = System.Drawing.Color.Black
        Me.cmbMaterialeTelaio_Vetro.FormattingEnabled = True
        Me.cmbMaterialeTelaio_Vetro.ItemHeight = 19
        Me.cmbMaterialeTelaio_Vetro.Location = New System.Drawing.Point(163, 158)
        Me.cmbMaterialeTelaio_Vetro.Name = "cmbMaterialeTelaio_Vetro"
        Me.cmbMaterialeTelaio_Vetro.Size = New System.Drawing.Size(266, 25)
        Me.cmbMaterialeTelaio_Vetro.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbMaterialeTelaio_Vetro.TabIndex = 3
        Me._Label1_41.AutoSize = True
        Me._Label1_41.BackColor = System.Drawing.Color.White
        Me._Label1_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_41.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_41.Location = New System.Drawing.Point(226, 194)
        Me._Label1_41.Name = "_Label1_41"
        Me._Label1_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_41.Size = New System.Drawing.Size(51, 19)
        Me._Label1_41.TabIndex = 10
        Me._Label1_41.Text = "W/m K"
        Me.cmbProprieta_Vetro.DisplayMember = "Text"
        Me.cmbProprieta_Vetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbProprieta_Vetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProprieta_Vetro.DropDownWidth = 600
        Me.cmbProprieta_Vetro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbProprieta_Vetro.ForeColor = System.Drawing.Color.Black
        Me.cmbProprieta_Vetro.FormattingEnabled = True
        Me.cmbProprieta_Vetro.ItemHeight = 19
        Me.cmbProprieta_Vetro.Location = New System.Drawing.Point(163, 124)
        Me.cmbProprieta_Vetro.Name = "cmbProprieta_Vetro"
        Me.cmbProprieta_Vetro.Size = New System.Drawing.Size(266, 25)
        Me.cmbProprieta_Vetro.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbProprieta_Vetro.TabIndex = 1
        Me._Label7_5.AutoSize = True
        Me._Label7_5.BackColor = System.Drawing.Color.White
        Me._Label7_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_5.Font = New System.Drawing.Font("Symbol", 10.0!)
        Me._Label7_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label7_5.Location = New System.Drawing.Point(107, 195)
        Me._Label7_5.Name = "_Label7_5"
        Me._Label7_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_5.Size = New System.Drawing.Size(19, 17)
        Me._Label7_5.TabIndex = 7
        Me._Label7_5.Text = "Y"
        Me._Label7_1.AutoSize = True
        Me._Label7_1.BackColor = System.Drawing.Color.White
        Me._Label7_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label7_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label7_1.Location = New System.Drawing.Point(272, 67)
        Me._Label7_1.Name = "_Label7_1"
        Me._Label7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_1.Size = New System.Drawing.Size(27, 19)
        Me._Label7_1.TabIndex = 8
        Me._Label7_1.Text = "Ug"
        Me._Label1_27.AutoSize = True
        Me._Label1_27.BackColor = System.Drawing.Color.White
        Me._Label1_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_27.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_27.Location = New System.Drawing.Point(110, 291)
        Me._Label1_27.Name = "_Label1_27"
        Me._Label1_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_27.Size = New System.Drawing.Size(23, 19)
        Me._Label1_27.TabIndex = 9
        Me._Label1_27.Text = "Uf"
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.White
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label52.Location = New System.Drawing.Point(226, 258)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(33, 19)
        Me.Label52.TabIndex = 8
        Me.Label52.Text = "mm"
        Me._Label1_40.AutoSize = True
        Me._Label1_40.BackColor = System.Drawing.Color.White
    End Sub

End Class
