<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmkBoll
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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.txtFi = New RensaTra.Controlli.LogicalTextBox()
        Me.txtH = New RensaTra.Controlli.LogicalTextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtLambda_s = New RensaTra.Controlli.LogicalTextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.txtds = New RensaTra.Controlli.LogicalTextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.txtSs = New RensaTra.Controlli.LogicalTextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtKboll = New RensaTra.Controlli.LogicalTextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.cmbCosaConosco = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkRicavaKboll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanaDiRocciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PoliuretanoEspansopreformatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(459, 292)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 31)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annulla"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(3, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 19)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Diametro"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(173, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 19)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "m"
        '
        'btnHelp
        '
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnHelp.Location = New System.Drawing.Point(503, 186)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(89, 25)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Aiuto"
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'txtFi
        '
        Me.txtFi.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtFi.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtFi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFi.Enabled = False
        Me.txtFi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtFi.Location = New System.Drawing.Point(94, 62)
        Me.txtFi.Name = "txtFi"
        Me.txtFi.Size = New System.Drawing.Size(73, 25)
        Me.txtFi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtFi.TabIndex = 2
        Me.txtFi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtFi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Fonetico
        Me.txtFi.ValoreMaxValidazione = 0R
        Me.txtFi.ValoreMinValidazione = 0R
        '
        'txtH
        '
        Me.txtH.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtH.Enabled = False
        Me.txtH.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtH.Location = New System.Drawing.Point(94, 93)
        Me.txtH.Name = "txtH"
        Me.txtH.Size = New System.Drawing.Size(73, 25)
        Me.txtH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtH.TabIndex = 3
        Me.txtH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtH.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtH.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Fonetico
        Me.txtH.ValoreMaxValidazione = 0R
        Me.txtH.ValoreMinValidazione = 0R
        '
        'Label104
        '
        Me.Label104.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label104.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label104.Location = New System.Drawing.Point(226, 189)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(218, 19)
        Me.Label104.TabIndex = 19
        Me.Label104.Text = "Conduttività dello strato isolante"
        '
        'Label106
        '
        Me.Label106.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label106.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label106.Location = New System.Drawing.Point(173, 189)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(47, 19)
        Me.Label106.TabIndex = 18
        Me.Label106.Text = "W/mK"
        '
        'txtLambda_s
        '
        Me.txtLambda_s.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtLambda_s.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLambda_s.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLambda_s.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLambda_s.Location = New System.Drawing.Point(94, 186)
        Me.txtLambda_s.Name = "txtLambda_s"
        Me.txtLambda_s.Size = New System.Drawing.Size(73, 25)
        Me.txtLambda_s.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtLambda_s.TabIndex = 6
        Me.txtLambda_s.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLambda_s.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtLambda_s.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Fonetico
        Me.txtLambda_s.ValoreMaxValidazione = 0R
        Me.txtLambda_s.ValoreMinValidazione = 0R
        '
        'Label100
        '
        Me.Label100.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label100.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label100.Location = New System.Drawing.Point(226, 158)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(260, 19)
        Me.Label100.TabIndex = 14
        Me.Label100.Text = "Spessore di strato isolante del serbatoio"
        '
        'Label102
        '
        Me.Label102.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label102.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label102.Location = New System.Drawing.Point(173, 158)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(33, 19)
        Me.Label102.TabIndex = 13
        Me.Label102.Text = "mm"
        '
        'txtds
        '
        Me.txtds.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtds.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtds.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtds.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtds.Location = New System.Drawing.Point(94, 155)
        Me.txtds.Name = "txtds"
        Me.txtds.Size = New System.Drawing.Size(73, 25)
        Me.txtds.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtds.TabIndex = 5
        Me.txtds.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtds.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtds.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Fonetico
        Me.txtds.ValoreMaxValidazione = 0R
        Me.txtds.ValoreMinValidazione = 0R
        '
        'Label103
        '
        Me.Label103.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label103.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label103.Location = New System.Drawing.Point(3, 158)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(63, 19)
        Me.Label103.TabIndex = 10
        Me.Label103.Text = "Spessore"
        '
        'Label96
        '
        Me.Label96.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label96.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label96.Location = New System.Drawing.Point(226, 127)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(209, 19)
        Me.Label96.TabIndex = 9
        Me.Label96.Text = "Superficie esterna dell'accumulo"
        '
        'Label98
        '
        Me.Label98.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label98.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label98.Location = New System.Drawing.Point(173, 127)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(26, 19)
        Me.Label98.TabIndex = 8
        Me.Label98.Text = "m²"
        '
        'txtSs
        '
        Me.txtSs.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtSs.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSs.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSs.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSs.Location = New System.Drawing.Point(94, 124)
        Me.txtSs.Name = "txtSs"
        Me.txtSs.Size = New System.Drawing.Size(73, 25)
        Me.txtSs.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtSs.TabIndex = 4
        Me.txtSs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSs.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtSs.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Fonetico
        Me.txtSs.ValoreMaxValidazione = 0R
        Me.txtSs.ValoreMinValidazione = 0R
        '
        'Label99
        '
        Me.Label99.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label99.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label99.Location = New System.Drawing.Point(3, 127)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(67, 19)
        Me.Label99.TabIndex = 5
        Me.Label99.Text = "Superficie"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Label63, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtKboll, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label91, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label60, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.btnHelp, 4, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label104, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label106, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtH, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFi, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbCosaConosco, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLambda_s, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtds, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSs, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label99, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label103, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label102, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label100, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label96, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label98, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.chkRicavaKboll, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 18)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(595, 259)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'Label63
        '
        Me.Label63.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(3, 220)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(42, 19)
        Me.Label63.TabIndex = 7
        Me.Label63.Text = "K,boll"
        '
        'txtKboll
        '
        Me.txtKboll.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtKboll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtKboll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtKboll.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtKboll.Location = New System.Drawing.Point(94, 217)
        Me.txtKboll.Name = "txtKboll"
        Me.txtKboll.Size = New System.Drawing.Size(73, 25)
        Me.txtKboll.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtKboll.TabIndex = 7
        Me.txtKboll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKboll.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtKboll.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Fonetico
        Me.txtKboll.ValoreMaxValidazione = 0R
        Me.txtKboll.ValoreMinValidazione = 0R
        '
        'Label91
        '
        Me.Label91.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label91.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label91.Location = New System.Drawing.Point(226, 220)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(271, 19)
        Me.Label91.TabIndex = 10
        Me.Label91.Text = "Coefficiente dispersione termica serbatoio"
        '
        'Label60
        '
        Me.Label60.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label60.Location = New System.Drawing.Point(173, 220)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(35, 19)
        Me.Label60.TabIndex = 9
        Me.Label60.Text = "W/K"
        '
        'cmbCosaConosco
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbCosaConosco, 3)
        Me.cmbCosaConosco.DisplayMember = "Text"
        Me.cmbCosaConosco.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbCosaConosco.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCosaConosco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCosaConosco.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbCosaConosco.FormattingEnabled = True
        Me.cmbCosaConosco.ItemHeight = 19
        Me.cmbCosaConosco.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbCosaConosco.Location = New System.Drawing.Point(94, 32)
        Me.cmbCosaConosco.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbCosaConosco.Name = "cmbCosaConosco"
        Me.cmbCosaConosco.Size = New System.Drawing.Size(403, 25)
        Me.cmbCosaConosco.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbCosaConosco.TabIndex = 1
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Conosco Diametro e Altezza"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Conosco la superficie disperdente"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Altezza"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(173, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "m"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(3, 189)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 19)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Conduttività"
        '
        'chkRicavaKboll
        '
        Me.chkRicavaKboll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkRicavaKboll.AutoSize = True
        '
        '
        '
        Me.chkRicavaKboll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkRicavaKboll, 3)
        Me.chkRicavaKboll.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRicavaKboll.Location = New System.Drawing.Point(6, 5)
        Me.chkRicavaKboll.Margin = New System.Windows.Forms.Padding(6, 5, 3, 5)
        Me.chkRicavaKboll.Name = "chkRicavaKboll"
        Me.chkRicavaKboll.Size = New System.Drawing.Size(214, 20)
        Me.chkRicavaKboll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkRicavaKboll.TabIndex = 0
        Me.chkRicavaKboll.Text = "Ricava K,boll da questi parametri"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(3, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 19)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Opzioni"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem, Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem, Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem, Me.LanaDiRocciaToolStripMenuItem, Me.PoliuretanoEspansopreformatiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(271, 114)
        '
        'MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem
        '
        Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem.Name = "MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem"
        Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem.Text = "Materiali espansi organici a cella chiusa"
        '
        'LanaDiVetroMassaVolumica50kgmToolStripMenuItem
        '
        Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem.Name = "LanaDiVetroMassaVolumica50kgmToolStripMenuItem"
        Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem.Text = "Lana di vetro, massa volumica 50kg/m³"
        '
        'LanaDiVetroMassaVolumica100KgmToolStripMenuItem
        '
        Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem.Name = "LanaDiVetroMassaVolumica100KgmToolStripMenuItem"
        Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem.Text = "Lana di vetro, massa volumica 100 kg/m³"
        '
        'LanaDiRocciaToolStripMenuItem
        '
        Me.LanaDiRocciaToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.LanaDiRocciaToolStripMenuItem.Name = "LanaDiRocciaToolStripMenuItem"
        Me.LanaDiRocciaToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.LanaDiRocciaToolStripMenuItem.Text = "Lana di roccia"
        '
        'PoliuretanoEspansopreformatiToolStripMenuItem
        '
        Me.PoliuretanoEspansopreformatiToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.PoliuretanoEspansopreformatiToolStripMenuItem.Name = "PoliuretanoEspansopreformatiToolStripMenuItem"
        Me.PoliuretanoEspansopreformatiToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.PoliuretanoEspansopreformatiToolStripMenuItem.Text = "Poliuretano espanso (preformati)"
        '
        'frmkBoll
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(619, 334)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmkBoll"
        Me.Text = "Calcola K,boll"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtFi As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtH As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents txtLambda_s As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents txtds As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents txtSs As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbCosaConosco As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanaDiVetroMassaVolumica50kgmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanaDiVetroMassaVolumica100KgmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanaDiRocciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PoliuretanoEspansopreformatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents txtKboll As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents chkRicavaKboll As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
