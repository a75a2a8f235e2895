<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Copertura
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtAngoloCopertura = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtLMensolaCopertura = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtCompenetrazione = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblCompenetra = New System.Windows.Forms.Label()
        Me.lblHTrave = New System.Windows.Forms.Label()
        Me.txtHTrave = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblUMHTrave = New System.Windows.Forms.Label()
        Me.lblLTrave = New System.Windows.Forms.Label()
        Me.txtLTrave = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblUMTrave = New System.Windows.Forms.Label()
        Me.lblMAxLTrave = New System.Windows.Forms.Label()
        Me.cmbMatTrave = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkTrave = New System.Windows.Forms.CheckBox()
        Me.lblMaxHTrave = New System.Windows.Forms.Label()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.txtAngoloCopertura, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLMensolaCopertura, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompenetrazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHTrave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLTrave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(994, 465)
        Me.Panel4.TabIndex = 1
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 6
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.Panel5, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtAngoloCopertura, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label31, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label45, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtLMensolaCopertura, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label54, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label53, 2, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.txtCompenetrazione, 1, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.Label32, 0, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.lblCompenetra, 0, 7)
        Me.TableLayoutPanel5.Controls.Add(Me.lblHTrave, 0, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.txtHTrave, 1, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.lblUMHTrave, 2, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.lblLTrave, 0, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.txtLTrave, 1, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.lblUMTrave, 2, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.lblMAxLTrave, 4, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.cmbMatTrave, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.chkTrave, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblMaxHTrave, 3, 6)
        Me.TableLayoutPanel5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(24, 24)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 12
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(907, 355)
        Me.TableLayoutPanel5.TabIndex = 11
        '
        'Panel5
        '
        Me.Panel5.BackgroundImage = My.Resources.parete_copertura_
        Me.Panel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel5.Location = New System.Drawing.Point(530, 3)
        Me.Panel5.Name = "Panel5"
        Me.TableLayoutPanel5.SetRowSpan(Me.Panel5, 13)
        Me.Panel5.Size = New System.Drawing.Size(195, 183)
        Me.Panel5.TabIndex = 51
        '
        'txtAngoloCopertura
        '
        Me.txtAngoloCopertura.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtAngoloCopertura.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtAngoloCopertura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAngoloCopertura.DecimalPlaces = 1
        Me.txtAngoloCopertura.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtAngoloCopertura.Location = New System.Drawing.Point(79, 34)
        Me.txtAngoloCopertura.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.txtAngoloCopertura.Minimum = New Decimal(New Integer() {70, 0, 0, -2147483648})
        Me.txtAngoloCopertura.Name = "txtAngoloCopertura"
        Me.txtAngoloCopertura.Size = New System.Drawing.Size(70, 25)
        Me.txtAngoloCopertura.TabIndex = 1
        Me.txtAngoloCopertura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAngoloCopertura.ThemeName = "Metro"
        Me.txtAngoloCopertura.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtAngoloCopertura.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label31.AutoSize = True
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(3, 37)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 19)
        Me.Label31.TabIndex = 35
        Me.Label31.Text = "Angolo"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label45
        '
        Me.Label45.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label45.AutoSize = True
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(155, 6)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(27, 19)
        Me.Label45.TabIndex = 19
        Me.Label45.Text = "cm"
        '
        'txtLMensolaCopertura
        '
        Me.txtLMensolaCopertura.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtLMensolaCopertura.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLMensolaCopertura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLMensolaCopertura.Location = New System.Drawing.Point(79, 3)
        Me.txtLMensolaCopertura.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLMensolaCopertura.Name = "txtLMensolaCopertura"
        Me.txtLMensolaCopertura.Size = New System.Drawing.Size(70, 25)
        Me.txtLMensolaCopertura.TabIndex = 0
        Me.txtLMensolaCopertura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLMensolaCopertura.ThemeName = "Metro"
        Me.txtLMensolaCopertura.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtLMensolaCopertura.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label54
        '
        Me.Label54.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label54.AutoSize = True
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(3, 6)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(61, 19)
        Me.Label54.TabIndex = 15
        Me.Label54.Text = "Mensola"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label53
        '
        Me.Label53.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label53.AutoSize = True
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(155, 217)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(27, 19)
        Me.Label53.TabIndex = 19
        Me.Label53.Text = "cm"
        '
        'txtCompenetrazione
        '
        Me.txtCompenetrazione.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtCompenetrazione.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtCompenetrazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompenetrazione.DecimalPlaces = 1
        Me.txtCompenetrazione.Location = New System.Drawing.Point(79, 214)
        Me.txtCompenetrazione.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtCompenetrazione.Name = "txtCompenetrazione"
        Me.txtCompenetrazione.Size = New System.Drawing.Size(70, 25)
        Me.txtCompenetrazione.TabIndex = 6
        Me.txtCompenetrazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCompenetrazione.ThemeName = "Metro"
        Me.txtCompenetrazione.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label32.AutoSize = True
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(3, 217)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(19, 19)
        Me.Label32.TabIndex = 15
        Me.Label32.Text = "H"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompenetra
        '
        Me.lblCompenetra.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCompenetra.AutoSize = True
        Me.TableLayoutPanel5.SetColumnSpan(Me.lblCompenetra, 5)
        Me.lblCompenetra.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCompenetra.Location = New System.Drawing.Point(3, 186)
        Me.lblCompenetra.Name = "lblCompenetra"
        Me.lblCompenetra.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.lblCompenetra.Size = New System.Drawing.Size(225, 25)
        Me.lblCompenetra.TabIndex = 21
        Me.lblCompenetra.Text = "Compenetrazione parete-copertura"
        Me.lblCompenetra.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHTrave
        '
        Me.lblHTrave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHTrave.AutoSize = True
        Me.lblHTrave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHTrave.Location = New System.Drawing.Point(3, 161)
        Me.lblHTrave.Name = "lblHTrave"
        Me.lblHTrave.Size = New System.Drawing.Size(52, 19)
        Me.lblHTrave.TabIndex = 15
        Me.lblHTrave.Text = "Altezza"
        Me.lblHTrave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHTrave.Visible = False
        '
        'txtHTrave
        '
        Me.txtHTrave.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtHTrave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtHTrave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTrave.DecimalPlaces = 1
        Me.txtHTrave.Location = New System.Drawing.Point(79, 158)
        Me.txtHTrave.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHTrave.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHTrave.Name = "txtHTrave"
        Me.txtHTrave.Size = New System.Drawing.Size(70, 25)
        Me.txtHTrave.TabIndex = 5
        Me.txtHTrave.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHTrave.ThemeName = "Metro"
        Me.txtHTrave.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtHTrave.Visible = False
        Me.txtHTrave.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'lblUMHTrave
        '
        Me.lblUMHTrave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMHTrave.AutoSize = True
        Me.lblUMHTrave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMHTrave.Location = New System.Drawing.Point(155, 161)
        Me.lblUMHTrave.Name = "lblUMHTrave"
        Me.lblUMHTrave.Size = New System.Drawing.Size(27, 19)
        Me.lblUMHTrave.TabIndex = 19
        Me.lblUMHTrave.Text = "cm"
        Me.lblUMHTrave.Visible = False
        '
        'lblLTrave
        '
        Me.lblLTrave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLTrave.AutoSize = True
        Me.lblLTrave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLTrave.Location = New System.Drawing.Point(3, 130)
        Me.lblLTrave.Name = "lblLTrave"
        Me.lblLTrave.Size = New System.Drawing.Size(70, 19)
        Me.lblLTrave.TabIndex = 15
        Me.lblLTrave.Text = "Larghezza"
        Me.lblLTrave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLTrave.Visible = False
        '
        'txtLTrave
        '
        Me.txtLTrave.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtLTrave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLTrave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLTrave.DecimalPlaces = 1
        Me.txtLTrave.Location = New System.Drawing.Point(79, 127)
        Me.txtLTrave.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLTrave.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLTrave.Name = "txtLTrave"
        Me.txtLTrave.Size = New System.Drawing.Size(70, 25)
        Me.txtLTrave.TabIndex = 4
        Me.txtLTrave.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLTrave.ThemeName = "Metro"
        Me.txtLTrave.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLTrave.Visible = False
        Me.txtLTrave.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'lblUMTrave
        '
        Me.lblUMTrave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUMTrave.AutoSize = True
        Me.lblUMTrave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUMTrave.Location = New System.Drawing.Point(155, 130)
        Me.lblUMTrave.Name = "lblUMTrave"
        Me.lblUMTrave.Size = New System.Drawing.Size(27, 19)
        Me.lblUMTrave.TabIndex = 19
        Me.lblUMTrave.Text = "cm"
        Me.lblUMTrave.Visible = False
        '
        'lblMAxLTrave
        '
        Me.lblMAxLTrave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMAxLTrave.AutoSize = True
        Me.lblMAxLTrave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMAxLTrave.Location = New System.Drawing.Point(313, 130)
        Me.lblMAxLTrave.Name = "lblMAxLTrave"
        Me.lblMAxLTrave.Size = New System.Drawing.Size(70, 19)
        Me.lblMAxLTrave.TabIndex = 20
        Me.lblMAxLTrave.Text = "Larghezza"
        Me.lblMAxLTrave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMAxLTrave.Visible = False
        '
        'cmbMatTrave
        '
        Me.cmbMatTrave.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMatTrave.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatTrave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatTrave.ButtonDropDown.Visible = True
        Me.cmbMatTrave.Columns.Add(Me.ColumnHeader1)
        Me.cmbMatTrave.Columns.Add(Me.ColumnHeader2)
        Me.TableLayoutPanel5.SetColumnSpan(Me.cmbMatTrave, 4)
        Me.cmbMatTrave.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMatTrave.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbMatTrave.GridRowLines = True
        Me.cmbMatTrave.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbMatTrave.Location = New System.Drawing.Point(79, 96)
        Me.cmbMatTrave.Name = "cmbMatTrave"
        Me.cmbMatTrave.Size = New System.Drawing.Size(445, 25)
        Me.cmbMatTrave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbMatTrave.TabIndex = 3
        Me.cmbMatTrave.Visible = False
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
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 19)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Materiale"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Visible = False
        '
        'chkTrave
        '
        Me.TableLayoutPanel5.SetColumnSpan(Me.chkTrave, 5)
        Me.chkTrave.Location = New System.Drawing.Point(3, 65)
        Me.chkTrave.Name = "chkTrave"
        Me.chkTrave.Size = New System.Drawing.Size(392, 25)
        Me.chkTrave.TabIndex = 52
        Me.chkTrave.Text = "Nel ponte termico è presente una trave"
        Me.chkTrave.UseVisualStyleBackColor = True
        '
        'lblMaxHTrave
        '
        Me.lblMaxHTrave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMaxHTrave.AutoSize = True
        Me.lblMaxHTrave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMaxHTrave.Location = New System.Drawing.Point(188, 161)
        Me.lblMaxHTrave.Name = "lblMaxHTrave"
        Me.lblMaxHTrave.Size = New System.Drawing.Size(119, 19)
        Me.lblMaxHTrave.TabIndex = 20
        Me.lblMaxHTrave.Text = "Larghezza minima"
        Me.lblMaxHTrave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMaxHTrave.Visible = False
        '
        'ctrWizard_Copertura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel4)
        Me.Name = "ctrWizard_Copertura"
        Me.Size = New System.Drawing.Size(994, 465)
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.txtAngoloCopertura, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLMensolaCopertura, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompenetrazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHTrave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLTrave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtAngoloCopertura As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label31 As Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtLMensolaCopertura As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As Label
    Friend WithEvents txtCompenetrazione As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label32 As Label
    Friend WithEvents lblCompenetra As System.Windows.Forms.Label
    Friend WithEvents lblHTrave As System.Windows.Forms.Label
    Friend WithEvents txtHTrave As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents lblUMHTrave As System.Windows.Forms.Label
    Friend WithEvents lblMaxHTrave As System.Windows.Forms.Label
    Friend WithEvents lblLTrave As System.Windows.Forms.Label
    Friend WithEvents txtLTrave As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents lblUMTrave As System.Windows.Forms.Label
    Friend WithEvents lblMAxLTrave As System.Windows.Forms.Label
    Friend WithEvents cmbMatTrave As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkTrave As CheckBox
End Class
