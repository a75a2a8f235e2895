<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupTerreno
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupTerreno))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbGw = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label106 = New System.Windows.Forms.Label()
        Me._Label1_6 = New System.Windows.Forms.Label()
        Me.txtLambda_Terreno = New System.Windows.Forms.TextBox()
        Me._Label1_7 = New System.Windows.Forms.Label()
        Me.cmdAiuto = New System.Windows.Forms.Button()
        Me.tipProfonditaFalda = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ListViewLambda = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbTipoIsol = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbProtezioneVento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tipLarghezzaIsolamento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtdn = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLambda_Isol = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtD = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.tipProfonditaFalda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipLarghezzaIsolamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(410, 278)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annulla"
        '
        'cmbGw
        '
        Me.cmbGw.DisplayMember = "Text"
        Me.cmbGw.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGw.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbGw.ForeColor = System.Drawing.Color.Black
        Me.cmbGw.FormattingEnabled = True
        Me.cmbGw.ItemHeight = 19
        Me.cmbGw.Location = New System.Drawing.Point(230, 83)
        Me.cmbGw.Name = "cmbGw"
        Me.cmbGw.Size = New System.Drawing.Size(113, 25)
        Me.cmbGw.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbGw.TabIndex = 3
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.BackColor = System.Drawing.Color.Transparent
        Me.Label106.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label106.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label106.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label106.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label106.Location = New System.Drawing.Point(12, 52)
        Me.Label106.Name = "Label106"
        Me.Label106.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label106.Size = New System.Drawing.Size(107, 19)
        Me.Label106.TabIndex = 83
        Me.Label106.Text = "Lambda terreno"
        '
        '_Label1_6
        '
        Me._Label1_6.AutoSize = True
        Me._Label1_6.BackColor = System.Drawing.Color.Transparent
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_6.Location = New System.Drawing.Point(-86, 155)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(83, 13)
        Me._Label1_6.TabIndex = 81
        Me._Label1_6.Text = "Lambda terreno"
        '
        'txtLambda_Terreno
        '
        Me.txtLambda_Terreno.AcceptsReturn = True
        Me.txtLambda_Terreno.BackColor = System.Drawing.Color.White
        Me.txtLambda_Terreno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLambda_Terreno.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLambda_Terreno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda_Terreno.Location = New System.Drawing.Point(230, 52)
        Me.txtLambda_Terreno.MaxLength = 16
        Me.txtLambda_Terreno.Name = "txtLambda_Terreno"
        Me.txtLambda_Terreno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLambda_Terreno.Size = New System.Drawing.Size(50, 25)
        Me.txtLambda_Terreno.TabIndex = 2
        Me.txtLambda_Terreno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label1_7
        '
        Me._Label1_7.AutoSize = True
        Me._Label1_7.BackColor = System.Drawing.Color.Transparent
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_7.Location = New System.Drawing.Point(286, 56)
        Me._Label1_7.Name = "_Label1_7"
        Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_7.Size = New System.Drawing.Size(47, 19)
        Me._Label1_7.TabIndex = 82
        Me._Label1_7.Text = "W/mK"
        '
        'cmdAiuto
        '
        Me.cmdAiuto.BackColor = System.Drawing.Color.Transparent
        Me.cmdAiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAiuto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAiuto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmdAiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAiuto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAiuto.Location = New System.Drawing.Point(339, 52)
        Me.cmdAiuto.Name = "cmdAiuto"
        Me.cmdAiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAiuto.Size = New System.Drawing.Size(61, 25)
        Me.cmdAiuto.TabIndex = 1000
        Me.cmdAiuto.Text = "&Aiuto"
        Me.cmdAiuto.UseVisualStyleBackColor = False
        '
        'tipProfonditaFalda
        '
        Me.tipProfonditaFalda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipProfonditaFalda.Image = CType(resources.GetObject("tipProfonditaFalda.Image"), System.Drawing.Image)
        Me.tipProfonditaFalda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tipProfonditaFalda.Location = New System.Drawing.Point(349, 87)
        Me.tipProfonditaFalda.Name = "tipProfonditaFalda"
        Me.tipProfonditaFalda.Size = New System.Drawing.Size(16, 16)
        Me.tipProfonditaFalda.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipProfonditaFalda.TabIndex = 668
        Me.tipProfonditaFalda.TabStop = False
        '
        'ListViewLambda
        '
        Me.ListViewLambda.BackColor = System.Drawing.Color.White
        Me.ListViewLambda.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewLambda.DisabledBackColor = System.Drawing.Color.Empty
        Me.ListViewLambda.ForeColor = System.Drawing.Color.Black
        Me.ListViewLambda.HideSelection = False
        Me.ListViewLambda.Location = New System.Drawing.Point(339, 74)
        Me.ListViewLambda.Name = "ListViewLambda"
        Me.ListViewLambda.Size = New System.Drawing.Size(189, 76)
        Me.ListViewLambda.TabIndex = 669
        Me.ListViewLambda.UseCompatibleStateImageBehavior = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(12, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(138, 19)
        Me.Label2.TabIndex = 670
        Me.Label2.Text = "Profondità della falda"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(12, 114)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(212, 19)
        Me.Label16.TabIndex = 671
        Me.Label16.Text = "Tipo di isolamento del pavimento"
        '
        'cmbTipoIsol
        '
        Me.cmbTipoIsol.DisplayMember = "Text"
        Me.cmbTipoIsol.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoIsol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoIsol.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoIsol.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoIsol.FormattingEnabled = True
        Me.cmbTipoIsol.ItemHeight = 19
        Me.cmbTipoIsol.Location = New System.Drawing.Point(230, 114)
        Me.cmbTipoIsol.Name = "cmbTipoIsol"
        Me.cmbTipoIsol.Size = New System.Drawing.Size(318, 25)
        Me.cmbTipoIsol.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipoIsol.TabIndex = 4
        '
        'cmbProtezioneVento
        '
        Me.cmbProtezioneVento.DisplayMember = "Text"
        Me.cmbProtezioneVento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbProtezioneVento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProtezioneVento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbProtezioneVento.ForeColor = System.Drawing.Color.Black
        Me.cmbProtezioneVento.FormattingEnabled = True
        Me.cmbProtezioneVento.ItemHeight = 19
        Me.cmbProtezioneVento.Location = New System.Drawing.Point(230, 21)
        Me.cmbProtezioneVento.Name = "cmbProtezioneVento"
        Me.cmbProtezioneVento.Size = New System.Drawing.Size(318, 25)
        Me.cmbProtezioneVento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbProtezioneVento.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(12, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(180, 19)
        Me.Label7.TabIndex = 674
        Me.Label7.Text = "Tipo di protezione dal vento"
        '
        'tipLarghezzaIsolamento
        '
        Me.tipLarghezzaIsolamento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipLarghezzaIsolamento.Image = CType(resources.GetObject("tipLarghezzaIsolamento.Image"), System.Drawing.Image)
        Me.tipLarghezzaIsolamento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tipLarghezzaIsolamento.Location = New System.Drawing.Point(343, 75)
        Me.tipLarghezzaIsolamento.Name = "tipLarghezzaIsolamento"
        Me.tipLarghezzaIsolamento.Size = New System.Drawing.Size(16, 16)
        Me.tipLarghezzaIsolamento.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipLarghezzaIsolamento.TabIndex = 667
        Me.tipLarghezzaIsolamento.TabStop = False
        '
        'txtdn
        '
        Me.txtdn.AcceptsReturn = True
        Me.txtdn.BackColor = System.Drawing.Color.White
        Me.txtdn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdn.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtdn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdn.Location = New System.Drawing.Point(224, 7)
        Me.txtdn.MaxLength = 16
        Me.txtdn.Name = "txtdn"
        Me.txtdn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdn.Size = New System.Drawing.Size(89, 25)
        Me.txtdn.TabIndex = 6
        Me.txtdn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(6, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(134, 19)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Spessore isolamento"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(200, 10)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(17, 19)
        Me.Label37.TabIndex = 640
        Me.Label37.Text = "d"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.Label36.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(209, 15)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(10, 11)
        Me.Label36.TabIndex = 641
        Me.Label36.Text = "n"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(204, 72)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(19, 19)
        Me.Label38.TabIndex = 642
        Me.Label38.Text = "D"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(6, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(109, 19)
        Me.Label14.TabIndex = 635
        Me.Label14.Text = "Lambda isolante"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(316, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(21, 19)
        Me.Label11.TabIndex = 638
        Me.Label11.Text = "m"
        '
        'txtLambda_Isol
        '
        Me.txtLambda_Isol.AcceptsReturn = True
        Me.txtLambda_Isol.BackColor = System.Drawing.Color.White
        Me.txtLambda_Isol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLambda_Isol.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLambda_Isol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda_Isol.Location = New System.Drawing.Point(224, 38)
        Me.txtLambda_Isol.MaxLength = 16
        Me.txtLambda_Isol.Name = "txtLambda_Isol"
        Me.txtLambda_Isol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLambda_Isol.Size = New System.Drawing.Size(89, 25)
        Me.txtLambda_Isol.TabIndex = 7
        Me.txtLambda_Isol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(6, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(162, 19)
        Me.Label12.TabIndex = 637
        Me.Label12.Text = "Larghezza media isolante"
        '
        'txtD
        '
        Me.txtD.AcceptsReturn = True
        Me.txtD.BackColor = System.Drawing.Color.White
        Me.txtD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtD.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtD.Location = New System.Drawing.Point(224, 69)
        Me.txtD.MaxLength = 16
        Me.txtD.Name = "txtD"
        Me.txtD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtD.Size = New System.Drawing.Size(89, 25)
        Me.txtD.TabIndex = 8
        Me.txtD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(316, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(47, 19)
        Me.Label13.TabIndex = 636
        Me.Label13.Text = "W/mK"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.Color.Transparent
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._Label1_1.Location = New System.Drawing.Point(316, 72)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(21, 19)
        Me._Label1_1.TabIndex = 87
        Me._Label1_1.Text = "m"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tipLarghezzaIsolamento)
        Me.Panel1.Controls.Add(Me.txtdn)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtLambda_Isol)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtD)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me._Label1_1)
        Me.Panel1.Controls.Add(Me.Label37)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(6, 141)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(435, 115)
        Me.Panel1.TabIndex = 5
        '
        'frmSetupTerreno
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(568, 319)
        Me.Controls.Add(Me.ListViewLambda)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmbProtezioneVento)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmbTipoIsol)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tipProfonditaFalda)
        Me.Controls.Add(Me.cmbGw)
        Me.Controls.Add(Me.Label106)
        Me.Controls.Add(Me._Label1_6)
        Me.Controls.Add(Me.txtLambda_Terreno)
        Me.Controls.Add(Me._Label1_7)
        Me.Controls.Add(Me.cmdAiuto)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetupTerreno"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Impostazioni strutture verso terreno"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.tipProfonditaFalda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipLarghezzaIsolamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmbGw As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label106 As System.Windows.Forms.Label
    Public WithEvents _Label1_6 As System.Windows.Forms.Label
    Public WithEvents txtLambda_Terreno As System.Windows.Forms.TextBox
    Public WithEvents _Label1_7 As System.Windows.Forms.Label
    Public WithEvents cmdAiuto As System.Windows.Forms.Button
    Friend WithEvents tipProfonditaFalda As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents ListViewLambda As DevComponents.DotNetBar.Controls.ListViewEx
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoIsol As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbProtezioneVento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tipLarghezzaIsolamento As RensaTra.Controlli.LogicalTipBox
    Public WithEvents txtdn As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtLambda_Isol As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtD As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
