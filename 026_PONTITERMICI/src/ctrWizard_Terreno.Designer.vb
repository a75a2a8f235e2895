<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Terreno
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelTerreno = New System.Windows.Forms.Panel()
        Me.PanelImmagine = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cmbMatTerreno = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbMatFondazione = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.chkFondazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtLFondazione = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtHFondazione = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbAllineamentoFondazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.cmbTipoFondazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.chkVespaio = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDeltaf = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtHsupFondazione = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.txtLsupFondazione = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtHVespaio = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.cmbMatAria = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader8 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtHMagrone = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbMatMagrone = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtLMensola = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtHTerreno = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.PanelTerreno.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.txtLFondazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHFondazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDeltaf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHsupFondazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLsupFondazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHVespaio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHMagrone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLMensola, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHTerreno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTerreno
        '
        Me.PanelTerreno.AutoScroll = True
        Me.PanelTerreno.BackColor = System.Drawing.Color.White
        Me.PanelTerreno.Controls.Add(Me.PanelImmagine)
        Me.PanelTerreno.Controls.Add(Me.TableLayoutPanel6)
        Me.PanelTerreno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTerreno.Location = New System.Drawing.Point(0, 0)
        Me.PanelTerreno.Name = "PanelTerreno"
        Me.PanelTerreno.Size = New System.Drawing.Size(923, 709)
        Me.PanelTerreno.TabIndex = 1
        '
        'PanelImmagine
        '
        Me.PanelImmagine.BackgroundImage = My.Resources.Resources.terra1
        Me.PanelImmagine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelImmagine.Location = New System.Drawing.Point(552, 27)
        Me.PanelImmagine.Name = "PanelImmagine"
        Me.PanelImmagine.Size = New System.Drawing.Size(359, 252)
        Me.PanelImmagine.TabIndex = 52
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.Label42, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbMatTerreno, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label1, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbMatFondazione, 1, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.chkFondazione, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.Label37, 0, 7)
        Me.TableLayoutPanel6.Controls.Add(Me.txtLFondazione, 1, 7)
        Me.TableLayoutPanel6.Controls.Add(Me.Label40, 0, 8)
        Me.TableLayoutPanel6.Controls.Add(Me.txtHFondazione, 1, 8)
        Me.TableLayoutPanel6.Controls.Add(Me.Label2, 0, 9)
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 0, 10)
        Me.TableLayoutPanel6.Controls.Add(Me.Label33, 2, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label38, 2, 7)
        Me.TableLayoutPanel6.Controls.Add(Me.Label41, 2, 8)
        Me.TableLayoutPanel6.Controls.Add(Me.Label4, 2, 9)
        Me.TableLayoutPanel6.Controls.Add(Me.Label5, 2, 10)
        Me.TableLayoutPanel6.Controls.Add(Me.Label11, 0, 11)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbAllineamentoFondazione, 1, 11)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbTipoFondazione, 1, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.chkVespaio, 0, 14)
        Me.TableLayoutPanel6.Controls.Add(Me.Label6, 0, 12)
        Me.TableLayoutPanel6.Controls.Add(Me.txtDeltaf, 1, 12)
        Me.TableLayoutPanel6.Controls.Add(Me.Label12, 2, 12)
        Me.TableLayoutPanel6.Controls.Add(Me.txtHsupFondazione, 1, 10)
        Me.TableLayoutPanel6.Controls.Add(Me.txtLsupFondazione, 1, 9)
        Me.TableLayoutPanel6.Controls.Add(Me.Label10, 2, 18)
        Me.TableLayoutPanel6.Controls.Add(Me.txtHVespaio, 1, 18)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbMatAria, 1, 17)
        Me.TableLayoutPanel6.Controls.Add(Me.Label8, 0, 18)
        Me.TableLayoutPanel6.Controls.Add(Me.txtHMagrone, 1, 16)
        Me.TableLayoutPanel6.Controls.Add(Me.Label13, 0, 17)
        Me.TableLayoutPanel6.Controls.Add(Me.Label9, 2, 16)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbMatMagrone, 1, 15)
        Me.TableLayoutPanel6.Controls.Add(Me.Label7, 0, 16)
        Me.TableLayoutPanel6.Controls.Add(Me.Label14, 0, 15)
        Me.TableLayoutPanel6.Controls.Add(Me.Label34, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.txtLMensola, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label16, 2, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label35, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.txtHTerreno, 1, 2)
        Me.TableLayoutPanel6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(24, 24)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 20
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(517, 556)
        Me.TableLayoutPanel6.TabIndex = 23
        '
        'Label42
        '
        Me.Label42.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label42.AutoSize = True
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(3, 6)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(55, 19)
        Me.Label42.TabIndex = 21
        Me.Label42.Text = "Terreno"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMatTerreno
        '
        Me.cmbMatTerreno.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbMatTerreno.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatTerreno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatTerreno.ButtonDropDown.Visible = True
        Me.cmbMatTerreno.Columns.Add(Me.ColumnHeader1)
        Me.cmbMatTerreno.Columns.Add(Me.ColumnHeader2)
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbMatTerreno, 3)
        Me.cmbMatTerreno.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMatTerreno.Location = New System.Drawing.Point(119, 3)
        Me.cmbMatTerreno.Name = "cmbMatTerreno"
        Me.cmbMatTerreno.Size = New System.Drawing.Size(388, 25)
        Me.cmbMatTerreno.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbMatTerreno.TabIndex = 4
        Me.cmbMatTerreno.Text = "5"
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
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(28, 150)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 19)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Calcestruzzo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Visible = False
        '
        'cmbMatFondazione
        '
        Me.cmbMatFondazione.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbMatFondazione.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatFondazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatFondazione.ButtonDropDown.Visible = True
        Me.cmbMatFondazione.Columns.Add(Me.ColumnHeader3)
        Me.cmbMatFondazione.Columns.Add(Me.ColumnHeader4)
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbMatFondazione, 3)
        Me.cmbMatFondazione.Enabled = False
        Me.cmbMatFondazione.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMatFondazione.Location = New System.Drawing.Point(119, 147)
        Me.cmbMatFondazione.Name = "cmbMatFondazione"
        Me.cmbMatFondazione.Size = New System.Drawing.Size(388, 25)
        Me.cmbMatFondazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbMatFondazione.TabIndex = 6
        Me.cmbMatFondazione.Text = "7"
        Me.cmbMatFondazione.Visible = False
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
        'chkFondazione
        '
        Me.chkFondazione.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkFondazione.AutoSize = True
        '
        '
        '
        Me.chkFondazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFondazione.Location = New System.Drawing.Point(3, 118)
        Me.chkFondazione.Name = "chkFondazione"
        Me.chkFondazione.Size = New System.Drawing.Size(91, 20)
        Me.chkFondazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkFondazione.TabIndex = 5
        Me.chkFondazione.Text = "Fondazione"
        '
        'Label37
        '
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label37.AutoSize = True
        Me.Label37.Enabled = False
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(17, 181)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(96, 19)
        Me.Label37.TabIndex = 25
        Me.Label37.Text = "Larghezza Linf"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label37.Visible = False
        '
        'txtLFondazione
        '
        Me.txtLFondazione.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtLFondazione.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLFondazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLFondazione.Enabled = False
        Me.txtLFondazione.Location = New System.Drawing.Point(119, 178)
        Me.txtLFondazione.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.txtLFondazione.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLFondazione.Name = "txtLFondazione"
        Me.txtLFondazione.Size = New System.Drawing.Size(70, 25)
        Me.txtLFondazione.TabIndex = 7
        Me.txtLFondazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLFondazione.ThemeName = "Metro"
        Me.txtLFondazione.Value = New Decimal(New Integer() {90, 0, 0, 0})
        Me.txtLFondazione.Visible = False
        Me.txtLFondazione.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label40
        '
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label40.AutoSize = True
        Me.Label40.Enabled = False
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(32, 212)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(81, 19)
        Me.Label40.TabIndex = 25
        Me.Label40.Text = "Altezza Hinf"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label40.Visible = False
        '
        'txtHFondazione
        '
        Me.txtHFondazione.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtHFondazione.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtHFondazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHFondazione.Enabled = False
        Me.txtHFondazione.Location = New System.Drawing.Point(119, 209)
        Me.txtHFondazione.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHFondazione.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHFondazione.Name = "txtHFondazione"
        Me.txtHFondazione.Size = New System.Drawing.Size(70, 25)
        Me.txtHFondazione.TabIndex = 8
        Me.txtHFondazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHFondazione.ThemeName = "Metro"
        Me.txtHFondazione.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtHFondazione.Visible = False
        Me.txtHFondazione.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(10, 243)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 19)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Larghezza Lsup"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(25, 274)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 19)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Altezza Hsup"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Visible = False
        '
        'Label33
        '
        Me.Label33.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label33.AutoSize = True
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(195, 37)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(21, 19)
        Me.Label33.TabIndex = 22
        Me.Label33.Text = "m"
        '
        'Label38
        '
        Me.Label38.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label38.AutoSize = True
        Me.Label38.Enabled = False
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(195, 181)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(27, 19)
        Me.Label38.TabIndex = 26
        Me.Label38.Text = "cm"
        Me.Label38.Visible = False
        '
        'Label41
        '
        Me.Label41.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label41.AutoSize = True
        Me.Label41.Enabled = False
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(195, 212)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(27, 19)
        Me.Label41.TabIndex = 26
        Me.Label41.Text = "cm"
        Me.Label41.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(195, 243)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 19)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "cm"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(195, 274)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 19)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "cm"
        Me.Label5.Visible = False
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(10, 305)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(103, 19)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Allineamento H"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Visible = False
        '
        'cmbAllineamentoFondazione
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbAllineamentoFondazione, 3)
        Me.cmbAllineamentoFondazione.DisplayMember = "Text"
        Me.cmbAllineamentoFondazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAllineamentoFondazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllineamentoFondazione.Enabled = False
        Me.cmbAllineamentoFondazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbAllineamentoFondazione.ForeColor = System.Drawing.Color.Black
        Me.cmbAllineamentoFondazione.FormattingEnabled = True
        Me.cmbAllineamentoFondazione.ItemHeight = 19
        Me.cmbAllineamentoFondazione.Items.AddRange(New Object() {Me.ComboItem5, Me.ComboItem6, Me.ComboItem7})
        Me.cmbAllineamentoFondazione.Location = New System.Drawing.Point(119, 302)
        Me.cmbAllineamentoFondazione.Name = "cmbAllineamentoFondazione"
        Me.cmbAllineamentoFondazione.Size = New System.Drawing.Size(270, 25)
        Me.cmbAllineamentoFondazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbAllineamentoFondazione.TabIndex = 53
        Me.cmbAllineamentoFondazione.Visible = False
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Centrato"
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "Sinistra"
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "Destra"
        '
        'cmbTipoFondazione
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbTipoFondazione, 3)
        Me.cmbTipoFondazione.DisplayMember = "Text"
        Me.cmbTipoFondazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoFondazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoFondazione.Enabled = False
        Me.cmbTipoFondazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoFondazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoFondazione.FormattingEnabled = True
        Me.cmbTipoFondazione.ItemHeight = 19
        Me.cmbTipoFondazione.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4})
        Me.cmbTipoFondazione.Location = New System.Drawing.Point(119, 116)
        Me.cmbTipoFondazione.Name = "cmbTipoFondazione"
        Me.cmbTipoFondazione.Size = New System.Drawing.Size(270, 25)
        Me.cmbTipoFondazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbTipoFondazione.TabIndex = 53
        Me.cmbTipoFondazione.Visible = False
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Pavimento appoggiato su terreno"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Fondazione rettangolare"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Fondazione a T"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Platea"
        '
        'chkVespaio
        '
        Me.chkVespaio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkVespaio.AutoSize = True
        '
        '
        '
        Me.chkVespaio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVespaio.Enabled = False
        Me.chkVespaio.Location = New System.Drawing.Point(3, 384)
        Me.chkVespaio.Name = "chkVespaio"
        Me.chkVespaio.Size = New System.Drawing.Size(110, 20)
        Me.chkVespaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkVespaio.TabIndex = 54
        Me.chkVespaio.Text = "Vespaio aerato"
        Me.chkVespaio.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(11, 336)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 19)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Allineamento V"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Visible = False
        '
        'txtDeltaf
        '
        Me.txtDeltaf.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtDeltaf.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtDeltaf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeltaf.Enabled = False
        Me.txtDeltaf.Location = New System.Drawing.Point(119, 333)
        Me.txtDeltaf.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtDeltaf.Name = "txtDeltaf"
        Me.txtDeltaf.Size = New System.Drawing.Size(70, 25)
        Me.txtDeltaf.TabIndex = 8
        Me.txtDeltaf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDeltaf.ThemeName = "Metro"
        Me.txtDeltaf.Visible = False
        Me.txtDeltaf.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(195, 336)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 19)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "cm"
        Me.Label12.Visible = False
        '
        'txtHsupFondazione
        '
        Me.txtHsupFondazione.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtHsupFondazione.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtHsupFondazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHsupFondazione.Enabled = False
        Me.txtHsupFondazione.Location = New System.Drawing.Point(119, 271)
        Me.txtHsupFondazione.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHsupFondazione.Name = "txtHsupFondazione"
        Me.txtHsupFondazione.Size = New System.Drawing.Size(70, 25)
        Me.txtHsupFondazione.TabIndex = 8
        Me.txtHsupFondazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHsupFondazione.ThemeName = "Metro"
        Me.txtHsupFondazione.Visible = False
        Me.txtHsupFondazione.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'txtLsupFondazione
        '
        Me.txtLsupFondazione.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtLsupFondazione.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLsupFondazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLsupFondazione.Enabled = False
        Me.txtLsupFondazione.Location = New System.Drawing.Point(119, 240)
        Me.txtLsupFondazione.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLsupFondazione.Name = "txtLsupFondazione"
        Me.txtLsupFondazione.Size = New System.Drawing.Size(70, 25)
        Me.txtLsupFondazione.TabIndex = 8
        Me.txtLsupFondazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLsupFondazione.ThemeName = "Metro"
        Me.txtLsupFondazione.Visible = False
        Me.txtLsupFondazione.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(195, 506)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 19)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "cm"
        Me.Label10.Visible = False
        '
        'txtHVespaio
        '
        Me.txtHVespaio.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtHVespaio.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtHVespaio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHVespaio.Enabled = False
        Me.txtHVespaio.Location = New System.Drawing.Point(119, 503)
        Me.txtHVespaio.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHVespaio.Name = "txtHVespaio"
        Me.txtHVespaio.Size = New System.Drawing.Size(70, 25)
        Me.txtHVespaio.TabIndex = 8
        Me.txtHVespaio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHVespaio.ThemeName = "Metro"
        Me.txtHVespaio.Visible = False
        Me.txtHVespaio.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'cmbMatAria
        '
        Me.cmbMatAria.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbMatAria.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatAria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatAria.ButtonDropDown.Visible = True
        Me.cmbMatAria.Columns.Add(Me.ColumnHeader7)
        Me.cmbMatAria.Columns.Add(Me.ColumnHeader8)
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbMatAria, 3)
        Me.cmbMatAria.Enabled = False
        Me.cmbMatAria.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMatAria.Location = New System.Drawing.Point(119, 472)
        Me.cmbMatAria.Name = "cmbMatAria"
        Me.cmbMatAria.Size = New System.Drawing.Size(388, 25)
        Me.cmbMatAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbMatAria.TabIndex = 6
        Me.cmbMatAria.Text = "7"
        Me.cmbMatAria.Visible = False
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
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(47, 506)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 19)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "HVespaio"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'txtHMagrone
        '
        Me.txtHMagrone.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtHMagrone.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtHMagrone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHMagrone.Enabled = False
        Me.txtHMagrone.Location = New System.Drawing.Point(119, 441)
        Me.txtHMagrone.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHMagrone.Name = "txtHMagrone"
        Me.txtHMagrone.Size = New System.Drawing.Size(70, 25)
        Me.txtHMagrone.TabIndex = 8
        Me.txtHMagrone.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHMagrone.ThemeName = "Metro"
        Me.txtHMagrone.Visible = False
        Me.txtHMagrone.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(21, 475)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 19)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Intercapedine"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Visible = False
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(195, 444)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 19)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "cm"
        Me.Label9.Visible = False
        '
        'cmbMatMagrone
        '
        Me.cmbMatMagrone.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbMatMagrone.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatMagrone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatMagrone.ButtonDropDown.Visible = True
        Me.cmbMatMagrone.Columns.Add(Me.ColumnHeader5)
        Me.cmbMatMagrone.Columns.Add(Me.ColumnHeader6)
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbMatMagrone, 3)
        Me.cmbMatMagrone.Enabled = False
        Me.cmbMatMagrone.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMatMagrone.Location = New System.Drawing.Point(119, 410)
        Me.cmbMatMagrone.Name = "cmbMatMagrone"
        Me.cmbMatMagrone.Size = New System.Drawing.Size(388, 25)
        Me.cmbMatMagrone.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbMatMagrone.TabIndex = 6
        Me.cmbMatMagrone.Text = "7"
        Me.cmbMatMagrone.Visible = False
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
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(38, 444)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 19)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "HMagrone"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Visible = False
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label14.AutoSize = True
        Me.Label14.Enabled = False
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(48, 413)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 19)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "Magrone"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Visible = False
        '
        'Label34
        '
        Me.Label34.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label34.AutoSize = True
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(41, 68)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(72, 19)
        Me.Label34.TabIndex = 21
        Me.Label34.Text = "L Mensola"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLMensola
        '
        Me.txtLMensola.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtLMensola.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLMensola.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLMensola.DecimalPlaces = 2
        Me.txtLMensola.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtLMensola.Location = New System.Drawing.Point(119, 65)
        Me.txtLMensola.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLMensola.Name = "txtLMensola"
        Me.txtLMensola.Size = New System.Drawing.Size(70, 25)
        Me.txtLMensola.TabIndex = 0
        Me.txtLMensola.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLMensola.ThemeName = "Metro"
        Me.txtLMensola.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(195, 68)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(21, 19)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "m"
        '
        'Label35
        '
        Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label35.AutoSize = True
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(61, 37)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(52, 19)
        Me.Label35.TabIndex = 21
        Me.Label35.Text = "H terra"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHTerreno
        '
        Me.txtHTerreno.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtHTerreno.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtHTerreno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTerreno.DecimalPlaces = 2
        Me.txtHTerreno.Location = New System.Drawing.Point(119, 34)
        Me.txtHTerreno.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHTerreno.Name = "txtHTerreno"
        Me.txtHTerreno.Size = New System.Drawing.Size(70, 25)
        Me.txtHTerreno.TabIndex = 1
        Me.txtHTerreno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHTerreno.ThemeName = "Metro"
        Me.txtHTerreno.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHTerreno.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'ctrWizard_Terreno
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelTerreno)
        Me.Name = "ctrWizard_Terreno"
        Me.Size = New System.Drawing.Size(923, 709)
        Me.PanelTerreno.ResumeLayout(False)
        Me.PanelTerreno.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        CType(Me.txtLFondazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHFondazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDeltaf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHsupFondazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLsupFondazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHVespaio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHMagrone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLMensola, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHTerreno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTerreno As System.Windows.Forms.Panel
    Friend WithEvents PanelImmagine As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtLMensola As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtHTerreno As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtHFondazione As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtLFondazione As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents cmbMatFondazione As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cmbMatTerreno As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents chkFondazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHsupFondazione As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents txtLsupFondazione As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbMatMagrone As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHMagrone As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtHVespaio As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbAllineamentoFondazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbTipoFondazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents chkVespaio As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbMatAria As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDeltaf As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader7 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader8 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Label16 As System.Windows.Forms.Label

End Class
