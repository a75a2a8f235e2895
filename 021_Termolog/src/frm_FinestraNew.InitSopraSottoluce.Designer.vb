Partial Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()

        Me.txtAltezzaSopraluce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAltezzaSopraluce.Size = New System.Drawing.Size(59, 22)
        Me.txtAltezzaSopraluce.TabIndex = 58
        Me.txtAltezzaSopraluce.Text = "0"
        Me.txtAltezzaSopraluce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAltezzaSopraluce.Visible = False
        Me.chkSopraluceOpaco.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSopraluceOpaco.AutoSize = True
        Me.chkSopraluceOpaco.BackColor = System.Drawing.Color.White
        Me.chkSopraluceOpaco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSopraluceOpaco.FocusCuesEnabled = False
        Me.chkSopraluceOpaco.Location = New System.Drawing.Point(26, 103)
        Me.chkSopraluceOpaco.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.chkSopraluceOpaco.Name = "chkSopraluceOpaco"
        Me.chkSopraluceOpaco.Size = New System.Drawing.Size(61, 20)
        Me.chkSopraluceOpaco.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkSopraluceOpaco.TabIndex = 60
        Me.chkSopraluceOpaco.Text = "Opaco"
        Me.chkSopraluceOpaco.Visible = False
        '
        'lblUMAltezzaSottoluce
        '
        Me.lblUMAltezzaSottoluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMAltezzaSottoluce.AutoSize = True
        Me.lblUMAltezzaSottoluce.BackColor = System.Drawing.Color.White
        Me.lblUMAltezzaSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMAltezzaSottoluce.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblUMAltezzaSottoluce.ForeColor = System.Drawing.Color.Black
        Me.lblUMAltezzaSottoluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMAltezzaSottoluce.Location = New System.Drawing.Point(250, 164)
        Me.lblUMAltezzaSottoluce.Name = "lblUMAltezzaSottoluce"
        Me.lblUMAltezzaSottoluce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUMAltezzaSottoluce.Size = New System.Drawing.Size(27, 19)
        Me.lblUMAltezzaSottoluce.TabIndex = 70
        Me.lblUMAltezzaSottoluce.Text = "cm"
        Me.lblUMAltezzaSottoluce.Visible = False
        '
        'lblLambdaSottoluce
        '
        Me.lblLambdaSottoluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLambdaSottoluce.AutoSize = True
        Me.lblLambdaSottoluce.BackColor = System.Drawing.Color.White
        Me.lblLambdaSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLambdaSottoluce.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblLambdaSottoluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLambdaSottoluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLambdaSottoluce.Location = New System.Drawing.Point(113, 194)
        Me.lblLambdaSottoluce.Name = "lblLambdaSottoluce"
        Me.lblLambdaSottoluce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLambdaSottoluce.Size = New System.Drawing.Size(66, 19)
        Me.lblLambdaSottoluce.TabIndex = 72
        Me.lblLambdaSottoluce.Text = "Materiale"
        Me.lblLambdaSottoluce.Visible = False
        '
        'lblSpessoreSopraluce
        '
        Me.lblSpessoreSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSpessoreSopraluce.AutoSize = True
        Me.lblSpessoreSopraluce.BackColor = System.Drawing.Color.White
        Me.lblSpessoreSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpessoreSopraluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpessoreSopraluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSpessoreSopraluce.Location = New System.Drawing.Point(113, 135)
        Me.lblSpessoreSopraluce.Name = "lblSpessoreSopraluce"
        Me.lblSpessoreSopraluce.Size = New System.Drawing.Size(63, 19)
        Me.lblSpessoreSopraluce.TabIndex = 64
        Me.lblSpessoreSopraluce.Text = "Spessore"
        Me.lblSpessoreSopraluce.Visible = False
        '
        'txtAltezzaSottoluce
        '
        Me.txtAltezzaSottoluce.AcceptsReturn = True
        Me.txtAltezzaSottoluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAltezzaSottoluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezzaSottoluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezzaSottoluce.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtAltezzaSottoluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezzaSottoluce.Location = New System.Drawing.Point(185, 163)
        Me.txtAltezzaSottoluce.MaxLength = 5
        Me.txtAltezzaSottoluce.Name = "txtAltezzaSottoluce"
        Me.txtAltezzaSottoluce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAltezzaSottoluce.Size = New System.Drawing.Size(59, 22)
        Me.txtAltezzaSottoluce.TabIndex = 69
        Me.txtAltezzaSottoluce.Text = "0"
        Me.txtAltezzaSottoluce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAltezzaSottoluce.Visible = False
        '
        'txtSpessoreSopraluce
        '
        Me.txtSpessoreSopraluce.AcceptsReturn = True
        Me.txtSpessoreSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessoreSopraluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessoreSopraluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessoreSopraluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessoreSopraluce.Location = New System.Drawing.Point(185, 132)
        Me.txtSpessoreSopraluce.MaxLength = 5
        Me.txtSpessoreSopraluce.Name = "txtSpessoreSopraluce"
        Me.txtSpessoreSopraluce.Size = New System.Drawing.Size(59, 25)
        Me.txtSpessoreSopraluce.TabIndex = 65
        Me.txtSpessoreSopraluce.Text = "0"
        Me.txtSpessoreSopraluce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSpessoreSopraluce.Visible = False
        '
        'chkSottoluce
        '
        Me.chkSottoluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSottoluce.AutoSize = True
        Me.chkSottoluce.BackColor = System.Drawing.Color.White
        Me.chkSottoluce.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSottoluce.FocusCuesEnabled = False
        Me.chkSottoluce.Location = New System.Drawing.Point(26, 164)
        Me.chkSottoluce.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.chkSottoluce.Name = "chkSottoluce"
        Me.chkSottoluce.Size = New System.Drawing.Size(78, 20)
        Me.chkSottoluce.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkSottoluce.TabIndex = 67
        Me.chkSottoluce.Text = "Sottoluce"
        '
        'chkSottoluceOpaco
        '
        Me.chkSottoluceOpaco.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSottoluceOpaco.AutoSize = True
        Me.chkSottoluceOpaco.BackColor = System.Drawing.Color.White
        Me.chkSottoluceOpaco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSottoluceOpaco.FocusCuesEnabled = False
        Me.chkSottoluceOpaco.Location = New System.Drawing.Point(26, 193)
        Me.chkSottoluceOpaco.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.chkSottoluceOpaco.Name = "chkSottoluceOpaco"
        Me.chkSottoluceOpaco.Size = New System.Drawing.Size(61, 20)
        Me.chkSottoluceOpaco.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkSottoluceOpaco.TabIndex = 71
        Me.chkSottoluceOpaco.Text = "Opaco"
        Me.chkSottoluceOpaco.Visible = False
        '
        'lblUMSpessoreSopraluce
        '
        Me.lblUMSpessoreSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMSpessoreSopraluce.AutoSize = True
        Me.lblUMSpessoreSopraluce.BackColor = System.Drawing.Color.White
        Me.lblUMSpessoreSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMSpessoreSopraluce.ForeColor = System.Drawing.Color.Black
        Me.lblUMSpessoreSopraluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMSpessoreSopraluce.Location = New System.Drawing.Point(250, 135)
        Me.lblUMSpessoreSopraluce.Name = "lblUMSpessoreSopraluce"
        Me.lblUMSpessoreSopraluce.Size = New System.Drawing.Size(27, 19)
        Me.lblUMSpessoreSopraluce.TabIndex = 66
        Me.lblUMSpessoreSopraluce.Text = "cm"
        Me.lblUMSpessoreSopraluce.Visible = False
        '
        'lblUMAltezzaSopraluce
        '
        Me.lblUMAltezzaSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMAltezzaSopraluce.AutoSize = True
        Me.lblUMAltezzaSopraluce.BackColor = System.Drawing.Color.White
        Me.lblUMAltezzaSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMAltezzaSopraluce.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblUMAltezzaSopraluce.ForeColor = System.Drawing.Color.Black
        Me.lblUMAltezzaSopraluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMAltezzaSopraluce.Location = New System.Drawing.Point(250, 74)
        Me.lblUMAltezzaSopraluce.Name = "lblUMAltezzaSopraluce"
        Me.lblUMAltezzaSopraluce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUMAltezzaSopraluce.Size = New System.Drawing.Size(27, 19)
        Me.lblUMAltezzaSopraluce.TabIndex = 59
        Me.lblUMAltezzaSopraluce.Text = "cm"
        Me.lblUMAltezzaSopraluce.Visible = False
        '
        'txtSpessoreSottoluce
        '
        Me.txtSpessoreSottoluce.AcceptsReturn = True
        Me.txtSpessoreSottoluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessoreSottoluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessoreSottoluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessoreSottoluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessoreSottoluce.Location = New System.Drawing.Point(185, 222)
        Me.txtSpessoreSottoluce.MaxLength = 5
        Me.txtSpessoreSottoluce.Name = "txtSpessoreSottoluce"
        Me.txtSpessoreSottoluce.Size = New System.Drawing.Size(59, 25)
        Me.txtSpessoreSottoluce.TabIndex = 76
        Me.txtSpessoreSottoluce.Text = "0"
        Me.txtSpessoreSottoluce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSpessoreSottoluce.Visible = False
        '
        'lblLambdaSopraluce
        '
        Me.lblLambdaSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLambdaSopraluce.AutoSize = True
        Me.lblLambdaSopraluce.BackColor = System.Drawing.Color.White
        Me.lblLambdaSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLambdaSopraluce.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblLambdaSopraluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLambdaSopraluce.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLambdaSopraluce.Location = New System.Drawing.Point(113, 104)
        Me.lblLambdaSopraluce.Name = "lblLambdaSopraluce"
        Me.lblLambdaSopraluce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLambdaSopraluce.Size = New System.Drawing.Size(66, 19)
        Me.lblLambdaSopraluce.TabIndex = 61
        Me.lblLambdaSopraluce.Text = "Materiale"
        Me.lblLambdaSopraluce.Visible = False
        '
        'cmbMaterialeSotto
        '
        Me.TableLayoutSopraSotto.SetColumnSpan(Me.cmbMaterialeSotto, 3)
        Me.cmbMaterialeSotto.DisplayMember = "Text"
        Me.cmbMaterialeSotto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaterialeSotto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterialeSotto.ForeColor = System.Drawing.Color.Black
        Me.cmbMaterialeSotto.FormattingEnabled = True
        Me.cmbMaterialeSotto.ItemHeight = 19
        Me.cmbMaterialeSotto.Location = New System.Drawing.Point(185, 191)
        Me.cmbMaterialeSotto.Name = "cmbMaterialeSotto"
        Me.cmbMaterialeSotto.Size = New System.Drawing.Size(290, 25)
        Me.cmbMaterialeSotto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbMaterialeSotto.TabIndex = 78
        Me.cmbMaterialeSotto.Visible = False
        '
        'txtLambdaSopraluce
        '
        Me.txtLambdaSopraluce.AcceptsReturn = True
        Me.txtLambdaSopraluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLambdaSopraluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambdaSopraluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLambdaSopraluce.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtLambdaSopraluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambdaSopraluce.Location = New System.Drawing.Point(283, 133)
        Me.txtLambdaSopraluce.MaxLength = 5
        Me.txtLambdaSopraluce.Name = "txtLambdaSopraluce"
        Me.txtLambdaSopraluce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLambdaSopraluce.Size = New System.Drawing.Size(4, 22)
        Me.txtLambdaSopraluce.TabIndex = 62
        Me.txtLambdaSopraluce.Text = "0"
        Me.txtLambdaSopraluce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLambdaSopraluce.Visible = False
        '
        'txtLambdaSottoluce
        '
        Me.txtLambdaSottoluce.AcceptsReturn = True
        Me.txtLambdaSottoluce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLambdaSottoluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambdaSottoluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLambdaSottoluce.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtLambdaSottoluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambdaSottoluce.Location = New System.Drawing.Point(283, 223)
        Me.txtLambdaSottoluce.MaxLength = 5
        Me.txtLambdaSottoluce.Name = "txtLambdaSottoluce"
        Me.txtLambdaSottoluce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLambdaSottoluce.Size = New System.Drawing.Size(4, 22)
        Me.txtLambdaSottoluce.TabIndex = 73
        Me.txtLambdaSottoluce.Text = "0"
        Me.txtLambdaSottoluce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLambdaSottoluce.Visible = False
        '
        'PanelPanesGriglia
        '
        Me.PanelPanesGriglia.AutoSize = True
        Me.PanelPanesGriglia.BackColor = System.Drawing.Color.White
        Me.PanelPanesGriglia.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPanesGriglia.Location = New System.Drawing.Point(1, 410)
        Me.PanelPanesGriglia.Name = "PanelPanesGriglia"
        Me.PanelPanesGriglia.Padding = New System.Windows.Forms.Padding(24, 0, 24, 0)
        Me.PanelPanesGriglia.Size = New System.Drawing.Size(486, 0)
        Me.PanelPanesGriglia.TabIndex = 18
        Me.PanelPanesGriglia.Visible = False
        '
        'PanelPanes
        '
        Me.PanelPanes.BackColor = System.Drawing.Color.White
        Me.PanelPanes.Controls.Add(Me.chkFinestraComplessa)
        Me.PanelPanes.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPanes.Location = New System.Drawing.Point(1, 370)
        Me.PanelPanes.Name = "PanelPanes"
        Me.PanelPanes.Padding = New System.Windows.Forms.Padding(10, 10, 0, 10)
        Me.PanelPanes.Size = New System.Drawing.Size(486, 40)
        Me.PanelPanes.TabIndex = 17
        Me.PanelPanes.Visible = False
        '
        'chkFinestraComplessa
        '
        Me.chkFinestraComplessa.AutoSize = True
        Me.chkFinestraComplessa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFinestraComplessa.Enabled = False
        Me.chkFinestraComplessa.FocusCuesEnabled = False
        Me.chkFinestraComplessa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkFinestraComplessa.Location = New System.Drawing.Point(26, 16)
        Me.chkFinestraComplessa.Name = "chkFinestraComplessa"
        Me.chkFinestraComplessa.Size = New System.Drawing.Size(200, 20)
        Me.chkFinestraComplessa.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkFinestraComplessa.TabIndex = 4
        Me.chkFinestraComplessa.Text = "Specchiature non simmetriche"
        Me.chkFinestraComplessa.Visible = False
        '
        'PanelPercApribile
        '
        Me.PanelPercApribile.AutoSize = True
        Me.PanelPercApribile.BackColor = System.Drawing.Color.White
        Me.PanelPercApribile.Controls.Add(Me.tipAreaApribile)
        Me.PanelPercApribile.Controls.Add(Me.Label39)
        Me.PanelPercApribile.Controls.Add(Me.labelk)
        Me.PanelPercApribile.Controls.Add(Me.txtUso_Perc)
        Me.PanelPercApribile.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPercApribile.Location = New System.Drawing.Point(1, 337)
        Me.PanelPercApribile.Name = "PanelPercApribile"
        Me.PanelPercApribile.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.PanelPercApribile.Size = New System.Drawing.Size(486, 33)
        Me.PanelPercApribile.TabIndex = 16
        Me.PanelPercApribile.Visible = False
        '
        'tipAreaApribile
        '
        Me.tipAreaApribile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipAreaApribile.Image = My.Resources.Resources.help_16
        Me.tipAreaApribile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tipAreaApribile.Location = New System.Drawing.Point(218, 9)
        Me.tipAreaApribile.Name = "tipAreaApribile"
        Me.tipAreaApribile.Size = New System.Drawing.Size(16, 16)
        Me.tipAreaApribile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipAreaApribile.TabIndex = 714
        Me.tipAreaApribile.TabStop = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(194, 8)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(20, 19)
        Me.Label39.TabIndex = 20
        Me.Label39.Text = "%"
        '
        'labelk
        '
        Me.labelk.AutoSize = True
        Me.labelk.BackColor = System.Drawing.Color.White
        Me.labelk.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelk.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.labelk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labelk.Location = New System.Drawing.Point(23, 8)
        Me.labelk.Name = "labelk"
        Me.labelk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelk.Size = New System.Drawing.Size(85, 19)
        Me.labelk.TabIndex = 20
        Me.labelk.Text = "Area apribile"
        '
        'txtUso_Perc
        '
        Me.txtUso_Perc.DecimalPlaces = 1
        Me.txtUso_Perc.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtUso_Perc.Location = New System.Drawing.Point(133, 5)
        Me.txtUso_Perc.Name = "txtUso_Perc"
        Me.txtUso_Perc.Size = New System.Drawing.Size(49, 25)
        Me.txtUso_Perc.TabIndex = 58
        Me.txtUso_Perc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUso_Perc.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 8
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 654.0!))
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_6, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_17, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_11, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLarghezza, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label62, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label89, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLarghezza2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_5, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label88, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel18, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label63, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label30, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAltezza2, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label82, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessSup, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_9, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label61, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessInf, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label60, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessLatSinistro, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_10, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label58, 6, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessLatDestro, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label59, 6, 3)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_18, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_21, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessDivOrizz, 5, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label65, 6, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label72, 4, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSpessDivVert, 5, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label64, 6, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbNDivVert, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbNDivOrizz, 1, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(1, 146)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(20, 5, 0, 0)
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(486, 191)
        Me.TableLayoutPanel2.TabIndex = 15
        '
        '_Label1_6
        '
        Me._Label1_6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_6.AutoSize = True
        Me._Label1_6.BackColor = System.Drawing.Color.White
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_6.Location = New System.Drawing.Point(23, 9)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(70, 22)
        Me._Label1_6.TabIndex = 16
        Me._Label1_6.Text = "Larghezza"
        '
        '_Label1_3
        '
        Me._Label1_3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.Color.White
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_3.Location = New System.Drawing.Point(23, 71)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(104, 22)
        Me._Label1_3.TabIndex = 30
        Me._Label1_3.Text = "Telaio superiore"
        '
        '_Label1_17
        '
        Me._Label1_17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_17.AutoSize = True
        Me._Label1_17.BackColor = System.Drawing.Color.White
        Me._Label1_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_17.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_17.Location = New System.Drawing.Point(23, 133)
        Me._Label1_17.Name = "_Label1_17"
        Me._Label1_17.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me._Label1_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_17.Size = New System.Drawing.Size(68, 22)
        Me._Label1_17.TabIndex = 42
        Me._Label1_17.Text = "Divisori H"
        '
        '_Label1_11
        '
        Me._Label1_11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_11.AutoSize = True
        Me._Label1_11.BackColor = System.Drawing.Color.White
        Me._Label1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_11.Location = New System.Drawing.Point(230, 71)
        Me._Label1_11.Name = "_Label1_11"
        Me._Label1_11.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me._Label1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_11.Size = New System.Drawing.Size(86, 22)
        Me._Label1_11.TabIndex = 36
        Me._Label1_11.Text = "Telaio lato sx"
        '
        'txtLarghezza
        '
        Me.txtLarghezza.AcceptsReturn = True
        Me.txtLarghezza.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLarghezza.BackColor = System.Drawing.SystemColors.Window
        Me.txtLarghezza.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLarghezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLarghezza.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLarghezza.Location = New System.Drawing.Point(133, 8)
        Me.txtLarghezza.MaxLength = 5
        Me.txtLarghezza.Name = "txtLarghezza"
        Me.txtLarghezza.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLarghezza.Size = New System.Drawing.Size(49, 25)
        Me.txtLarghezza.TabIndex = 17
        Me.txtLarghezza.Text = "0"
        Me.txtLarghezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label62
        '
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.White
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label62.Location = New System.Drawing.Point(188, 11)
        Me.Label62.Name = "Label62"
        Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label62.Size = New System.Drawing.Size(27, 19)
        Me.Label62.TabIndex = 18
        Me.Label62.Text = "cm"
        '
        'Label89
        '
        Me.Label89.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label89.AutoSize = True
        Me.Label89.BackColor = System.Drawing.Color.White
        Me.Label89.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label89.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label89.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label89.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label89.Location = New System.Drawing.Point(23, 40)
        Me.Label89.Name = "Label89"
        Me.Label89.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label89.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label89.Size = New System.Drawing.Size(82, 22)
        Me.Label89.TabIndex = 24
        Me.Label89.Text = "Larghezza 2"
        '
        'txtLarghezza2
        '
        Me.txtLarghezza2.AcceptsReturn = True
        Me.txtLarghezza2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLarghezza2.BackColor = System.Drawing.SystemColors.Window
        Me.txtLarghezza2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLarghezza2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLarghezza2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLarghezza2.Location = New System.Drawing.Point(133, 39)
        Me.txtLarghezza2.MaxLength = 5
        Me.txtLarghezza2.Name = "txtLarghezza2"
        Me.txtLarghezza2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLarghezza2.Size = New System.Drawing.Size(49, 25)
        Me.txtLarghezza2.TabIndex = 25
        Me.txtLarghezza2.Text = "0"
        Me.txtLarghezza2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label1_5
        '
        Me._Label1_5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_5.AutoSize = True
        Me._Label1_5.BackColor = System.Drawing.Color.White
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_5.Location = New System.Drawing.Point(230, 9)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(52, 22)
        Me._Label1_5.TabIndex = 19
        Me._Label1_5.Text = "Altezza"
        '
        'Label88
        '
        Me.Label88.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label88.AutoSize = True
        Me.Label88.BackColor = System.Drawing.Color.White
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label88.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label88.Location = New System.Drawing.Point(188, 42)
        Me.Label88.Name = "Label88"
        Me.Label88.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label88.Size = New System.Drawing.Size(27, 19)
        Me.Label88.TabIndex = 26
        Me.Label88.Text = "cm"
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.txtAltezza)
        Me.Panel18.Controls.Add(Me.txtNumLati)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel18.Location = New System.Drawing.Point(324, 8)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(51, 25)
        Me.Panel18.TabIndex = 20
        '
        'txtAltezza
        '
        Me.txtAltezza.AcceptsReturn = True
        Me.txtAltezza.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAltezza.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezza.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAltezza.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezza.Location = New System.Drawing.Point(0, 0)
        Me.txtAltezza.MaxLength = 5
        Me.txtAltezza.Name = "txtAltezza"
        Me.txtAltezza.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAltezza.Size = New System.Drawing.Size(51, 25)
        Me.txtAltezza.TabIndex = 21
        Me.txtAltezza.Text = "0"
        Me.txtAltezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNumLati
        '
        Me.txtNumLati.Location = New System.Drawing.Point(0, 0)
        Me.txtNumLati.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.txtNumLati.Name = "txtNumLati"
        Me.txtNumLati.Size = New System.Drawing.Size(61, 25)
        Me.txtNumLati.TabIndex = 22
        Me.txtNumLati.Value = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtNumLati.Visible = False
        '
        'Label63
        '
        Me.Label63.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.White
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(381, 11)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(27, 19)
        Me.Label63.TabIndex = 23
        Me.Label63.Text = "cm"
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(230, 40)
        Me.Label30.Name = "Label30"
        Me.Label30.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(64, 22)
        Me.Label30.TabIndex = 27
        Me.Label30.Text = "Altezza 2"
        '
        'txtAltezza2
        '
        Me.txtAltezza2.AcceptsReturn = True
        Me.txtAltezza2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAltezza2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezza2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezza2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAltezza2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezza2.Location = New System.Drawing.Point(324, 39)
        Me.txtAltezza2.MaxLength = 5
        Me.txtAltezza2.Name = "txtAltezza2"
        Me.txtAltezza2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAltezza2.Size = New System.Drawing.Size(51, 25)
        Me.txtAltezza2.TabIndex = 28
        Me.txtAltezza2.Text = "0"
        Me.txtAltezza2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label82
        '
        Me.Label82.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label82.AutoSize = True
        Me.Label82.BackColor = System.Drawing.Color.White
        Me.Label82.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label82.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label82.ForeColor = System.Drawing.Color.Black
        Me.Label82.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label82.Location = New System.Drawing.Point(381, 42)
        Me.Label82.Name = "Label82"
        Me.Label82.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label82.Size = New System.Drawing.Size(27, 19)
        Me.Label82.TabIndex = 29
        Me.Label82.Text = "cm"
        '
        'txtSpessSup
        '
        Me.txtSpessSup.AcceptsReturn = True
        Me.txtSpessSup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessSup.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessSup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessSup.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSpessSup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessSup.Location = New System.Drawing.Point(133, 70)
        Me.txtSpessSup.MaxLength = 5
        Me.txtSpessSup.Name = "txtSpessSup"
        Me.txtSpessSup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpessSup.Size = New System.Drawing.Size(49, 25)
        Me.txtSpessSup.TabIndex = 31
        Me.txtSpessSup.Text = "0"
        Me.txtSpessSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label1_9
        '
        Me._Label1_9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_9.AutoSize = True
        Me._Label1_9.BackColor = System.Drawing.Color.White
        Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_9.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_9.Location = New System.Drawing.Point(23, 102)
        Me._Label1_9.Name = "_Label1_9"
        Me._Label1_9.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me._Label1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_9.Size = New System.Drawing.Size(97, 22)
        Me._Label1_9.TabIndex = 33
        Me._Label1_9.Text = "Telaio inferiore"
        '
        'Label61
        '
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.White
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label61.Location = New System.Drawing.Point(188, 73)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(27, 19)
        Me.Label61.TabIndex = 32
        Me.Label61.Text = "cm"
        '
        'txtSpessInf
        '
        Me.txtSpessInf.AcceptsReturn = True
        Me.txtSpessInf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessInf.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessInf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessInf.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSpessInf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessInf.Location = New System.Drawing.Point(133, 101)
        Me.txtSpessInf.MaxLength = 5
        Me.txtSpessInf.Name = "txtSpessInf"
        Me.txtSpessInf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpessInf.Size = New System.Drawing.Size(49, 25)
        Me.txtSpessInf.TabIndex = 34
        Me.txtSpessInf.Text = "0"
        Me.txtSpessInf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label60
        '
        Me.Label60.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.White
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label60.Location = New System.Drawing.Point(188, 104)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label60.Size = New System.Drawing.Size(27, 19)
        Me.Label60.TabIndex = 35
        Me.Label60.Text = "cm"
        '
        'txtSpessLatSinistro
        '
        Me.txtSpessLatSinistro.AcceptsReturn = True
        Me.txtSpessLatSinistro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessLatSinistro.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessLatSinistro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessLatSinistro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSpessLatSinistro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessLatSinistro.Location = New System.Drawing.Point(324, 70)
        Me.txtSpessLatSinistro.MaxLength = 5
        Me.txtSpessLatSinistro.Name = "txtSpessLatSinistro"
        Me.txtSpessLatSinistro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpessLatSinistro.Size = New System.Drawing.Size(51, 25)
        Me.txtSpessLatSinistro.TabIndex = 37
        Me.txtSpessLatSinistro.Text = "0"
        Me.txtSpessLatSinistro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label1_10
        '
        Me._Label1_10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_10.AutoSize = True
        Me._Label1_10.BackColor = System.Drawing.Color.White
        Me._Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_10.Location = New System.Drawing.Point(230, 102)
        Me._Label1_10.Name = "_Label1_10"
        Me._Label1_10.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me._Label1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_10.Size = New System.Drawing.Size(88, 22)
        Me._Label1_10.TabIndex = 39
        Me._Label1_10.Text = "Telaio lato dx"
        '
        'Label58
        '
        Me.Label58.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.White
        Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label58.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(381, 73)
        Me.Label58.Name = "Label58"
        Me.Label58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label58.Size = New System.Drawing.Size(27, 19)
        Me.Label58.TabIndex = 38
        Me.Label58.Text = "cm"
        '
        'txtSpessLatDestro
        '
        Me.txtSpessLatDestro.AcceptsReturn = True
        Me.txtSpessLatDestro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessLatDestro.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessLatDestro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpessLatDestro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSpessLatDestro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessLatDestro.Location = New System.Drawing.Point(324, 101)
        Me.txtSpessLatDestro.MaxLength = 5
        Me.txtSpessLatDestro.Name = "txtSpessLatDestro"
        Me.txtSpessLatDestro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpessLatDestro.Size = New System.Drawing.Size(51, 25)
        Me.txtSpessLatDestro.TabIndex = 40
        Me.txtSpessLatDestro.Text = "0"
        Me.txtSpessLatDestro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label59
        '
        Me.Label59.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.White
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(381, 104)
        Me.Label59.Name = "Label59"
        Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label59.Size = New System.Drawing.Size(27, 19)
        Me.Label59.TabIndex = 41
        Me.Label59.Text = "cm"
        '
        '_Label1_18
        '
        Me._Label1_18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_18.AutoSize = True
        Me._Label1_18.BackColor = System.Drawing.Color.White
        Me._Label1_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_18.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_18.Location = New System.Drawing.Point(23, 164)
        Me._Label1_18.Name = "_Label1_18"
        Me._Label1_18.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me._Label1_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_18.Size = New System.Drawing.Size(67, 22)
        Me._Label1_18.TabIndex = 47
        Me._Label1_18.Text = "Divisori V"
        '
        '_Label1_21
        '
        Me._Label1_21.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me._Label1_21.AutoSize = True
        Me._Label1_21.BackColor = System.Drawing.Color.White
        Me._Label1_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_21.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_21.Location = New System.Drawing.Point(230, 133)
        Me._Label1_21.Name = "_Label1_21"
        Me._Label1_21.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me._Label1_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_21.Size = New System.Drawing.Size(63, 22)
        Me._Label1_21.TabIndex = 44
        Me._Label1_21.Text = "Spessore"
        '
        'txtSpessDivOrizz
        '
        Me.txtSpessDivOrizz.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessDivOrizz.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessDivOrizz.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtSpessDivOrizz.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSpessDivOrizz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessDivOrizz.Location = New System.Drawing.Point(324, 132)
        Me.txtSpessDivOrizz.Name = "txtSpessDivOrizz"
        Me.txtSpessDivOrizz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpessDivOrizz.Size = New System.Drawing.Size(51, 25)
        Me.txtSpessDivOrizz.TabIndex = 45
        Me.txtSpessDivOrizz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label65
        '
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.White
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label65.Location = New System.Drawing.Point(381, 135)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(27, 19)
        Me.Label65.TabIndex = 46
        Me.Label65.Text = "cm"
        '
        'Label72
        '
        Me.Label72.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label72.AutoSize = True
        Me.Label72.BackColor = System.Drawing.Color.White
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label72.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label72.Location = New System.Drawing.Point(230, 164)
        Me.Label72.Name = "Label72"
        Me.Label72.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label72.Size = New System.Drawing.Size(63, 22)
        Me.Label72.TabIndex = 49
        Me.Label72.Text = "Spessore"
        '
        'txtSpessDivVert
        '
        Me.txtSpessDivVert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessDivVert.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessDivVert.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtSpessDivVert.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSpessDivVert.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessDivVert.Location = New System.Drawing.Point(324, 163)
        Me.txtSpessDivVert.Name = "txtSpessDivVert"
        Me.txtSpessDivVert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpessDivVert.Size = New System.Drawing.Size(51, 25)
        Me.txtSpessDivVert.TabIndex = 50
        Me.txtSpessDivVert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label64
        '
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.White
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label64.Location = New System.Drawing.Point(381, 166)
        Me.Label64.Name = "Label64"
        Me.Label64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label64.Size = New System.Drawing.Size(27, 19)
        Me.Label64.TabIndex = 51
        Me.Label64.Text = "cm"
        '
        'cmbNDivVert
        '
        Me.cmbNDivVert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbNDivVert.BackColor = System.Drawing.SystemColors.Window
        Me.cmbNDivVert.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNDivVert.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbNDivVert.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNDivVert.Location = New System.Drawing.Point(133, 163)
        Me.cmbNDivVert.Name = "cmbNDivVert"
        Me.cmbNDivVert.Size = New System.Drawing.Size(49, 25)
        Me.cmbNDivVert.TabIndex = 48
        Me.cmbNDivVert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.cmbNDivVert, "Numero di divisori verticali")
        '
        'cmbNDivOrizz
        '
        Me.cmbNDivOrizz.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbNDivOrizz.BackColor = System.Drawing.SystemColors.Window
        Me.cmbNDivOrizz.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNDivOrizz.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbNDivOrizz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNDivOrizz.Location = New System.Drawing.Point(133, 132)
        Me.cmbNDivOrizz.Name = "cmbNDivOrizz"
        Me.cmbNDivOrizz.Size = New System.Drawing.Size(49, 25)
        Me.cmbNDivOrizz.TabIndex = 43
        Me.cmbNDivOrizz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.cmbNDivOrizz, "Numero di divisori orizzontali ")
        '
        'PanelDisegnoGeometria_Dimensioni
        '
        Me.PanelDisegnoGeometria_Dimensioni.BackColor = System.Drawing.Color.White
        Me.PanelDisegnoGeometria_Dimensioni.Controls.Add(Me.ButtonX1)
        Me.PanelDisegnoGeometria_Dimensioni.Controls.Add(Me.Line1)
        Me.PanelDisegnoGeometria_Dimensioni.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelDisegnoGeometria_Dimensioni.Controls.Add(Me.Label118)
        Me.PanelDisegnoGeometria_Dimensioni.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDisegnoGeometria_Dimensioni.Location = New System.Drawing.Point(1, 118)
        Me.PanelDisegnoGeometria_Dimensioni.Name = "PanelDisegnoGeometria_Dimensioni"
        Me.PanelDisegnoGeometria_Dimensioni.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.PanelDisegnoGeometria_Dimensioni.Size = New System.Drawing.Size(486, 28)
        Me.PanelDisegnoGeometria_Dimensioni.TabIndex = 103
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Image = My.Resources.Resources.punti
        Me.ButtonX1.Location = New System.Drawing.Point(138, 5)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.ShowSubItems = False
        Me.ButtonX1.Size = New System.Drawing.Size(28, 19)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.bi90120, Me.bi110150, Me.bi120130, Me.bi120140, Me.bi120150, Me.bi120220, Me.bi140228, Me.bi60120, Me.bi70120, Me.bi70140, Me.bi70220, Me.bi90220, Me.bi110120, Me.bi110220, Me.bi140220})
        Me.ButtonX1.TabIndex = 3
        '
        'bi90120
        '
        Me.bi90120.Name = "bi90120"
        Me.bi90120.Text = "90x120"
        '
        'bi110150
        '
        Me.bi110150.Name = "bi110150"
        Me.bi110150.Text = "110x150"
        '
        'bi120130
        '
        Me.bi120130.Name = "bi120130"
        Me.bi120130.Text = "120x130"
        '
        'bi120140
        '
        Me.bi120140.Name = "bi120140"
        Me.bi120140.Text = "120x140"
        '
        'bi120150
        '
        Me.bi120150.Name = "bi120150"
        Me.bi120150.Text = "120x150"
        '
        'bi120220
        '
        Me.bi120220.Name = "bi120220"
        Me.bi120220.Text = "120x220"
        '
        'bi140228
        '
        Me.bi140228.Name = "bi140228"
        Me.bi140228.Text = "140x228"
        '
        'bi60120
        '
        Me.bi60120.Name = "bi60120"
        Me.bi60120.Text = "60x120"
        '
        'bi70120
        '
        Me.bi70120.Name = "bi70120"
        Me.bi70120.Text = "70x120"
        '
        'bi70140
        '
        Me.bi70140.Name = "bi70140"
        Me.bi70140.Text = "70x140"
        '
        'bi70220
        '
        Me.bi70220.Name = "bi70220"
        Me.bi70220.Text = "70x220"
        '
        'bi90220
        '
        Me.bi90220.Name = "bi90220"
        Me.bi90220.Text = "90x220"
        '
        'bi110120
        '
        Me.bi110120.Name = "bi110120"
        Me.bi110120.Text = "110x120"
        '
        'bi110220
        '
        Me.bi110220.Name = "bi110220"
        Me.bi110220.Text = "110x220"
        '
        'bi140220
        '
        Me.bi140220.Name = "bi140220"
        Me.bi140220.Text = "140x220"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(20, 56)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(466, 12)
        Me.Line1.TabIndex = 2
        Me.Line1.Text = "Line1"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel5)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel6)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel7)
    End Sub

End Class
