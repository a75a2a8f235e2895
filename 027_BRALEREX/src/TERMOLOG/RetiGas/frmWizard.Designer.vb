Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbgas = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chktubiUsati = New System.Windows.Forms.CheckBox()
        Me.btnArchivioSerie = New System.Windows.Forms.Button()
        Me.btnArchivioTubi = New System.Windows.Forms.Button()
        Me.cmbFamPolietilene = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFamRame = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFamAcciaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbDiamMax = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDiamMin = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkPVC = New System.Windows.Forms.CheckBox()
        Me.chkRame = New System.Windows.Forms.CheckBox()
        Me.chkAcciaio = New System.Windows.Forms.CheckBox()
        Me.chkColebrook = New System.Windows.Forms.CheckBox()
        Me.rb7129 = New System.Windows.Forms.RadioButton()
        Me.rb11528 = New System.Windows.Forms.RadioButton()
        Me.chkregpres = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(316, 438)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 16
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
        Me.Cancel_Button.Text = "Annnulla"
        '
        'cmbgas
        '
        Me.cmbgas.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbgas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbgas.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbgas.ForeColor = System.Drawing.Color.Black
        Me.cmbgas.FormattingEnabled = True
        Me.cmbgas.ItemHeight = 19
        Me.cmbgas.Location = New System.Drawing.Point(19, 75)
        Me.cmbgas.Name = "cmbgas"
        Me.cmbgas.Size = New System.Drawing.Size(399, 25)
        Me.cmbgas.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Button1.Location = New System.Drawing.Point(429, 76)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(16, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 19)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Gas predefinito"
        '
        'chktubiUsati
        '
        Me.chktubiUsati.AutoSize = True
        Me.chktubiUsati.Enabled = False
        Me.chktubiUsati.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chktubiUsati.Location = New System.Drawing.Point(19, 403)
        Me.chktubiUsati.Name = "chktubiUsati"
        Me.chktubiUsati.Size = New System.Drawing.Size(194, 23)
        Me.chktubiUsati.TabIndex = 15
        Me.chktubiUsati.Text = "Utilizza scabrezza tubi usati"
        Me.chktubiUsati.UseVisualStyleBackColor = True
        '
        'btnArchivioSerie
        '
        Me.btnArchivioSerie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioSerie.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnArchivioSerie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnArchivioSerie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivioSerie.Location = New System.Drawing.Point(114, 295)
        Me.btnArchivioSerie.Name = "btnArchivioSerie"
        Me.btnArchivioSerie.Size = New System.Drawing.Size(129, 26)
        Me.btnArchivioSerie.TabIndex = 11
        Me.btnArchivioSerie.Text = "Archivio Serie"
        Me.btnArchivioSerie.UseVisualStyleBackColor = True
        '
        'btnArchivioTubi
        '
        Me.btnArchivioTubi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioTubi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnArchivioTubi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnArchivioTubi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivioTubi.Location = New System.Drawing.Point(328, 295)
        Me.btnArchivioTubi.Name = "btnArchivioTubi"
        Me.btnArchivioTubi.Size = New System.Drawing.Size(129, 26)
        Me.btnArchivioTubi.TabIndex = 12
        Me.btnArchivioTubi.Text = "Archivio tubi"
        Me.btnArchivioTubi.UseVisualStyleBackColor = True
        '
        'cmbFamPolietilene
        '
        Me.cmbFamPolietilene.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFamPolietilene.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamPolietilene.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbFamPolietilene.ForeColor = System.Drawing.Color.Black
        Me.cmbFamPolietilene.FormattingEnabled = True
        Me.cmbFamPolietilene.ItemHeight = 19
        Me.cmbFamPolietilene.Location = New System.Drawing.Point(114, 264)
        Me.cmbFamPolietilene.Name = "cmbFamPolietilene"
        Me.cmbFamPolietilene.Size = New System.Drawing.Size(343, 25)
        Me.cmbFamPolietilene.TabIndex = 10
        '
        'cmbFamRame
        '
        Me.cmbFamRame.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFamRame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamRame.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbFamRame.ForeColor = System.Drawing.Color.Black
        Me.cmbFamRame.FormattingEnabled = True
        Me.cmbFamRame.ItemHeight = 19
        Me.cmbFamRame.Location = New System.Drawing.Point(114, 233)
        Me.cmbFamRame.Name = "cmbFamRame"
        Me.cmbFamRame.Size = New System.Drawing.Size(343, 25)
        Me.cmbFamRame.TabIndex = 8
        '
        'cmbFamAcciaio
        '
        Me.cmbFamAcciaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFamAcciaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamAcciaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbFamAcciaio.ForeColor = System.Drawing.Color.Black
        Me.cmbFamAcciaio.FormattingEnabled = True
        Me.cmbFamAcciaio.ItemHeight = 19
        Me.cmbFamAcciaio.Location = New System.Drawing.Point(114, 202)
        Me.cmbFamAcciaio.Name = "cmbFamAcciaio"
        Me.cmbFamAcciaio.Size = New System.Drawing.Size(343, 25)
        Me.cmbFamAcciaio.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(110, 180)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 19)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Serie"
        '
        'cmbDiamMax
        '
        Me.cmbDiamMax.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiamMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiamMax.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDiamMax.ForeColor = System.Drawing.Color.Black
        Me.cmbDiamMax.FormattingEnabled = True
        Me.cmbDiamMax.ItemHeight = 19
        Me.cmbDiamMax.Location = New System.Drawing.Point(267, 365)
        Me.cmbDiamMax.Name = "cmbDiamMax"
        Me.cmbDiamMax.Size = New System.Drawing.Size(190, 25)
        Me.cmbDiamMax.TabIndex = 14
        '
        'cmbDiamMin
        '
        Me.cmbDiamMin.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiamMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiamMin.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDiamMin.ForeColor = System.Drawing.Color.Black
        Me.cmbDiamMin.FormattingEnabled = True
        Me.cmbDiamMin.ItemHeight = 19
        Me.cmbDiamMin.Location = New System.Drawing.Point(19, 365)
        Me.cmbDiamMin.Name = "cmbDiamMin"
        Me.cmbDiamMin.Size = New System.Drawing.Size(190, 25)
        Me.cmbDiamMin.TabIndex = 13
        '
        'chkPVC
        '
        Me.chkPVC.AutoSize = True
        Me.chkPVC.Checked = True
        Me.chkPVC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPVC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkPVC.Location = New System.Drawing.Point(19, 266)
        Me.chkPVC.Name = "chkPVC"
        Me.chkPVC.Size = New System.Drawing.Size(89, 23)
        Me.chkPVC.TabIndex = 9
        Me.chkPVC.Text = "Polietilene"
        Me.chkPVC.UseVisualStyleBackColor = True
        '
        'chkRame
        '
        Me.chkRame.AutoSize = True
        Me.chkRame.Checked = True
        Me.chkRame.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRame.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRame.Location = New System.Drawing.Point(19, 235)
        Me.chkRame.Name = "chkRame"
        Me.chkRame.Size = New System.Drawing.Size(62, 23)
        Me.chkRame.TabIndex = 7
        Me.chkRame.Text = "Rame"
        Me.chkRame.UseVisualStyleBackColor = True
        '
        'chkAcciaio
        '
        Me.chkAcciaio.AutoSize = True
        Me.chkAcciaio.Checked = True
        Me.chkAcciaio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAcciaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAcciaio.Location = New System.Drawing.Point(19, 204)
        Me.chkAcciaio.Name = "chkAcciaio"
        Me.chkAcciaio.Size = New System.Drawing.Size(70, 23)
        Me.chkAcciaio.TabIndex = 5
        Me.chkAcciaio.Text = "Acciaio"
        Me.chkAcciaio.UseVisualStyleBackColor = True
        '
        'chkColebrook
        '
        Me.chkColebrook.AutoSize = True
        Me.chkColebrook.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkColebrook.Location = New System.Drawing.Point(19, 109)
        Me.chkColebrook.Name = "chkColebrook"
        Me.chkColebrook.Size = New System.Drawing.Size(414, 23)
        Me.chkColebrook.TabIndex = 3
        Me.chkColebrook.Text = "Utilizza la formula di Colebrook (considera la scabrezza dei tubi)"
        Me.chkColebrook.UseVisualStyleBackColor = True
        '
        'rb7129
        '
        Me.rb7129.AutoSize = True
        Me.rb7129.Checked = True
        Me.rb7129.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.rb7129.Location = New System.Drawing.Point(19, 14)
        Me.rb7129.Name = "rb7129"
        Me.rb7129.Size = New System.Drawing.Size(189, 23)
        Me.rb7129.TabIndex = 0
        Me.rb7129.TabStop = True
        Me.rb7129.Text = "Calcola secondo UNI 7129"
        Me.rb7129.UseVisualStyleBackColor = True
        '
        'rb11528
        '
        Me.rb11528.AutoSize = True
        Me.rb11528.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.rb11528.Location = New System.Drawing.Point(221, 14)
        Me.rb11528.Name = "rb11528"
        Me.rb11528.Size = New System.Drawing.Size(197, 23)
        Me.rb11528.TabIndex = 1
        Me.rb11528.TabStop = True
        Me.rb11528.Text = "Calcola secondo UNI 11528"
        Me.rb11528.UseVisualStyleBackColor = True
        '
        'chkregpres
        '
        Me.chkregpres.AutoSize = True
        Me.chkregpres.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkregpres.Location = New System.Drawing.Point(19, 138)
        Me.chkregpres.Name = "chkregpres"
        Me.chkregpres.Size = New System.Drawing.Size(399, 23)
        Me.chkregpres.TabIndex = 4
        Me.chkregpres.Text = "E' presente un regolatore di pressione a monte del contatore"
        Me.chkregpres.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(266, 343)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 19)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Ø nominale massimo [mm]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(15, 343)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(166, 19)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Ø nominale minimo [mm]"
        '
        'frmWizard
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(474, 479)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chktubiUsati)
        Me.Controls.Add(Me.chkregpres)
        Me.Controls.Add(Me.btnArchivioSerie)
        Me.Controls.Add(Me.rb11528)
        Me.Controls.Add(Me.btnArchivioTubi)
        Me.Controls.Add(Me.rb7129)
        Me.Controls.Add(Me.cmbFamPolietilene)
        Me.Controls.Add(Me.chkColebrook)
        Me.Controls.Add(Me.cmbFamRame)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmbFamAcciaio)
        Me.Controls.Add(Me.cmbgas)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cmbDiamMax)
        Me.Controls.Add(Me.chkAcciaio)
        Me.Controls.Add(Me.cmbDiamMin)
        Me.Controls.Add(Me.chkRame)
        Me.Controls.Add(Me.chkPVC)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Impostazioni predefinite"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents cmbgas As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Button1 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbFamPolietilene As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFamRame As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFamAcciaio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents cmbDiamMax As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDiamMin As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkPVC As CheckBox
    Friend WithEvents chkRame As CheckBox
    Friend WithEvents chkAcciaio As CheckBox
    Friend WithEvents btnArchivioTubi As Button
    Friend WithEvents btnArchivioSerie As Button
    Friend WithEvents chkColebrook As CheckBox
    Friend WithEvents chktubiUsati As CheckBox
    Friend WithEvents rb7129 As RadioButton
    Friend WithEvents rb11528 As RadioButton
    Friend WithEvents chkregpres As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
End Class
End Namespace
