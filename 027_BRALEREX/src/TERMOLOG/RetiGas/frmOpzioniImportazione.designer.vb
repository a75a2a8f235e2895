Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpzioniImportazione
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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
        Dim TreeNodeAdvStyleInfo2 As Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo = New Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo()
        Dim TreeNodeAdv1 As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = New Syncfusion.Windows.Forms.Tools.TreeNodeAdv()
        Dim TreeNodeAdv2 As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = New Syncfusion.Windows.Forms.Tools.TreeNodeAdv()
        Dim TreeNodeAdv3 As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = New Syncfusion.Windows.Forms.Tools.TreeNodeAdv()
        Dim TreeNodeAdv4 As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = New Syncfusion.Windows.Forms.Tools.TreeNodeAdv()
        Me.bttImporta = New System.Windows.Forms.Button()
        Me.bttAnnulla = New System.Windows.Forms.Button()
        Me.TabControl1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabDisegno = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.pctBoxModel = New System.Windows.Forms.PictureBox()
        Me.TabLayers = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.trvLayers = New Syncfusion.Windows.Forms.Tools.TreeViewAdv()
        Me.btnColorSelect = New System.Windows.Forms.Button()
        Me.chbColorSelect = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbFile = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbMeasUnit = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txbScala = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabDisegno.SuspendLayout()
        CType(Me.pctBoxModel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabLayers.SuspendLayout()
        CType(Me.trvLayers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bttImporta
        '
        Me.bttImporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttImporta.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.bttImporta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bttImporta.Location = New System.Drawing.Point(838, 606)
        Me.bttImporta.Name = "bttImporta"
        Me.bttImporta.Size = New System.Drawing.Size(75, 23)
        Me.bttImporta.TabIndex = 2
        Me.bttImporta.Text = "Importa"
        Me.bttImporta.UseVisualStyleBackColor = True
        '
        'bttAnnulla
        '
        Me.bttAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bttAnnulla.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.bttAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bttAnnulla.Location = New System.Drawing.Point(919, 606)
        Me.bttAnnulla.Name = "bttAnnulla"
        Me.bttAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.bttAnnulla.TabIndex = 3
        Me.bttAnnulla.Text = "Annulla"
        Me.bttAnnulla.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.ActiveTabFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TabControl1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.BeforeTouchSize = New System.Drawing.Size(982, 481)
        Me.TabControl1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControl1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControl1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControl1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControl1.CloseTabOnMiddleClick = False
        Me.TabControl1.Controls.Add(Me.TabDisegno)
        Me.TabControl1.Controls.Add(Me.TabLayers)
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TabControl1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControl1.Location = New System.Drawing.Point(12, 114)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.ShowSeparator = False
        Me.TabControl1.Size = New System.Drawing.Size(982, 481)
        Me.TabControl1.TabIndex = 4
        Me.TabControl1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControl1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        Me.TabControl1.ThemeName = "TabRendererDockingWhidbey"
        '
        'TabDisegno
        '
        Me.TabDisegno.Controls.Add(Me.pctBoxModel)
        Me.TabDisegno.Image = Nothing
        Me.TabDisegno.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabDisegno.Location = New System.Drawing.Point(0, 29)
        Me.TabDisegno.Name = "TabDisegno"
        Me.TabDisegno.ShowCloseButton = True
        Me.TabDisegno.Size = New System.Drawing.Size(982, 452)
        Me.TabDisegno.TabIndex = 1
        Me.TabDisegno.Text = "Disegno"
        Me.TabDisegno.ThemesEnabled = False
        '
        'pctBoxModel
        '
        Me.pctBoxModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctBoxModel.Location = New System.Drawing.Point(0, 0)
        Me.pctBoxModel.Name = "pctBoxModel"
        Me.pctBoxModel.Size = New System.Drawing.Size(982, 452)
        Me.pctBoxModel.TabIndex = 0
        Me.pctBoxModel.TabStop = False
        '
        'TabLayers
        '
        Me.TabLayers.Controls.Add(Me.trvLayers)
        Me.TabLayers.Image = Nothing
        Me.TabLayers.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabLayers.Location = New System.Drawing.Point(0, 29)
        Me.TabLayers.Name = "TabLayers"
        Me.TabLayers.ShowCloseButton = True
        Me.TabLayers.Size = New System.Drawing.Size(982, 452)
        Me.TabLayers.TabIndex = 2
        Me.TabLayers.Text = "Layers"
        Me.TabLayers.ThemesEnabled = False
        '
        'trvLayers
        '
        TreeNodeAdvStyleInfo2.CheckBoxTickThickness = 1
        TreeNodeAdvStyleInfo2.CheckColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        TreeNodeAdvStyleInfo2.EnsureDefaultOptionedChild = True
        TreeNodeAdvStyleInfo2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        TreeNodeAdvStyleInfo2.IntermediateCheckColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        TreeNodeAdvStyleInfo2.OptionButtonColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        TreeNodeAdvStyleInfo2.SelectedOptionButtonColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        TreeNodeAdvStyleInfo2.ShowCheckBox = True
        TreeNodeAdvStyleInfo2.TextColor = System.Drawing.Color.Black
        Me.trvLayers.BaseStylePairs.AddRange(New Syncfusion.Windows.Forms.Tools.StyleNamePair() {New Syncfusion.Windows.Forms.Tools.StyleNamePair("Standard", TreeNodeAdvStyleInfo2)})
        Me.trvLayers.BeforeTouchSize = New System.Drawing.Size(982, 452)
        Me.trvLayers.BorderColor = System.Drawing.Color.Silver
        Me.trvLayers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvLayers.Dock = System.Windows.Forms.DockStyle.Fill
        '
        '
        '
        Me.trvLayers.HelpTextControl.BaseThemeName = Nothing
        Me.trvLayers.HelpTextControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvLayers.HelpTextControl.Location = New System.Drawing.Point(0, 0)
        Me.trvLayers.HelpTextControl.Name = "helpText"
        Me.trvLayers.HelpTextControl.Size = New System.Drawing.Size(49, 15)
        Me.trvLayers.HelpTextControl.TabIndex = 0
        Me.trvLayers.HelpTextControl.Text = "help text"
        Me.trvLayers.InactiveSelectedNodeForeColor = System.Drawing.SystemColors.ControlText
        Me.trvLayers.Location = New System.Drawing.Point(0, 0)
        Me.trvLayers.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.trvLayers.Name = "trvLayers"
        TreeNodeAdv1.ChildStyle.CheckBoxTickThickness = 0
        TreeNodeAdv1.ChildStyle.EnsureDefaultOptionedChild = True
        TreeNodeAdv1.EnsureDefaultOptionedChild = True
        TreeNodeAdv1.Expanded = True
        TreeNodeAdv1.MultiLine = True
        TreeNodeAdv2.CheckState = System.Windows.Forms.CheckState.Checked
        TreeNodeAdv2.ChildStyle.CheckBoxTickThickness = 0
        TreeNodeAdv2.ChildStyle.EnsureDefaultOptionedChild = True
        TreeNodeAdv2.EnsureDefaultOptionedChild = True
        TreeNodeAdv2.Expanded = True
        TreeNodeAdv2.MultiLine = True
        TreeNodeAdv2.Optioned = True
        TreeNodeAdv2.ShowLine = True
        TreeNodeAdv2.Text = "Node1"
        TreeNodeAdv3.ChildStyle.CheckBoxTickThickness = 0
        TreeNodeAdv3.ChildStyle.EnsureDefaultOptionedChild = True
        TreeNodeAdv3.EnsureDefaultOptionedChild = True
        TreeNodeAdv3.MultiLine = True
        TreeNodeAdv3.ShowLine = True
        TreeNodeAdv3.Text = "Node3"
        TreeNodeAdv4.ChildStyle.CheckBoxTickThickness = 0
        TreeNodeAdv4.ChildStyle.EnsureDefaultOptionedChild = True
        TreeNodeAdv4.EnsureDefaultOptionedChild = True
        TreeNodeAdv4.MultiLine = True
        TreeNodeAdv4.ShowLine = True
        TreeNodeAdv4.Text = "Node4"
        TreeNodeAdv1.Nodes.AddRange(New Syncfusion.Windows.Forms.Tools.TreeNodeAdv() {TreeNodeAdv2, TreeNodeAdv3, TreeNodeAdv4})
        TreeNodeAdv1.ShowLine = True
        TreeNodeAdv1.ShowPlusMinus = False
        TreeNodeAdv1.Text = "Node0"
        Me.trvLayers.Nodes.AddRange(New Syncfusion.Windows.Forms.Tools.TreeNodeAdv() {TreeNodeAdv1})
        Me.trvLayers.SelectedNodeForeColor = System.Drawing.SystemColors.HighlightText
        Me.trvLayers.ShowCheckBoxes = True
        Me.trvLayers.Size = New System.Drawing.Size(982, 452)
        Me.trvLayers.TabIndex = 0
        Me.trvLayers.Text = "TreeViewAdv1"
        '
        '
        '
        Me.trvLayers.ThemeStyle.TreeNodeAdvStyle.CheckBoxTickThickness = 0
        Me.trvLayers.ThemeStyle.TreeNodeAdvStyle.EnsureDefaultOptionedChild = True
        '
        '
        '
        Me.trvLayers.ToolTipControl.BackColor = System.Drawing.SystemColors.Info
        Me.trvLayers.ToolTipControl.BaseThemeName = Nothing
        Me.trvLayers.ToolTipControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvLayers.ToolTipControl.Location = New System.Drawing.Point(0, 0)
        Me.trvLayers.ToolTipControl.Name = "toolTip"
        Me.trvLayers.ToolTipControl.Size = New System.Drawing.Size(41, 15)
        Me.trvLayers.ToolTipControl.TabIndex = 1
        Me.trvLayers.ToolTipControl.Text = "toolTip"
        '
        'btnColorSelect
        '
        Me.btnColorSelect.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnColorSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColorSelect.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnColorSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColorSelect.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnColorSelect.Location = New System.Drawing.Point(540, 3)
        Me.btnColorSelect.Name = "btnColorSelect"
        Me.btnColorSelect.Size = New System.Drawing.Size(70, 25)
        Me.btnColorSelect.TabIndex = 2
        Me.btnColorSelect.UseVisualStyleBackColor = True
        '
        'chbColorSelect
        '
        Me.chbColorSelect.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbColorSelect.AutoSize = True
        Me.chbColorSelect.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chbColorSelect.Location = New System.Drawing.Point(386, 4)
        Me.chbColorSelect.Name = "chbColorSelect"
        Me.chbColorSelect.Size = New System.Drawing.Size(148, 23)
        Me.chbColorSelect.TabIndex = 6
        Me.chbColorSelect.Text = "Sfondo monocolore"
        Me.chbColorSelect.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lbFile)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(12, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(982, 50)
        Me.Panel2.TabIndex = 8
        '
        'lbFile
        '
        Me.lbFile.AutoSize = True
        Me.lbFile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lbFile.Location = New System.Drawing.Point(80, 15)
        Me.lbFile.Name = "lbFile"
        Me.lbFile.Size = New System.Drawing.Size(40, 19)
        Me.lbFile.TabIndex = 1
        Me.lbFile.Text = "lbFile"
        Me.lbFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(11, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Disegno"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(284, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 19)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "1:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMeasUnit
        '
        Me.cmbMeasUnit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbMeasUnit.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMeasUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeasUnit.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbMeasUnit.ForeColor = System.Drawing.Color.Black
        Me.cmbMeasUnit.FormattingEnabled = True
        Me.cmbMeasUnit.ItemHeight = 19
        Me.cmbMeasUnit.Items.AddRange(New Object() {"m", "cm", "mm"})
        Me.cmbMeasUnit.Location = New System.Drawing.Point(111, 3)
        Me.cmbMeasUnit.Name = "cmbMeasUnit"
        Me.cmbMeasUnit.Size = New System.Drawing.Size(70, 25)
        Me.cmbMeasUnit.TabIndex = 0
        '
        'txbScala
        '
        Me.txbScala.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txbScala.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txbScala.Location = New System.Drawing.Point(310, 3)
        Me.txbScala.Name = "txbScala"
        Me.txbScala.Size = New System.Drawing.Size(70, 25)
        Me.txbScala.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(187, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 19)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Scala disegno"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 19)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Unità di misura"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.Label3)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbMeasUnit)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel1.Controls.Add(Me.txbScala)
        Me.FlowLayoutPanel1.Controls.Add(Me.chbColorSelect)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnColorSelect)
        Me.FlowLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(12, 68)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(982, 32)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'frmOpzioniImportazione
        '
        Me.AcceptButton = Me.bttImporta
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.bttAnnulla
        Me.ClientSize = New System.Drawing.Size(1008, 636)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.bttAnnulla)
        Me.Controls.Add(Me.bttImporta)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpzioniImportazione"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa DWG/DXF"
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabDisegno.ResumeLayout(False)
        CType(Me.pctBoxModel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabLayers.ResumeLayout(False)
        CType(Me.trvLayers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pctBoxModel As PictureBox
    Friend WithEvents bttImporta As Button
    Friend WithEvents bttAnnulla As Button
    Friend WithEvents TabControl1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabDisegno As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabLayers As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents trvLayers As Syncfusion.Windows.Forms.Tools.TreeViewAdv
    Friend WithEvents btnColorSelect As Button
    Friend WithEvents chbColorSelect As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents lbFile As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txbScala As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbMeasUnit As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
End Class
End Namespace
