Partial Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata pubblicamente.  Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Me.Label113.Name = "Label113"
        Me.Label113.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label113.Size = New System.Drawing.Size(70, 19)
        Me.Label113.TabIndex = 9
        Me.Label113.Text = "Totale IVA"
        '
        'txtCostoIVA
        '
        Me.txtCostoIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCostoIVA.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCostoIVA.Location = New System.Drawing.Point(289, 190)
        Me.txtCostoIVA.Name = "txtCostoIVA"
        Me.txtCostoIVA.Size = New System.Drawing.Size(80, 25)
        Me.txtCostoIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.nessuno
        Me.txtCostoIVA.TabIndex = 10
        Me.txtCostoIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaNella2Decimale
        Me.txtCostoIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimale
        Me.txtCostoIVA.ValoreMaxValidazione = 0R
        Me.txtCostoIVA.ValoreMinValidazione = 0R
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label79.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label79.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label79.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label79.Location = New System.Drawing.Point(376, 161)
        Me.Label79.Name = "Label79"
        Me.Label79.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label79.Size = New System.Drawing.Size(17, 19)
        Me.Label79.TabIndex = 8
        Me.Label79.Text = "€"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.Label80.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label80.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label80.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label80.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label80.Location = New System.Drawing.Point(13, 161)
        Me.Label80.Name = "Label80"
        Me.Label80.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label80.Size = New System.Drawing.Size(270, 19)
        Me.Label80.TabIndex = 6
        Me.Label80.Text = "Totale lavorazioni escluse da Decreto MiTE "
        '
        'txtCostoNonMite
        '
        Me.txtCostoNonMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCostoNonMite.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCostoNonMite.Location = New System.Drawing.Point(289, 158)
        Me.txtCostoNonMite.Name = "txtCostoNonMite"
        Me.txtCostoNonMite.Size = New System.Drawing.Size(80, 25)
        Me.txtCostoNonMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.nessuno
        Me.txtCostoNonMite.TabIndex = 7
        Me.txtCostoNonMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaNella2Decimale
        Me.txtCostoNonMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimale
        Me.txtCostoNonMite.ValoreMaxValidazione = 0R
        Me.txtCostoNonMite.ValoreMinValidazione = 0R
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label73.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label73.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label73.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label73.Location = New System.Drawing.Point(376, 95)
        Me.Label73.Name = "Label73"
        Me.Label73.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label73.Size = New System.Drawing.Size(17, 19)
        Me.Label73.TabIndex = 5
        Me.Label73.Text = "€"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label71.Location = New System.Drawing.Point(13, 95)
        Me.Label71.Name = "Label71"
        Me.Label71.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label71.Size = New System.Drawing.Size(236, 19)
        Me.Label71.TabIndex = 3
        Me.Label71.Text = "Totale costo materiali (Decreto MiTE) "
        '
        'txtCostoMite
        '
        Me.txtCostoMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCostoMite.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCostoMite.Location = New System.Drawing.Point(289, 92)
        Me.txtCostoMite.Name = "txtCostoMite"
        Me.txtCostoMite.Size = New System.Drawing.Size(80, 25)
        Me.txtCostoMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.nessuno
        Me.txtCostoMite.TabIndex = 4
        Me.txtCostoMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaNella2Decimale
        Me.txtCostoMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimale
        Me.txtCostoMite.ValoreMaxValidazione = 0R
        Me.txtCostoMite.ValoreMinValidazione = 0R
        '
        'txtMite
        '
        Me.txtMite.AutoSize = True
        Me.txtMite.BackColor = System.Drawing.Color.Transparent
        Me.txtMite.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMite.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.txtMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtMite.Location = New System.Drawing.Point(192, 68)
        Me.txtMite.Name = "txtMite"
        Me.txtMite.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.txtMite.Size = New System.Drawing.Size(37, 13)
        Me.txtMite.TabIndex = 2
        Me.txtMite.Text = "0,00 €"
        '
        'cmbMite
        '
        Me.cmbMite.DisplayMember = "Text"
        Me.cmbMite.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMite.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbMite.ForeColor = System.Drawing.Color.Black
        Me.cmbMite.FormattingEnabled = True
        Me.cmbMite.ItemHeight = 19
        Me.cmbMite.Location = New System.Drawing.Point(195, 40)
        Me.cmbMite.Name = "cmbMite"
        Me.cmbMite.Size = New System.Drawing.Size(266, 25)
        Me.cmbMite.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbMite.TabIndex = 1
        '
        'lblMite
        '
        Me.lblMite.AutoSize = True
        Me.lblMite.BackColor = System.Drawing.Color.Transparent
        Me.lblMite.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMite.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMite.Location = New System.Drawing.Point(13, 43)
        Me.lblMite.Name = "lblMite"
        Me.lblMite.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.lblMite.Size = New System.Drawing.Size(179, 19)
        Me.lblMite.TabIndex = 0
        Me.lblMite.Text = "Costi massimi Decreto MiTE"
        '
        'pnlGeometria
        '
        Me.pnlGeometria.Controls.Add(Me.PanelDrawGeometria)
        Me.pnlGeometria.Controls.Add(Me.pnlSeparatoreGeometria)
        Me.pnlGeometria.Controls.Add(Me.PanelDatiGeometria)
        Me.pnlGeometria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGeometria.Location = New System.Drawing.Point(0, 83)
        Me.pnlGeometria.Name = "pnlGeometria"
        Me.pnlGeometria.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGeometria.Size = New System.Drawing.Size(1045, 592)
        Me.pnlGeometria.TabIndex = 721
        '
        'PanelDrawGeometria
        '
        Me.PanelDrawGeometria.Controls.Add(Me.PanelDisegnoGeometria)
        Me.PanelDrawGeometria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDrawGeometria.Location = New System.Drawing.Point(525, 10)
        Me.PanelDrawGeometria.Name = "PanelDrawGeometria"
        Me.PanelDrawGeometria.Size = New System.Drawing.Size(510, 572)
        Me.PanelDrawGeometria.TabIndex = 102
        '
        'PanelDisegnoGeometria
        '
        Me.PanelDisegnoGeometria.Controls.Add(Me.PictureGeometria)
        Me.PanelDisegnoGeometria.Controls.Add(Me.Panel6)
        Me.PanelDisegnoGeometria.Controls.Add(Me.ExpPanelInfo)
        Me.PanelDisegnoGeometria.Controls.Add(Me.PanelUCalcolata)
        Me.PanelDisegnoGeometria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDisegnoGeometria.Location = New System.Drawing.Point(0, 0)
        Me.PanelDisegnoGeometria.Name = "PanelDisegnoGeometria"
        Me.PanelDisegnoGeometria.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelDisegnoGeometria.Size = New System.Drawing.Size(510, 572)
        Me.PanelDisegnoGeometria.TabIndex = 101
        '
        'PictureGeometria
        '
        Me.PictureGeometria.BackColor = System.Drawing.SystemColors.Window
        Me.PictureGeometria.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureGeometria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureGeometria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictureGeometria.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureGeometria.Location = New System.Drawing.Point(1, 36)
        Me.PictureGeometria.Name = "PictureGeometria"
        Me.PictureGeometria.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.PictureGeometria.Size = New System.Drawing.Size(508, 430)
        Me.PictureGeometria.TabIndex = 99
        Me.PictureGeometria.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(508, 35)
        Me.Panel6.TabIndex = 103
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.pnlTabSerramento2, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.pnlTabSerramento1, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.btnSerramento2, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnSerramento1, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(508, 35)
        Me.TableLayoutPanel5.TabIndex = 7
        '
        'pnlTabSerramento2
        '
        Me.pnlTabSerramento2.BackColor = System.Drawing.Color.LightGreen
        Me.pnlTabSerramento2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabSerramento2.Location = New System.Drawing.Point(408, 30)
        Me.pnlTabSerramento2.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabSerramento2.Name = "pnlTabSerramento2"
        Me.pnlTabSerramento2.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabSerramento2.TabIndex = 7
        Me.pnlTabSerramento2.Visible = False
        '
        'pnlTabSerramento1
        '
        Me.pnlTabSerramento1.BackColor = System.Drawing.Color.LightGreen
        Me.pnlTabSerramento1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabSerramento1.Location = New System.Drawing.Point(308, 30)
        Me.pnlTabSerramento1.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabSerramento1.Name = "pnlTabSerramento1"
        Me.pnlTabSerramento1.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabSerramento1.TabIndex = 6
        Me.pnlTabSerramento1.Visible = False
        '
        'btnSerramento2
        '
        Me.btnSerramento2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSerramento2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSerramento2.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSerramento2.FocusCuesEnabled = False
        Me.btnSerramento2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSerramento2.Location = New System.Drawing.Point(408, 0)
        Me.btnSerramento2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSerramento2.Name = "btnSerramento2"
        Me.btnSerramento2.Size = New System.Drawing.Size(100, 30)
        Me.btnSerramento2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnSerramento2.TabIndex = 1
        Me.btnSerramento2.Text = "Serramento 2"
        '
        'btnSerramento1
        '
        Me.btnSerramento1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSerramento1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSerramento1.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSerramento1.FocusCuesEnabled = False
        Me.btnSerramento1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSerramento1.Location = New System.Drawing.Point(308, 0)
        Me.btnSerramento1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSerramento1.Name = "btnSerramento1"
        Me.btnSerramento1.Size = New System.Drawing.Size(100, 30)
        Me.btnSerramento1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnSerramento1.TabIndex = 0
        Me.btnSerramento1.Text = "Serramento 1"
        '
        'ExpPanelInfo
        '
        Me.ExpPanelInfo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelInfo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelInfo.Controls.Add(Me.TableLayoutPanel3)
        Me.ExpPanelInfo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ExpPanelInfo.Expanded = False
        Me.ExpPanelInfo.ExpandedBounds = New System.Drawing.Rectangle(1, 319, 602, 175)
        Me.ExpPanelInfo.HideControlsWhenCollapsed = True
        Me.ExpPanelInfo.Location = New System.Drawing.Point(1, 466)
        Me.ExpPanelInfo.Name = "ExpPanelInfo"
        Me.ExpPanelInfo.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.ExpPanelInfo.Size = New System.Drawing.Size(508, 32)
        Me.ExpPanelInfo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelInfo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelInfo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelInfo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelInfo.Style.GradientAngle = 90
        Me.ExpPanelInfo.TabIndex = 78
        Me.ExpPanelInfo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelInfo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelInfo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpPanelInfo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelInfo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelInfo.TitleStyle.GradientAngle = 90
        Me.ExpPanelInfo.TitleText = "Informazioni geometriche"
        Me.ExpPanelInfo.Visible = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_34, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAreaVetro, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_35, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label36, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAreaTotale, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_37, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAreaTelaio, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_39, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label37, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_31, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLunghSupVetrata, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_28, 1, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 31)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(10, 10, 0, 10)
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(508, 144)
        Me.TableLayoutPanel3.TabIndex = 96
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(13, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label5.Size = New System.Drawing.Size(134, 19)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "Area superficie vetro"
        '
        '_Label1_34
        '
        Me._Label1_34.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_34.AutoSize = True
        Me._Label1_34.BackColor = System.Drawing.Color.White
        Me._Label1_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_34.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_34.ForeColor = System.Drawing.Color.Black
        Me._Label1_34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_34.Location = New System.Drawing.Point(201, 16)
        Me._Label1_34.Name = "_Label1_34"
        Me._Label1_34.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me._Label1_34.Size = New System.Drawing.Size(26, 19)
        Me._Label1_34.TabIndex = 80
        Me._Label1_34.Text = "Ag"
        '
        'txtAreaVetro
        '
        Me.txtAreaVetro.AcceptsReturn = True
        Me.txtAreaVetro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAreaVetro.BackColor = System.Drawing.Color.White
        Me.txtAreaVetro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAreaVetro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAreaVetro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAreaVetro.ForeColor = System.Drawing.Color.Black
        Me.txtAreaVetro.Location = New System.Drawing.Point(235, 13)
        Me.txtAreaVetro.MaxLength = 5
        Me.txtAreaVetro.Name = "txtAreaVetro"
        Me.txtAreaVetro.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.txtAreaVetro.Size = New System.Drawing.Size(72, 25)
        Me.txtAreaVetro.TabIndex = 81
        Me.txtAreaVetro.Text = "0"
        Me.txtAreaVetro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label1_35
        '
        Me._Label1_35.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_35.AutoSize = True
        Me._Label1_35.BackColor = System.Drawing.Color.White
        Me._Label1_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_35.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_35.ForeColor = System.Drawing.Color.Black
        Me._Label1_35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_35.Location = New System.Drawing.Point(313, 16)
        Me._Label1_35.Name = "_Label1_35"
        Me._Label1_35.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me._Label1_35.Size = New System.Drawing.Size(26, 19)
        Me._Label1_35.TabIndex = 82
        Me._Label1_35.Text = "m²"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(13, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label4.Size = New System.Drawing.Size(74, 19)
        Me.Label4.TabIndex = 83
        Me.Label4.Text = "Area telaio"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(313, 109)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label11.Size = New System.Drawing.Size(26, 19)
        Me.Label11.TabIndex = 94
        Me.Label11.Text = "m²"
        '
        'Label36
        '
        Me.Label36.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(201, 109)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label36.Size = New System.Drawing.Size(28, 19)
        Me.Label36.TabIndex = 92
        Me.Label36.Text = "Aw"
        '
        'txtAreaTotale
        '
        Me.txtAreaTotale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAreaTotale.BackColor = System.Drawing.Color.White
        Me.txtAreaTotale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAreaTotale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAreaTotale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAreaTotale.ForeColor = System.Drawing.Color.Black
        Me.txtAreaTotale.Location = New System.Drawing.Point(235, 106)
        Me.txtAreaTotale.MaxLength = 5
        Me.txtAreaTotale.Name = "txtAreaTotale"
        Me.txtAreaTotale.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.txtAreaTotale.Size = New System.Drawing.Size(72, 25)
        Me.txtAreaTotale.TabIndex = 93
        Me.txtAreaTotale.Text = "0,0"
        Me.txtAreaTotale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label1_37
        '
        Me._Label1_37.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_37.AutoSize = True
        Me._Label1_37.BackColor = System.Drawing.Color.White
        Me._Label1_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_37.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_37.ForeColor = System.Drawing.Color.Black
        Me._Label1_37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_37.Location = New System.Drawing.Point(201, 47)
        Me._Label1_37.Name = "_Label1_37"
        Me._Label1_37.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me._Label1_37.Size = New System.Drawing.Size(22, 19)
        Me._Label1_37.TabIndex = 84
        Me._Label1_37.Text = "Af"
        '
        'txtAreaTelaio
        '
        Me.txtAreaTelaio.AcceptsReturn = True
        Me.txtAreaTelaio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAreaTelaio.BackColor = System.Drawing.Color.White
        Me.txtAreaTelaio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAreaTelaio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAreaTelaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAreaTelaio.ForeColor = System.Drawing.Color.Black
        Me.txtAreaTelaio.Location = New System.Drawing.Point(235, 44)
        Me.txtAreaTelaio.MaxLength = 5
        Me.txtAreaTelaio.Name = "txtAreaTelaio"
        Me.txtAreaTelaio.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.txtAreaTelaio.Size = New System.Drawing.Size(72, 25)
        Me.txtAreaTelaio.TabIndex = 85
        Me.txtAreaTelaio.Text = "0,0"
        Me.txtAreaTelaio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label1_39
        '
        Me._Label1_39.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_39.AutoSize = True
        Me._Label1_39.BackColor = System.Drawing.Color.White
        Me._Label1_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_39.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_39.ForeColor = System.Drawing.Color.Black
        Me._Label1_39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_39.Location = New System.Drawing.Point(313, 47)
        Me._Label1_39.Name = "_Label1_39"
        Me._Label1_39.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me._Label1_39.Size = New System.Drawing.Size(26, 19)
        Me._Label1_39.TabIndex = 86
        Me._Label1_39.Text = "m²"
        '
        'Label37
        '
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(13, 109)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label37.Size = New System.Drawing.Size(172, 19)
        Me.Label37.TabIndex = 91
        Me.Label37.Text = "Area totale del serramento"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label1_31
        '
        Me._Label1_31.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_31.AutoSize = True
        Me._Label1_31.BackColor = System.Drawing.Color.White
        Me._Label1_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_31.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_31.ForeColor = System.Drawing.Color.Black
        Me._Label1_31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_31.Location = New System.Drawing.Point(313, 78)
        Me._Label1_31.Name = "_Label1_31"
        Me._Label1_31.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me._Label1_31.Size = New System.Drawing.Size(21, 19)
        Me._Label1_31.TabIndex = 90
        Me._Label1_31.Text = "m"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(13, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label6.Size = New System.Drawing.Size(182, 19)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = "Lunghezza superficie vetrata"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtLunghSupVetrata
        '
        Me.txtLunghSupVetrata.AcceptsReturn = True
        Me.txtLunghSupVetrata.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLunghSupVetrata.BackColor = System.Drawing.Color.White
        Me.txtLunghSupVetrata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLunghSupVetrata.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLunghSupVetrata.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLunghSupVetrata.ForeColor = System.Drawing.Color.Black
        Me.txtLunghSupVetrata.Location = New System.Drawing.Point(235, 75)
        Me.txtLunghSupVetrata.MaxLength = 5
        Me.txtLunghSupVetrata.Name = "txtLunghSupVetrata"
        Me.txtLunghSupVetrata.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.txtLunghSupVetrata.Size = New System.Drawing.Size(72, 25)
        Me.txtLunghSupVetrata.TabIndex = 89
        Me.txtLunghSupVetrata.Text = "0,0"
        Me.txtLunghSupVetrata.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label1_28
        '
        Me._Label1_28.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_28.AutoSize = True
        Me._Label1_28.BackColor = System.Drawing.Color.White
        Me._Label1_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_28.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_28.ForeColor = System.Drawing.Color.Black
        Me._Label1_28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_28.Location = New System.Drawing.Point(201, 78)
        Me._Label1_28.Name = "_Label1_28"
        Me._Label1_28.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me._Label1_28.Size = New System.Drawing.Size(24, 19)
        Me._Label1_28.TabIndex = 88
        Me._Label1_28.Text = "Lg"
        '
        'PanelUCalcolata
        '
        Me.PanelUCalcolata.BackColor = System.Drawing.Color.White
        Me.PanelUCalcolata.Controls.Add(Me.TableLayoutPanel4)
        Me.PanelUCalcolata.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelUCalcolata.Location = New System.Drawing.Point(1, 498)
        Me.PanelUCalcolata.Name = "PanelUCalcolata"
        Me.PanelUCalcolata.Size = New System.Drawing.Size(508, 73)
        Me.PanelUCalcolata.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 10
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.ButLucchetto, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label41, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtUw, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label42, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label43, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtUw_corretta, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me._Label1_47, 8, 0)
        Me.TableLayoutPanel4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(17, 10)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(475, 45)
        Me.TableLayoutPanel4.TabIndex = 24
        '
        'ButLucchetto
        '
        Me.ButLucchetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButLucchetto.BackColor = System.Drawing.Color.Transparent
        Me.ButLucchetto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButLucchetto.Image = My.Resources.Resources.lock_16
        Me.ButLucchetto.Location = New System.Drawing.Point(194, 12)
        Me.ButLucchetto.Name = "ButLucchetto"
        Me.ButLucchetto.Size = New System.Drawing.Size(14, 20)
        Me.ButLucchetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButLucchetto.TabIndex = 23
        '
        'Label41
        '
        Me.Label41.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(136, 13)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label41.Size = New System.Drawing.Size(52, 19)
        Me.Label41.TabIndex = 3
        Me.Label41.Text = "W/m²K"
        '
        'txtUw
        '
        Me.txtUw.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtUw.BackColor = System.Drawing.Color.Transparent
        Me.txtUw.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUw.Enabled = False
        Me.txtUw.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtUw.ForeColor = System.Drawing.Color.Black
        Me.txtUw.Highlighted = False
        Me.txtUw.Location = New System.Drawing.Point(59, 8)
        Me.txtUw.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtUw.MinimumSize = New System.Drawing.Size(0, 25)
        Me.txtUw.Name = "txtUw"
        Me.txtUw.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.txtUw.Size = New System.Drawing.Size(70, 28)
        Me.txtUw.TabIndex = 18
        Me.txtUw.TabStop = False
        Me.txtUw.TipDistanza = 6
        Me.txtUw.TipVisibile = False
        '
        'Label42
        '
        Me.Label42.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(23, 13)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label42.Size = New System.Drawing.Size(29, 19)
        Me.Label42.TabIndex = 1
        Me.Label42.Text = "Uw"
        '
        'Label43
        '
        Me.Label43.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(260, 13)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.Label43.Size = New System.Drawing.Size(56, 19)
        Me.Label43.TabIndex = 6
        Me.Label43.Text = "Uw,corr"
        '
        'txtUw_corretta
        '
        Me.txtUw_corretta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtUw_corretta.BackColor = System.Drawing.Color.Transparent
        Me.txtUw_corretta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUw_corretta.Enabled = False
        Me.txtUw_corretta.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtUw_corretta.ForeColor = System.Drawing.Color.Black
        Me.txtUw_corretta.Highlighted = False
        Me.txtUw_corretta.Location = New System.Drawing.Point(323, 6)
        Me.txtUw_corretta.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtUw_corretta.MinimumSize = New System.Drawing.Size(0, 25)
        Me.txtUw_corretta.Name = "txtUw_corretta"
        Me.txtUw_corretta.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.txtUw_corretta.Size = New System.Drawing.Size(70, 32)
        Me.txtUw_corretta.TabIndex = 8
        Me.txtUw_corretta.TabStop = False
        Me.txtUw_corretta.TipDistanza = 6
        Me.txtUw_corretta.TipVisibile = False
        '
        '_Label1_47
        '
        Me._Label1_47.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_47.AutoSize = True
        Me._Label1_47.BackColor = System.Drawing.Color.Transparent
        Me._Label1_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_47.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_47.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_47.Location = New System.Drawing.Point(400, 13)
        Me._Label1_47.Name = "_Label1_47"
        Me._Label1_47.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me._Label1_47.Size = New System.Drawing.Size(52, 19)
        Me._Label1_47.TabIndex = 9
        Me._Label1_47.Text = "W/m²K"
        '
        'pnlSeparatoreGeometria
        '
        Me.pnlSeparatoreGeometria.BackColor = System.Drawing.Color.Transparent
        Me.pnlSeparatoreGeometria.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeparatoreGeometria.Location = New System.Drawing.Point(515, 10)
        Me.pnlSeparatoreGeometria.Name = "pnlSeparatoreGeometria"
        Me.pnlSeparatoreGeometria.Size = New System.Drawing.Size(10, 572)
        Me.pnlSeparatoreGeometria.TabIndex = 103
        '
        'PanelDatiGeometria
        '
        Me.PanelDatiGeometria.AutoScroll = True
        Me.PanelDatiGeometria.Controls.Add(Me.Panel9)
        Me.PanelDatiGeometria.Controls.Add(Me.PanelPanesGriglia)
        Me.PanelDatiGeometria.Controls.Add(Me.PanelPanes)
        Me.PanelDatiGeometria.Controls.Add(Me.PanelPercApribile)
        Me.PanelDatiGeometria.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelDatiGeometria.Controls.Add(Me.PanelDisegnoGeometria_Dimensioni)
        Me.PanelDatiGeometria.Controls.Add(Me.PanelForme)
        Me.PanelDatiGeometria.Controls.Add(Me.pnlOpzioni)
        Me.PanelDatiGeometria.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelDatiGeometria.Location = New System.Drawing.Point(10, 10)
        Me.PanelDatiGeometria.Name = "PanelDatiGeometria"
        Me.PanelDatiGeometria.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelDatiGeometria.Size = New System.Drawing.Size(505, 572)
        Me.PanelDatiGeometria.TabIndex = 1
        '
        'Panel9
        '
        Me.Panel9.AutoSize = True
        Me.Panel9.Controls.Add(Me.TableLayoutSopraSotto)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(1, 410)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(486, 260)
        Me.Panel9.TabIndex = 5
        '
        'TableLayoutSopraSotto
        '
        Me.TableLayoutSopraSotto.AutoSize = True
        Me.TableLayoutSopraSotto.BackColor = System.Drawing.Color.White
        Me.TableLayoutSopraSotto.ColumnCount = 6
        Me.TableLayoutSopraSotto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutSopraSotto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutSopraSotto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutSopraSotto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutSopraSotto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutSopraSotto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutSopraSotto.Controls.Add(Me.LabelX2, 0, 0)
        Me.TableLayoutSopraSotto.Controls.Add(Me.cmbMaterialeSopra, 3, 3)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblAltezzaSottoluce, 2, 5)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblFormaSopraluce, 2, 1)
        Me.TableLayoutSopraSotto.Controls.Add(Me.chkSopraluce, 1, 1)
        Me.TableLayoutSopraSotto.Controls.Add(Me.cmbFormaSopraluce, 3, 1)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblAltezzaSopraluce, 2, 2)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblUMSpessoreSottoluce, 4, 7)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblSpessoreSottoluce, 2, 7)
        Me.TableLayoutSopraSotto.Controls.Add(Me.txtAltezzaSopraluce, 3, 2)
        Me.TableLayoutSopraSotto.Controls.Add(Me.chkSopraluceOpaco, 1, 3)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblUMAltezzaSottoluce, 4, 5)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblLambdaSottoluce, 2, 6)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblSpessoreSopraluce, 2, 4)
        Me.TableLayoutSopraSotto.Controls.Add(Me.txtAltezzaSottoluce, 3, 5)
        Me.TableLayoutSopraSotto.Controls.Add(Me.txtSpessoreSopraluce, 3, 4)
        Me.TableLayoutSopraSotto.Controls.Add(Me.chkSottoluce, 1, 5)
        Me.TableLayoutSopraSotto.Controls.Add(Me.chkSottoluceOpaco, 1, 6)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblUMSpessoreSopraluce, 4, 4)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblUMAltezzaSopraluce, 4, 2)
        Me.TableLayoutSopraSotto.Controls.Add(Me.txtSpessoreSottoluce, 3, 7)
        Me.TableLayoutSopraSotto.Controls.Add(Me.lblLambdaSopraluce, 2, 3)
        Me.TableLayoutSopraSotto.Controls.Add(Me.cmbMaterialeSotto, 3, 6)
        Me.TableLayoutSopraSotto.Controls.Add(Me.txtLambdaSopraluce, 5, 4)
        Me.TableLayoutSopraSotto.Controls.Add(Me.txtLambdaSottoluce, 5, 7)
        Me.TableLayoutSopraSotto.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutSopraSotto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutSopraSotto.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutSopraSotto.Name = "TableLayoutSopraSotto"
        Me.TableLayoutSopraSotto.Padding = New System.Windows.Forms.Padding(10, 10, 0, 10)
        Me.TableLayoutSopraSotto.RowCount = 8
        Me.TableLayoutSopraSotto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutSopraSotto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutSopraSotto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutSopraSotto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutSopraSotto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutSopraSotto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutSopraSotto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutSopraSotto.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutSopraSotto.Size = New System.Drawing.Size(486, 260)
        Me.TableLayoutSopraSotto.TabIndex = 53
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutSopraSotto.SetColumnSpan(Me.LabelX2, 6)
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX2.Location = New System.Drawing.Point(13, 13)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(472, 23)
        Me.LabelX2.TabIndex = 16
        Me.LabelX2.Text = "Sopraluce sottoluce"
        '
        'cmbMaterialeSopra
        '
        Me.TableLayoutSopraSotto.SetColumnSpan(Me.cmbMaterialeSopra, 3)
        Me.cmbMaterialeSopra.DisplayMember = "Text"
        Me.cmbMaterialeSopra.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaterialeSopra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterialeSopra.ForeColor = System.Drawing.Color.Black
        Me.cmbMaterialeSopra.FormattingEnabled = True
        Me.cmbMaterialeSopra.ItemHeight = 19
        Me.cmbMaterialeSopra.Location = New System.Drawing.Point(185, 101)
        Me.cmbMaterialeSopra.Name = "cmbMaterialeSopra"
        Me.cmbMaterialeSopra.Size = New System.Drawing.Size(290, 25)
        Me.cmbMaterialeSopra.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbMaterialeSopra.TabIndex = 5
        Me.cmbMaterialeSopra.Visible = False
        '
        'lblAltezzaSottoluce
        '
        Me.lblAltezzaSottoluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAltezzaSottoluce.AutoSize = True
        Me.lblAltezzaSottoluce.BackColor = System.Drawing.Color.White
        Me.lblAltezzaSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAltezzaSottoluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAltezzaSottoluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAltezzaSottoluce.Location = New System.Drawing.Point(113, 164)
        Me.lblAltezzaSottoluce.Name = "lblAltezzaSottoluce"
        Me.lblAltezzaSottoluce.Size = New System.Drawing.Size(52, 19)
        Me.lblAltezzaSottoluce.TabIndex = 68
        Me.lblAltezzaSottoluce.Text = "Altezza"
        Me.lblAltezzaSottoluce.Visible = False
        '
        'lblFormaSopraluce
        '
        Me.lblFormaSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFormaSopraluce.AutoSize = True
        Me.lblFormaSopraluce.BackColor = System.Drawing.Color.White
        Me.lblFormaSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormaSopraluce.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblFormaSopraluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormaSopraluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFormaSopraluce.Location = New System.Drawing.Point(113, 45)
        Me.lblFormaSopraluce.Name = "lblFormaSopraluce"
        Me.lblFormaSopraluce.RightToLeft = System.Windows.Forms.RightToLeft.[No]
        Me.lblFormaSopraluce.Size = New System.Drawing.Size(48, 19)
        Me.lblFormaSopraluce.TabIndex = 55
        Me.lblFormaSopraluce.Text = "Forma"
        Me.lblFormaSopraluce.Visible = False
        '
        'chkSopraluce
        '
        Me.chkSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSopraluce.AutoSize = True
        Me.chkSopraluce.BackColor = System.Drawing.Color.White
        Me.chkSopraluce.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSopraluce.FocusCuesEnabled = False
        Me.chkSopraluce.Location = New System.Drawing.Point(26, 44)
        Me.chkSopraluce.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.chkSopraluce.Name = "chkSopraluce"
        Me.chkSopraluce.Size = New System.Drawing.Size(81, 20)
        Me.chkSopraluce.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkSopraluce.TabIndex = 54
        Me.chkSopraluce.Text = "Sopraluce"
        '
        'cmbFormaSopraluce
        '
        Me.cmbFormaSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutSopraSotto.SetColumnSpan(Me.cmbFormaSopraluce, 3)
        Me.cmbFormaSopraluce.DisplayMember = "Text"
        Me.cmbFormaSopraluce.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormaSopraluce.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormaSopraluce.ForeColor = System.Drawing.Color.Black
        Me.cmbFormaSopraluce.FormattingEnabled = True
        Me.cmbFormaSopraluce.ItemHeight = 19
        Me.cmbFormaSopraluce.Location = New System.Drawing.Point(185, 42)
        Me.cmbFormaSopraluce.Name = "cmbFormaSopraluce"
        Me.cmbFormaSopraluce.Size = New System.Drawing.Size(290, 25)
        Me.cmbFormaSopraluce.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbFormaSopraluce.TabIndex = 56
        Me.cmbFormaSopraluce.Visible = False
        '
        'lblAltezzaSopraluce
        '
        Me.lblAltezzaSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAltezzaSopraluce.AutoSize = True
        Me.lblAltezzaSopraluce.BackColor = System.Drawing.Color.White
        Me.lblAltezzaSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAltezzaSopraluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAltezzaSopraluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAltezzaSopraluce.Location = New System.Drawing.Point(113, 74)
        Me.lblAltezzaSopraluce.Name = "lblAltezzaSopraluce"
        Me.lblAltezzaSopraluce.Size = New System.Drawing.Size(52, 19)
        Me.lblAltezzaSopraluce.TabIndex = 57
        Me.lblAltezzaSopraluce.Text = "Altezza"
        Me.lblAltezzaSopraluce.Visible = False
        '
        'lblUMSpessoreSottoluce
        '
        Me.lblUMSpessoreSottoluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMSpessoreSottoluce.AutoSize = True
        Me.lblUMSpessoreSottoluce.BackColor = System.Drawing.Color.White
        Me.lblUMSpessoreSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMSpessoreSottoluce.ForeColor = System.Drawing.Color.Black
        Me.lblUMSpessoreSottoluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMSpessoreSottoluce.Location = New System.Drawing.Point(250, 225)
        Me.lblUMSpessoreSottoluce.Name = "lblUMSpessoreSottoluce"
        Me.lblUMSpessoreSottoluce.Size = New System.Drawing.Size(27, 19)
        Me.lblUMSpessoreSottoluce.TabIndex = 77
        Me.lblUMSpessoreSottoluce.Text = "cm"
        Me.lblUMSpessoreSottoluce.Visible = False
        '
        'lblSpessoreSottoluce
        '
        Me.lblSpessoreSottoluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSpessoreSottoluce.AutoSize = True
        Me.lblSpessoreSottoluce.BackColor = System.Drawing.Color.White
        Me.lblSpessoreSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpessoreSottoluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpessoreSottoluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSpessoreSottoluce.Location = New System.Drawing.Point(113, 225)
        Me.lblSpessoreSottoluce.Name = "lblSpessoreSottoluce"
        Me.lblSpessoreSottoluce.Size = New System.Drawing.Size(63, 19)
        Me.lblSpessoreSottoluce.TabIndex = 75
        Me.lblSpessoreSottoluce.Text = "Spessore"
        Me.lblSpessoreSottoluce.Visible = False
        '
        'txtAltezzaSopraluce
        '
        Me.txtAltezzaSopraluce.AcceptsReturn = True
        Me.txtAltezzaSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAltezzaSopraluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezzaSopraluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezzaSopraluce.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtAltezzaSopraluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezzaSopraluce.Location = New System.Drawing.Point(185, 73)
        Me.txtAltezzaSopraluce.MaxLength = 5
        Me.txtAltezzaSopraluce.Name = "txtAltezzaSopraluce"
    End Sub

End Class
