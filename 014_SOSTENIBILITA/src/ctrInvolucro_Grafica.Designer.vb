<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrInvolucro_Grafica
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
        Me.ctrColoreBordo = New DevComponents.DotNetBar.ColorPickers.ColorCombControl()
        Me.btnChiudi = New DevComponents.DotNetBar.ButtonX()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.ctrColoreInterno = New DevComponents.DotNetBar.ColorPickers.ColorCombControl()
        Me.cmbStile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbBordo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelBordo = New System.Windows.Forms.Panel()
        Me.PanelInterno = New System.Windows.Forms.Panel()
        Me.PanelBordo.SuspendLayout()
        Me.PanelInterno.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctrColoreBordo
        '
        Me.ctrColoreBordo.BackColor = System.Drawing.Color.Gray
        Me.ctrColoreBordo.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrColoreBordo.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.ctrColoreBordo.Location = New System.Drawing.Point(0, 0)
        Me.ctrColoreBordo.Name = "ctrColoreBordo"
        Me.ctrColoreBordo.Size = New System.Drawing.Size(176, 144)
        Me.ctrColoreBordo.TabIndex = 1
        Me.ctrColoreBordo.Text = "ColorCombControl1"
        '
        'btnChiudi
        '
        Me.btnChiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChiudi.FocusCuesEnabled = False
        Me.btnChiudi.Location = New System.Drawing.Point(181, 6)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(18, 20)
        Me.btnChiudi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnChiudi.Symbol = "57676"
        Me.btnChiudi.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChiudi.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnChiudi.SymbolSize = 12!
        Me.btnChiudi.TabIndex = 5
        Me.btnChiudi.Tooltip = "Chiudi"
        '
        'RadioButton1
        '
        Me.RadioButton1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RadioButton1.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton1.FlatAppearance.BorderSize = 0
        Me.RadioButton1.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton1.Location = New System.Drawing.Point(21, 2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(67, 23)
        Me.RadioButton1.TabIndex = 6
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Contorno"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RadioButton2.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButton2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.RadioButton2.FlatAppearance.BorderSize = 0
        Me.RadioButton2.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton2.ForeColor = System.Drawing.Color.Gray
        Me.RadioButton2.Location = New System.Drawing.Point(94, 2)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(85, 23)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.Text = "Riempimento"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'ctrColoreInterno
        '
        Me.ctrColoreInterno.BackColor = System.Drawing.Color.Gray
        Me.ctrColoreInterno.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctrColoreInterno.Location = New System.Drawing.Point(0, 0)
        Me.ctrColoreInterno.Name = "ctrColoreInterno"
        Me.ctrColoreInterno.Size = New System.Drawing.Size(176, 144)
        Me.ctrColoreInterno.TabIndex = 11
        Me.ctrColoreInterno.Text = "ColorCombControl2"
        '
        'cmbStile
        '
        Me.cmbStile.AutoItemHeight = False
        Me.cmbStile.DisplayMember = "Text"
        Me.cmbStile.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbStile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStile.ForeColor = System.Drawing.Color.Black
        Me.cmbStile.FormattingEnabled = True
        Me.cmbStile.IntegralHeight = False
        Me.cmbStile.ItemHeight = 16
        Me.cmbStile.Location = New System.Drawing.Point(0, 144)
        Me.cmbStile.Name = "cmbStile"
        Me.cmbStile.Size = New System.Drawing.Size(176, 22)
        Me.cmbStile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbStile.TabIndex = 12
        '
        'cmbBordo
        '
        Me.cmbBordo.AutoItemHeight = False
        Me.cmbBordo.DisplayMember = "Text"
        Me.cmbBordo.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbBordo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBordo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBordo.ForeColor = System.Drawing.Color.Black
        Me.cmbBordo.FormattingEnabled = True
        Me.cmbBordo.IntegralHeight = False
        Me.cmbBordo.ItemHeight = 16
        Me.cmbBordo.Location = New System.Drawing.Point(0, 144)
        Me.cmbBordo.Name = "cmbBordo"
        Me.cmbBordo.Size = New System.Drawing.Size(176, 22)
        Me.cmbBordo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbBordo.TabIndex = 13
        '
        'PanelBordo
        '
        Me.PanelBordo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelBordo.Controls.Add(Me.cmbBordo)
        Me.PanelBordo.Controls.Add(Me.ctrColoreBordo)
        Me.PanelBordo.Location = New System.Drawing.Point(12, 40)
        Me.PanelBordo.Name = "PanelBordo"
        Me.PanelBordo.Size = New System.Drawing.Size(176, 195)
        Me.PanelBordo.TabIndex = 14
        '
        'PanelInterno
        '
        Me.PanelInterno.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelInterno.Controls.Add(Me.cmbStile)
        Me.PanelInterno.Controls.Add(Me.ctrColoreInterno)
        Me.PanelInterno.Location = New System.Drawing.Point(12, 40)
        Me.PanelInterno.Name = "PanelInterno"
        Me.PanelInterno.Size = New System.Drawing.Size(176, 195)
        Me.PanelInterno.TabIndex = 14
        Me.PanelInterno.Visible = False
        '
        'ctrInvolucro_Grafica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.PanelBordo)
        Me.Controls.Add(Me.PanelInterno)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.btnChiudi)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrInvolucro_Grafica"
        Me.Size = New System.Drawing.Size(200, 247)
        Me.PanelBordo.ResumeLayout(False)
        Me.PanelInterno.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctrColoreBordo As DevComponents.DotNetBar.ColorPickers.ColorCombControl
    Friend WithEvents btnChiudi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ctrColoreInterno As DevComponents.DotNetBar.ColorPickers.ColorCombControl
    Friend WithEvents cmbStile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbBordo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelBordo As System.Windows.Forms.Panel
    Friend WithEvents PanelInterno As System.Windows.Forms.Panel

End Class
