Partial Class ctrWizard_Serramento
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelImgSerramento = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbMatTaglio = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbVetroSerramento = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtLTelaioSerramento = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmbMaterialeTelaioSerramento = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.cmbCassonettoAria = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader9 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader10 = New DevComponents.AdvTree.ColumnHeader()
        Me.cmbCassonettoMateriale = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader11 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader12 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.cmbCassonettoIsolante = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader13 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader14 = New DevComponents.AdvTree.ColumnHeader()
        Me.txtCassonettoS = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.chkCassonettoIsolato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtCassonettoSIso = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtCassonettoL = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.txtCassonettoH = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSSoglia = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.txtSSogliaEsterno = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbMatSoglia = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.cmbTipoDavanzale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbMatSogliaEst = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader15 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader16 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtHTelaioSerramento = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkSottoDav = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbIsolanteSerramento = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader8 = New DevComponents.AdvTree.ColumnHeader()
        Me.cmbTipoIsolamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSpessoreIsolanteSerramento = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.txtLArghezzaIsolanteSerramento = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmbPosizioneTelaioSerramento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtLTrave = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.txtHTrave = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbMatTrave = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader17 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader18 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbPosTrave = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.chkLBloccata = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtSpessoreTaglioTermico = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelingIsolamento = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.txtLTelaioSerramento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCassonettoS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCassonettoSIso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCassonettoL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCassonettoH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSSoglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSSogliaEsterno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHTelaioSerramento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpessoreIsolanteSerramento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLArghezzaIsolanteSerramento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLTrave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHTrave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpessoreTaglioTermico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelImgSerramento
        '
        Me.PanelImgSerramento.BackgroundImage = My.Resources.Resources.ser1
        Me.PanelImgSerramento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelImgSerramento.Location = New System.Drawing.Point(626, 82)
        Me.PanelImgSerramento.Name = "PanelImgSerramento"
        Me.PanelImgSerramento.Size = New System.Drawing.Size(293, 246)
        Me.PanelImgSerramento.TabIndex = 50
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 98.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.cmbMatTaglio, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Label24, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label19, 0, 22)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbVetroSerramento, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label25, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label18, 2, 18)
        Me.TableLayoutPanel4.Controls.Add(Me.txtLTelaioSerramento, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label29, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbMaterialeTelaioSerramento, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbCassonettoAria, 1, 26)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbCassonettoMateriale, 1, 27)
        Me.TableLayoutPanel4.Controls.Add(Me.Label61, 0, 26)
        Me.TableLayoutPanel4.Controls.Add(Me.Label62, 0, 27)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbCassonettoIsolante, 1, 29)
        Me.TableLayoutPanel4.Controls.Add(Me.txtCassonettoS, 1, 28)
        Me.TableLayoutPanel4.Controls.Add(Me.chkCassonettoIsolato, 0, 29)
        Me.TableLayoutPanel4.Controls.Add(Me.Label63, 0, 28)
        Me.TableLayoutPanel4.Controls.Add(Me.Label64, 2, 28)
        Me.TableLayoutPanel4.Controls.Add(Me.txtCassonettoSIso, 1, 30)
        Me.TableLayoutPanel4.Controls.Add(Me.Label65, 2, 30)
        Me.TableLayoutPanel4.Controls.Add(Me.Label66, 0, 30)
        Me.TableLayoutPanel4.Controls.Add(Me.Label67, 0, 25)
        Me.TableLayoutPanel4.Controls.Add(Me.txtCassonettoL, 1, 25)
        Me.TableLayoutPanel4.Controls.Add(Me.txtCassonettoH, 2, 25)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 15)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 13)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 19)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7, 0, 16)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSSoglia, 1, 16)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSSogliaEsterno, 1, 18)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 0, 18)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 2, 16)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10, 0, 24)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbMatSoglia, 1, 15)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbTipoDavanzale, 1, 14)
        Me.TableLayoutPanel4.Controls.Add(Me.Label11, 0, 17)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbMatSogliaEst, 1, 17)
        Me.TableLayoutPanel4.Controls.Add(Me.Label26, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtHTelaioSerramento, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 0, 14)
        Me.TableLayoutPanel4.Controls.Add(Me.Label20, 3, 22)
        Me.TableLayoutPanel4.Controls.Add(Me.chkSottoDav, 4, 22)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 0, 20)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbIsolanteSerramento, 1, 21)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbTipoIsolamento, 1, 20)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12, 0, 21)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSpessoreIsolanteSerramento, 2, 22)
        Me.TableLayoutPanel4.Controls.Add(Me.txtLArghezzaIsolanteSerramento, 1, 22)
        Me.TableLayoutPanel4.Controls.Add(Me.Label30, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbPosizioneTelaioSerramento, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.Label13, 0, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.Label14, 0, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.txtLTrave, 1, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.txtHTrave, 2, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.Label15, 3, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.Label16, 0, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbMatTrave, 1, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.Label17, 0, 11)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbPosTrave, 1, 11)
        Me.TableLayoutPanel4.Controls.Add(Me.chkLBloccata, 4, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.Label68, 3, 25)
        Me.TableLayoutPanel4.Controls.Add(Me.Label21, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Label22, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSpessoreTaglioTermico, 1, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.Label23, 2, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.Label27, 3, 7)
        Me.TableLayoutPanel4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(24, 24)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 32
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(851, 859)
        Me.TableLayoutPanel4.TabIndex = 49
        '
        'cmbMatTaglio
        '
        Me.cmbMatTaglio.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMatTaglio.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatTaglio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatTaglio.ButtonDropDown.Visible = True
        Me.cmbMatTaglio.Columns.Add(Me.ColumnHeader3)
        Me.cmbMatTaglio.Columns.Add(Me.ColumnHeader4)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbMatTaglio, 4)
        Me.cmbMatTaglio.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMatTaglio.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMatTaglio.Location = New System.Drawing.Point(102, 163)
        Me.cmbMatTaglio.Name = "cmbMatTaglio"
        Me.cmbMatTaglio.Size = New System.Drawing.Size(500, 25)
        Me.cmbMatTaglio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMatTaglio.TabIndex = 57
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Column"
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Name = "ColumnHeader4"
        Me.ColumnHeader4.Text = "Column"
        Me.ColumnHeader4.Width.Absolute = 150
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(3, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(42, 19)
        Me.Label24.TabIndex = 32
        Me.Label24.Text = "Vetro"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(3, 619)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 19)
        Me.Label19.TabIndex = 37
        Me.Label19.Text = "L × H"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbVetroSerramento
        '
        Me.cmbVetroSerramento.BackColor = System.Drawing.SystemColors.Window
        Me.cmbVetroSerramento.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbVetroSerramento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbVetroSerramento.ButtonDropDown.Visible = True
        Me.cmbVetroSerramento.Columns.Add(Me.ColumnHeader1)
        Me.cmbVetroSerramento.Columns.Add(Me.ColumnHeader2)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbVetroSerramento, 6)
        Me.cmbVetroSerramento.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbVetroSerramento.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbVetroSerramento.GridRowLines = True
        Me.cmbVetroSerramento.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbVetroSerramento.Location = New System.Drawing.Point(102, 3)
        Me.cmbVetroSerramento.Name = "cmbVetroSerramento"
        Me.cmbVetroSerramento.Size = New System.Drawing.Size(706, 32)
        Me.cmbVetroSerramento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbVetroSerramento.TabIndex = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Column"
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label25.AutoSize = True
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(3, 73)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(44, 19)
        Me.Label25.TabIndex = 41
        Me.Label25.Text = "L × H"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label18.AutoSize = True
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(178, 498)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 19)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "mm"
        Me.Label18.Visible = False
        '
        'txtLTelaioSerramento
        '
        Me.txtLTelaioSerramento.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtLTelaioSerramento.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLTelaioSerramento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLTelaioSerramento.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLTelaioSerramento.Location = New System.Drawing.Point(102, 70)
        Me.txtLTelaioSerramento.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLTelaioSerramento.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLTelaioSerramento.Name = "txtLTelaioSerramento"
        Me.txtLTelaioSerramento.Size = New System.Drawing.Size(70, 25)
        Me.txtLTelaioSerramento.TabIndex = 1
        Me.txtLTelaioSerramento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLTelaioSerramento.ThemeName = "Metro"
        Me.txtLTelaioSerramento.Value = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtLTelaioSerramento.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label29.AutoSize = True
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(3, 104)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(66, 19)
        Me.Label29.TabIndex = 44
        Me.Label29.Text = "Materiale"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMaterialeTelaioSerramento
        '
        Me.cmbMaterialeTelaioSerramento.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMaterialeTelaioSerramento.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMaterialeTelaioSerramento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMaterialeTelaioSerramento.ButtonDropDown.Visible = True
        Dim colMatTelaio1 As New DevComponents.AdvTree.ColumnHeader()
        colMatTelaio1.Name = "colMatTelaio1"
        colMatTelaio1.Text = "Column"
        colMatTelaio1.Width.Absolute = 150
        Dim colMatTelaio2 As New DevComponents.AdvTree.ColumnHeader()
        colMatTelaio2.Name = "colMatTelaio2"
        colMatTelaio2.Text = "Column"
        colMatTelaio2.Width.Absolute = 150
        Me.cmbMaterialeTelaioSerramento.Columns.Add(colMatTelaio1)
        Me.cmbMaterialeTelaioSerramento.Columns.Add(colMatTelaio2)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbMaterialeTelaioSerramento, 4)
        Me.cmbMaterialeTelaioSerramento.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMaterialeTelaioSerramento.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMaterialeTelaioSerramento.Location = New System.Drawing.Point(102, 101)
        Me.cmbMaterialeTelaioSerramento.Name = "cmbMaterialeTelaioSerramento"
        Me.cmbMaterialeTelaioSerramento.Size = New System.Drawing.Size(500, 25)
        Me.cmbMaterialeTelaioSerramento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMaterialeTelaioSerramento.TabIndex = 3
        '
        'cmbCassonettoAria
        '
        Me.cmbCassonettoAria.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCassonettoAria.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbCassonettoAria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbCassonettoAria.ButtonDropDown.Visible = True
        Me.cmbCassonettoAria.Columns.Add(Me.ColumnHeader9)
        Me.cmbCassonettoAria.Columns.Add(Me.ColumnHeader10)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbCassonettoAria, 4)
        Me.cmbCassonettoAria.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbCassonettoAria.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbCassonettoAria.Location = New System.Drawing.Point(102, 707)
        Me.cmbCassonettoAria.Name = "cmbCassonettoAria"
        Me.cmbCassonettoAria.Size = New System.Drawing.Size(500, 25)
        Me.cmbCassonettoAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbCassonettoAria.TabIndex = 22
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        Me.ColumnHeader9.Text = "Column"
        Me.ColumnHeader9.Width.Absolute = 150
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Name = "ColumnHeader10"
        Me.ColumnHeader10.Text = "Column"
        Me.ColumnHeader10.Width.Absolute = 150
        '
        'cmbCassonettoMateriale
        '
        Me.cmbCassonettoMateriale.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCassonettoMateriale.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbCassonettoMateriale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbCassonettoMateriale.ButtonDropDown.Visible = True
        Me.cmbCassonettoMateriale.Columns.Add(Me.ColumnHeader11)
        Me.cmbCassonettoMateriale.Columns.Add(Me.ColumnHeader12)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbCassonettoMateriale, 4)
        Me.cmbCassonettoMateriale.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbCassonettoMateriale.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbCassonettoMateriale.Location = New System.Drawing.Point(102, 738)
        Me.cmbCassonettoMateriale.Name = "cmbCassonettoMateriale"
        Me.cmbCassonettoMateriale.Size = New System.Drawing.Size(500, 25)
        Me.cmbCassonettoMateriale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbCassonettoMateriale.TabIndex = 23
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Name = "ColumnHeader11"
        Me.ColumnHeader11.Text = "Column"
        Me.ColumnHeader11.Width.Absolute = 150
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Name = "ColumnHeader12"
        Me.ColumnHeader12.Text = "Column"
        Me.ColumnHeader12.Width.Absolute = 150
        '
        'Label61
        '
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label61.AutoSize = True
        Me.Label61.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label61.Location = New System.Drawing.Point(3, 710)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(33, 19)
        Me.Label61.TabIndex = 37
        Me.Label61.Text = "Aria"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label62
        '
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label62.AutoSize = True
        Me.Label62.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label62.Location = New System.Drawing.Point(3, 741)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(66, 19)
        Me.Label62.TabIndex = 37
        Me.Label62.Text = "Materiale"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCassonettoIsolante
        '
        Me.cmbCassonettoIsolante.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCassonettoIsolante.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbCassonettoIsolante.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbCassonettoIsolante.ButtonDropDown.Visible = True
        Me.cmbCassonettoIsolante.Columns.Add(Me.ColumnHeader13)
        Me.cmbCassonettoIsolante.Columns.Add(Me.ColumnHeader14)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbCassonettoIsolante, 4)
        Me.cmbCassonettoIsolante.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbCassonettoIsolante.Enabled = False
        Me.cmbCassonettoIsolante.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbCassonettoIsolante.Location = New System.Drawing.Point(102, 800)
        Me.cmbCassonettoIsolante.Name = "cmbCassonettoIsolante"
        Me.cmbCassonettoIsolante.Size = New System.Drawing.Size(500, 25)
        Me.cmbCassonettoIsolante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbCassonettoIsolante.TabIndex = 22
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Name = "ColumnHeader13"
        Me.ColumnHeader13.Text = "Column"
        Me.ColumnHeader13.Width.Absolute = 150
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Name = "ColumnHeader14"
        Me.ColumnHeader14.Text = "Column"
        Me.ColumnHeader14.Width.Absolute = 150
        '
        'txtCassonettoS
        '
        Me.txtCassonettoS.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCassonettoS.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtCassonettoS.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtCassonettoS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCassonettoS.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtCassonettoS.Location = New System.Drawing.Point(102, 769)
        Me.txtCassonettoS.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtCassonettoS.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCassonettoS.Name = "txtCassonettoS"
        Me.txtCassonettoS.Size = New System.Drawing.Size(70, 25)
        Me.txtCassonettoS.TabIndex = 24
        Me.txtCassonettoS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCassonettoS.ThemeName = "Metro"
        Me.txtCassonettoS.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtCassonettoS.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'chkCassonettoIsolato
        '
        Me.chkCassonettoIsolato.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCassonettoIsolato.AutoSize = True
        Me.chkCassonettoIsolato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCassonettoIsolato.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Right
        Me.chkCassonettoIsolato.Location = New System.Drawing.Point(3, 802)
        Me.chkCassonettoIsolato.Name = "chkCassonettoIsolato"
        Me.chkCassonettoIsolato.Size = New System.Drawing.Size(69, 20)
        Me.chkCassonettoIsolato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkCassonettoIsolato.TabIndex = 47
        Me.chkCassonettoIsolato.Text = "Isolante"
        '
        'Label63
        '
        Me.Label63.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label63.AutoSize = True
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(3, 772)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(63, 19)
        Me.Label63.TabIndex = 37
        Me.Label63.Text = "Spessore"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label64
        '
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label64.AutoSize = True
        Me.Label64.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label64.Location = New System.Drawing.Point(178, 772)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(33, 19)
        Me.Label64.TabIndex = 38
        Me.Label64.Text = "mm"
        '
        'txtCassonettoSIso
        '
        Me.txtCassonettoSIso.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCassonettoSIso.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtCassonettoSIso.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtCassonettoSIso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCassonettoSIso.Enabled = False
        Me.txtCassonettoSIso.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtCassonettoSIso.Location = New System.Drawing.Point(102, 831)
        Me.txtCassonettoSIso.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtCassonettoSIso.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCassonettoSIso.Name = "txtCassonettoSIso"
        Me.txtCassonettoSIso.Size = New System.Drawing.Size(70, 25)
        Me.txtCassonettoSIso.TabIndex = 25
        Me.txtCassonettoSIso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCassonettoSIso.ThemeName = "Metro"
        Me.txtCassonettoSIso.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtCassonettoSIso.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label65
        '
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label65.AutoSize = True
        Me.Label65.Enabled = False
        Me.Label65.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label65.Location = New System.Drawing.Point(178, 834)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(33, 19)
        Me.Label65.TabIndex = 38
        Me.Label65.Text = "mm"
        '
        'Label66
        '
        Me.Label66.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label66.AutoSize = True
        Me.Label66.Enabled = False
        Me.Label66.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label66.Location = New System.Drawing.Point(3, 834)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(63, 19)
        Me.Label66.TabIndex = 37
        Me.Label66.Text = "Spessore"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label67
        '
        Me.Label67.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label67.AutoSize = True
        Me.Label67.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label67.Location = New System.Drawing.Point(3, 679)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(44, 19)
        Me.Label67.TabIndex = 37
        Me.Label67.Text = "L × H"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCassonettoL
        '
        Me.txtCassonettoL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCassonettoL.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtCassonettoL.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtCassonettoL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCassonettoL.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtCassonettoL.Location = New System.Drawing.Point(102, 676)
        Me.txtCassonettoL.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.txtCassonettoL.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCassonettoL.Name = "txtCassonettoL"
        Me.txtCassonettoL.Size = New System.Drawing.Size(70, 25)
        Me.txtCassonettoL.TabIndex = 20
        Me.txtCassonettoL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCassonettoL.ThemeName = "Metro"
        Me.txtCassonettoL.Value = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtCassonettoL.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'txtCassonettoH
        '
        Me.txtCassonettoH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCassonettoH.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtCassonettoH.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtCassonettoH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCassonettoH.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtCassonettoH.Location = New System.Drawing.Point(178, 676)
        Me.txtCassonettoH.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.txtCassonettoH.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCassonettoH.Name = "txtCassonettoH"
        Me.txtCassonettoH.Size = New System.Drawing.Size(70, 25)
        Me.txtCassonettoH.TabIndex = 21
        Me.txtCassonettoH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCassonettoH.ThemeName = "Metro"
        Me.txtCassonettoH.Value = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtCassonettoH.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label1, 2)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(54, 29)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "TELAIO"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 410)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 19)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Materiale"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label3, 2)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(3, 344)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(102, 29)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "RIVESTIMENTO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label4, 2)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(3, 522)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(94, 29)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "ISOLAMENTO"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(3, 439)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 19)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Altezza HSi"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSSoglia
        '
        Me.txtSSoglia.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSSoglia.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtSSoglia.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtSSoglia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSSoglia.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtSSoglia.Location = New System.Drawing.Point(102, 438)
        Me.txtSSoglia.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtSSoglia.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtSSoglia.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSSoglia.Name = "txtSSoglia"
        Me.txtSSoglia.Size = New System.Drawing.Size(70, 25)
        Me.txtSSoglia.TabIndex = 13
        Me.txtSSoglia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSSoglia.ThemeName = "Metro"
        Me.txtSSoglia.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtSSoglia.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'txtSSogliaEsterno
        '
        Me.txtSSogliaEsterno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSSogliaEsterno.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtSSogliaEsterno.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtSSogliaEsterno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSSogliaEsterno.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtSSogliaEsterno.Location = New System.Drawing.Point(102, 497)
        Me.txtSSogliaEsterno.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtSSogliaEsterno.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtSSogliaEsterno.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSSogliaEsterno.Name = "txtSSogliaEsterno"
        Me.txtSSogliaEsterno.Size = New System.Drawing.Size(70, 25)
        Me.txtSSogliaEsterno.TabIndex = 15
        Me.txtSSogliaEsterno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSSogliaEsterno.ThemeName = "Metro"
        Me.txtSSogliaEsterno.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtSSogliaEsterno.Visible = False
        Me.txtSSogliaEsterno.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(3, 498)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 19)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Altezza HSe"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(178, 439)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 19)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "mm"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label10, 2)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(3, 644)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Label10.Size = New System.Drawing.Size(93, 29)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "CASSONETTO"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMatSoglia
        '
        Me.cmbMatSoglia.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMatSoglia.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatSoglia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatSoglia.ButtonDropDown.Visible = True
        Me.cmbMatSoglia.Columns.Add(Me.ColumnHeader5)
        Me.cmbMatSoglia.Columns.Add(Me.ColumnHeader6)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbMatSoglia, 4)
        Me.cmbMatSoglia.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMatSoglia.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMatSoglia.Location = New System.Drawing.Point(102, 407)
        Me.cmbMatSoglia.Name = "cmbMatSoglia"
        Me.cmbMatSoglia.Size = New System.Drawing.Size(500, 25)
        Me.cmbMatSoglia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMatSoglia.TabIndex = 12
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Name = "ColumnHeader5"
        Me.ColumnHeader5.Text = "Column"
        Me.ColumnHeader5.Width.Absolute = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        Me.ColumnHeader6.Text = "Column"
        Me.ColumnHeader6.Width.Absolute = 150
        '
        'cmbTipoDavanzale
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbTipoDavanzale, 4)
        Me.cmbTipoDavanzale.DisplayMember = "Text"
        Me.cmbTipoDavanzale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDavanzale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDavanzale.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDavanzale.FormattingEnabled = True
        Me.cmbTipoDavanzale.ItemHeight = 19
        Me.cmbTipoDavanzale.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem1, Me.ComboItem2})
        Me.cmbTipoDavanzale.Location = New System.Drawing.Point(102, 376)
        Me.cmbTipoDavanzale.Name = "cmbTipoDavanzale"
        Me.cmbTipoDavanzale.Size = New System.Drawing.Size(500, 25)
        Me.cmbTipoDavanzale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoDavanzale.TabIndex = 11
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Assente"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Davanzale continuo e telaio in appoggio"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Contro-davanzale in battuta sul telaio"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(3, 469)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 19)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Esterno"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Visible = False
        '
        'cmbMatSogliaEst
        '
        Me.cmbMatSogliaEst.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMatSogliaEst.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatSogliaEst.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatSogliaEst.ButtonDropDown.Visible = True
        Me.cmbMatSogliaEst.Columns.Add(Me.ColumnHeader15)
        Me.cmbMatSogliaEst.Columns.Add(Me.ColumnHeader16)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbMatSogliaEst, 4)
        Me.cmbMatSogliaEst.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMatSogliaEst.Location = New System.Drawing.Point(102, 466)
        Me.cmbMatSogliaEst.Name = "cmbMatSogliaEst"
        Me.cmbMatSogliaEst.Size = New System.Drawing.Size(500, 25)
        Me.cmbMatSogliaEst.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMatSogliaEst.TabIndex = 14
        Me.cmbMatSogliaEst.Visible = False
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Name = "ColumnHeader15"
        Me.ColumnHeader15.Text = "Column"
        Me.ColumnHeader15.Width.Absolute = 150
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Name = "ColumnHeader16"
        Me.ColumnHeader16.Text = "Column"
        Me.ColumnHeader16.Width.Absolute = 150
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label26.AutoSize = True
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(254, 73)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(33, 19)
        Me.Label26.TabIndex = 42
        Me.Label26.Text = "mm"
        '
        'txtHTelaioSerramento
        '
        Me.txtHTelaioSerramento.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtHTelaioSerramento.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtHTelaioSerramento.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtHTelaioSerramento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTelaioSerramento.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtHTelaioSerramento.Location = New System.Drawing.Point(178, 70)
        Me.txtHTelaioSerramento.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHTelaioSerramento.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHTelaioSerramento.Name = "txtHTelaioSerramento"
        Me.txtHTelaioSerramento.Size = New System.Drawing.Size(70, 25)
        Me.txtHTelaioSerramento.TabIndex = 2
        Me.txtHTelaioSerramento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHTelaioSerramento.ThemeName = "Metro"
        Me.txtHTelaioSerramento.Value = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtHTelaioSerramento.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(3, 379)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 19)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Tipo"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label20.AutoSize = True
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(254, 619)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(33, 19)
        Me.Label20.TabIndex = 38
        Me.Label20.Text = "mm"
        '
        'chkSottoDav
        '
        Me.chkSottoDav.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSottoDav.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSottoDav.Checked = True
        Me.chkSottoDav.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSottoDav.CheckValue = "Y"
        Me.chkSottoDav.Location = New System.Drawing.Point(293, 617)
        Me.chkSottoDav.Name = "chkSottoDav"
        Me.chkSottoDav.Size = New System.Drawing.Size(31, 23)
        Me.chkSottoDav.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSottoDav.TabIndex = 16
        Me.chkSottoDav.Text = "CheckBoxX1"
        Me.chkSottoDav.TextVisible = False
        Me.ToolTip1.SetToolTip(Me.chkSottoDav, "Ti permette di impostare la lunghezza dell'isolante")
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(3, 557)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 19)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Tipo"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbIsolanteSerramento
        '
        Me.cmbIsolanteSerramento.BackColor = System.Drawing.SystemColors.Window
        Me.cmbIsolanteSerramento.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbIsolanteSerramento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbIsolanteSerramento.ButtonDropDown.Visible = True
        Me.cmbIsolanteSerramento.Columns.Add(Me.ColumnHeader7)
        Me.cmbIsolanteSerramento.Columns.Add(Me.ColumnHeader8)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbIsolanteSerramento, 4)
        Me.cmbIsolanteSerramento.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbIsolanteSerramento.Location = New System.Drawing.Point(102, 585)
        Me.cmbIsolanteSerramento.Name = "cmbIsolanteSerramento"
        Me.cmbIsolanteSerramento.Size = New System.Drawing.Size(500, 25)
        Me.cmbIsolanteSerramento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbIsolanteSerramento.TabIndex = 17
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Name = "ColumnHeader7"
        Me.ColumnHeader7.Text = "Column"
        Me.ColumnHeader7.Width.Absolute = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Name = "ColumnHeader8"
        Me.ColumnHeader8.Text = "Column"
        Me.ColumnHeader8.Width.Absolute = 150
        '
        'cmbTipoIsolamento
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbTipoIsolamento, 4)
        Me.cmbTipoIsolamento.DisplayMember = "Text"
        Me.cmbTipoIsolamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoIsolamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoIsolamento.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoIsolamento.FormattingEnabled = True
        Me.cmbTipoIsolamento.ItemHeight = 19
        Me.cmbTipoIsolamento.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem8})
        Me.cmbTipoIsolamento.Location = New System.Drawing.Point(102, 554)
        Me.cmbTipoIsolamento.Name = "cmbTipoIsolamento"
        Me.cmbTipoIsolamento.Size = New System.Drawing.Size(500, 25)
        Me.cmbTipoIsolamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoIsolamento.TabIndex = 16
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "Assente"
        '
        'ComboItem8
        '
        Me.ComboItem8.Text = "Presente"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(3, 588)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 19)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Materiale"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSpessoreIsolanteSerramento
        '
        Me.txtSpessoreIsolanteSerramento.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSpessoreIsolanteSerramento.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtSpessoreIsolanteSerramento.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtSpessoreIsolanteSerramento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSpessoreIsolanteSerramento.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtSpessoreIsolanteSerramento.Location = New System.Drawing.Point(178, 616)
        Me.txtSpessoreIsolanteSerramento.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtSpessoreIsolanteSerramento.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSpessoreIsolanteSerramento.Name = "txtSpessoreIsolanteSerramento"
        Me.txtSpessoreIsolanteSerramento.Size = New System.Drawing.Size(70, 25)
        Me.txtSpessoreIsolanteSerramento.TabIndex = 19
        Me.txtSpessoreIsolanteSerramento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSpessoreIsolanteSerramento.ThemeName = "Metro"
        Me.txtSpessoreIsolanteSerramento.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtSpessoreIsolanteSerramento.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'txtLArghezzaIsolanteSerramento
        '
        Me.txtLArghezzaIsolanteSerramento.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLArghezzaIsolanteSerramento.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtLArghezzaIsolanteSerramento.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLArghezzaIsolanteSerramento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLArghezzaIsolanteSerramento.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLArghezzaIsolanteSerramento.Location = New System.Drawing.Point(102, 616)
        Me.txtLArghezzaIsolanteSerramento.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLArghezzaIsolanteSerramento.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLArghezzaIsolanteSerramento.Name = "txtLArghezzaIsolanteSerramento"
        Me.txtLArghezzaIsolanteSerramento.Size = New System.Drawing.Size(70, 25)
        Me.txtLArghezzaIsolanteSerramento.TabIndex = 18
        Me.txtLArghezzaIsolanteSerramento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLArghezzaIsolanteSerramento.ThemeName = "Metro"
        Me.txtLArghezzaIsolanteSerramento.Value = New Decimal(New Integer() {200, 0, 0, 0})
        Me.txtLArghezzaIsolanteSerramento.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label30.AutoSize = True
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(3, 135)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(65, 19)
        Me.Label30.TabIndex = 44
        Me.Label30.Text = "Posizione"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPosizioneTelaioSerramento
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbPosizioneTelaioSerramento, 4)
        Me.cmbPosizioneTelaioSerramento.DisplayMember = "Text"
        Me.cmbPosizioneTelaioSerramento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneTelaioSerramento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneTelaioSerramento.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneTelaioSerramento.FormattingEnabled = True
        Me.cmbPosizioneTelaioSerramento.ItemHeight = 19
        Me.cmbPosizioneTelaioSerramento.Location = New System.Drawing.Point(102, 132)
        Me.cmbPosizioneTelaioSerramento.Name = "cmbPosizioneTelaioSerramento"
        Me.cmbPosizioneTelaioSerramento.Size = New System.Drawing.Size(263, 25)
        Me.cmbPosizioneTelaioSerramento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneTelaioSerramento.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(3, 222)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Label13.Size = New System.Drawing.Size(88, 29)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "ARCHITRAVE"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(3, 288)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 19)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "L × H"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLTrave
        '
        Me.txtLTrave.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtLTrave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLTrave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLTrave.Enabled = False
        Me.txtLTrave.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLTrave.Location = New System.Drawing.Point(102, 285)
        Me.txtLTrave.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLTrave.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLTrave.Name = "txtLTrave"
        Me.txtLTrave.Size = New System.Drawing.Size(70, 25)
        Me.txtLTrave.TabIndex = 8
        Me.txtLTrave.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLTrave.ThemeName = "Metro"
        Me.txtLTrave.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtLTrave.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'txtHTrave
        '
        Me.txtHTrave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtHTrave.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtHTrave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtHTrave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTrave.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtHTrave.Location = New System.Drawing.Point(178, 285)
        Me.txtHTrave.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHTrave.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHTrave.Name = "txtHTrave"
        Me.txtHTrave.Size = New System.Drawing.Size(70, 25)
        Me.txtHTrave.TabIndex = 9
        Me.txtHTrave.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHTrave.ThemeName = "Metro"
        Me.txtHTrave.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtHTrave.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(254, 288)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(27, 19)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "cm"
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(3, 257)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(66, 19)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "Materiale"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMatTrave
        '
        Me.cmbMatTrave.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMatTrave.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatTrave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatTrave.ButtonDropDown.Visible = True
        Me.cmbMatTrave.Columns.Add(Me.ColumnHeader17)
        Me.cmbMatTrave.Columns.Add(Me.ColumnHeader18)
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbMatTrave, 4)
        Me.cmbMatTrave.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMatTrave.Location = New System.Drawing.Point(102, 254)
        Me.cmbMatTrave.Name = "cmbMatTrave"
        Me.cmbMatTrave.Size = New System.Drawing.Size(500, 25)
        Me.cmbMatTrave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMatTrave.TabIndex = 7
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Name = "ColumnHeader17"
        Me.ColumnHeader17.Text = "Column"
        Me.ColumnHeader17.Width.Absolute = 150
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Name = "ColumnHeader18"
        Me.ColumnHeader18.Text = "Column"
        Me.ColumnHeader18.Width.Absolute = 150
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(3, 319)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 19)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "Posizione"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPosTrave
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.cmbPosTrave, 4)
        Me.cmbPosTrave.DisplayMember = "Text"
        Me.cmbPosTrave.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosTrave.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosTrave.ForeColor = System.Drawing.Color.Black
        Me.cmbPosTrave.FormattingEnabled = True
        Me.cmbPosTrave.ItemHeight = 19
        Me.cmbPosTrave.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem10, Me.ComboItem11})
        Me.cmbPosTrave.Location = New System.Drawing.Point(102, 316)
        Me.cmbPosTrave.Name = "cmbPosTrave"
        Me.cmbPosTrave.Size = New System.Drawing.Size(500, 25)
        Me.cmbPosTrave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosTrave.TabIndex = 10
        '
        'ComboItem9
        '
        Me.ComboItem9.Text = "Interno"
        '
        'ComboItem10
        '
        Me.ComboItem10.Text = "Mezzeria"
        '
        'ComboItem11
        '
        Me.ComboItem11.Text = "Esterno"
        '
        'chkLBloccata
        '
        Me.chkLBloccata.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkLBloccata.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLBloccata.Checked = True
        Me.chkLBloccata.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLBloccata.CheckValue = "Y"
        Me.chkLBloccata.Location = New System.Drawing.Point(293, 286)
        Me.chkLBloccata.Name = "chkLBloccata"
        Me.chkLBloccata.Size = New System.Drawing.Size(31, 23)
        Me.chkLBloccata.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkLBloccata.TabIndex = 56
        Me.chkLBloccata.Text = "CheckBoxX1"
        Me.chkLBloccata.TextVisible = False
        '
        'Label68
        '
        Me.Label68.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label68.AutoSize = True
        Me.Label68.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label68.Location = New System.Drawing.Point(254, 679)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(33, 19)
        Me.Label68.TabIndex = 38
        Me.Label68.Text = "mm"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label21.AutoSize = True
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(3, 166)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(93, 19)
        Me.Label21.TabIndex = 44
        Me.Label21.Text = "Taglio termico"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label22.AutoSize = True
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(3, 197)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 19)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "Spessore"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSpessoreTaglioTermico
        '
        Me.txtSpessoreTaglioTermico.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtSpessoreTaglioTermico.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtSpessoreTaglioTermico.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSpessoreTaglioTermico.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtSpessoreTaglioTermico.Location = New System.Drawing.Point(102, 194)
        Me.txtSpessoreTaglioTermico.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtSpessoreTaglioTermico.Name = "txtSpessoreTaglioTermico"
        Me.txtSpessoreTaglioTermico.Size = New System.Drawing.Size(70, 25)
        Me.txtSpessoreTaglioTermico.TabIndex = 6
        Me.txtSpessoreTaglioTermico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSpessoreTaglioTermico.ThemeName = "Metro"
        Me.txtSpessoreTaglioTermico.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label23.AutoSize = True
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(178, 197)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(33, 19)
        Me.Label23.TabIndex = 42
        Me.Label23.Text = "mm"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label27.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label27, 4)
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(254, 197)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(239, 19)
        Me.Label27.TabIndex = 44
        Me.Label27.Text = "Valore nullo = nessun taglio termico"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelingIsolamento
        '
        Me.PanelingIsolamento.BackgroundImage = My.Resources.Resources.ser4
        Me.PanelingIsolamento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelingIsolamento.Location = New System.Drawing.Point(626, 341)
        Me.PanelingIsolamento.Name = "PanelingIsolamento"
        Me.PanelingIsolamento.Size = New System.Drawing.Size(293, 246)
        Me.PanelingIsolamento.TabIndex = 51
        Me.PanelingIsolamento.Visible = False
        '
        'ctrWizard_Serramento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelingIsolamento)
        Me.Controls.Add(Me.PanelImgSerramento)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Name = "ctrWizard_Serramento"
        Me.Size = New System.Drawing.Size(975, 742)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.txtLTelaioSerramento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCassonettoS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCassonettoSIso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCassonettoL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCassonettoH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSSoglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSSogliaEsterno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHTelaioSerramento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpessoreIsolanteSerramento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLArghezzaIsolanteSerramento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLTrave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHTrave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpessoreTaglioTermico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
