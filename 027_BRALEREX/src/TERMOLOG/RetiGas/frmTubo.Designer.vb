Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTubo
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
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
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
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkAutoLen = New System.Windows.Forms.CheckBox()
        Me.txtLunghezza = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtdZ = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnK = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtK = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTipoPosa = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(322, 476)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 18
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Location = New System.Drawing.Point(403, 476)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnulla.TabIndex = 19
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'chktubiUsati
        '
        Me.chktubiUsati.AutoSize = True
        Me.chktubiUsati.Enabled = False
        Me.chktubiUsati.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chktubiUsati.Location = New System.Drawing.Point(27, 436)
        Me.chktubiUsati.Name = "chktubiUsati"
        Me.chktubiUsati.Size = New System.Drawing.Size(194, 23)
        Me.chktubiUsati.TabIndex = 17
        Me.chktubiUsati.Text = "Utilizza scabrezza tubi usati"
        Me.chktubiUsati.UseVisualStyleBackColor = True
        '
        'btnArchivioSerie
        '
        Me.btnArchivioSerie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioSerie.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnArchivioSerie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnArchivioSerie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivioSerie.Location = New System.Drawing.Point(131, 314)
        Me.btnArchivioSerie.Name = "btnArchivioSerie"
        Me.btnArchivioSerie.Size = New System.Drawing.Size(124, 26)
        Me.btnArchivioSerie.TabIndex = 13
        Me.btnArchivioSerie.Text = "Archivio Serie"
        Me.btnArchivioSerie.UseVisualStyleBackColor = True
        '
        'btnArchivioTubi
        '
        Me.btnArchivioTubi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArchivioTubi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnArchivioTubi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnArchivioTubi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivioTubi.Location = New System.Drawing.Point(326, 314)
        Me.btnArchivioTubi.Name = "btnArchivioTubi"
        Me.btnArchivioTubi.Size = New System.Drawing.Size(124, 26)
        Me.btnArchivioTubi.TabIndex = 14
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
        Me.cmbFamPolietilene.Location = New System.Drawing.Point(131, 283)
        Me.cmbFamPolietilene.Name = "cmbFamPolietilene"
        Me.cmbFamPolietilene.Size = New System.Drawing.Size(317, 25)
        Me.cmbFamPolietilene.TabIndex = 12
        '
        'cmbFamRame
        '
        Me.cmbFamRame.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFamRame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamRame.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbFamRame.ForeColor = System.Drawing.Color.Black
        Me.cmbFamRame.FormattingEnabled = True
        Me.cmbFamRame.ItemHeight = 19
        Me.cmbFamRame.Location = New System.Drawing.Point(130, 252)
        Me.cmbFamRame.Name = "cmbFamRame"
        Me.cmbFamRame.Size = New System.Drawing.Size(317, 25)
        Me.cmbFamRame.TabIndex = 10
        '
        'cmbFamAcciaio
        '
        Me.cmbFamAcciaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFamAcciaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamAcciaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbFamAcciaio.ForeColor = System.Drawing.Color.Black
        Me.cmbFamAcciaio.FormattingEnabled = True
        Me.cmbFamAcciaio.ItemHeight = 19
        Me.cmbFamAcciaio.Location = New System.Drawing.Point(130, 221)
        Me.cmbFamAcciaio.Name = "cmbFamAcciaio"
        Me.cmbFamAcciaio.Size = New System.Drawing.Size(317, 25)
        Me.cmbFamAcciaio.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(127, 199)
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
        Me.cmbDiamMax.Location = New System.Drawing.Point(257, 389)
        Me.cmbDiamMax.Name = "cmbDiamMax"
        Me.cmbDiamMax.Size = New System.Drawing.Size(190, 25)
        Me.cmbDiamMax.TabIndex = 16
        '
        'cmbDiamMin
        '
        Me.cmbDiamMin.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiamMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiamMin.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDiamMin.ForeColor = System.Drawing.Color.Black
        Me.cmbDiamMin.FormattingEnabled = True
        Me.cmbDiamMin.ItemHeight = 19
        Me.cmbDiamMin.Location = New System.Drawing.Point(24, 389)
        Me.cmbDiamMin.Name = "cmbDiamMin"
        Me.cmbDiamMin.Size = New System.Drawing.Size(190, 25)
        Me.cmbDiamMin.TabIndex = 15
        '
        'chkPVC
        '
        Me.chkPVC.AutoSize = True
        Me.chkPVC.Checked = True
        Me.chkPVC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPVC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkPVC.Location = New System.Drawing.Point(27, 285)
        Me.chkPVC.Name = "chkPVC"
        Me.chkPVC.Size = New System.Drawing.Size(89, 23)
        Me.chkPVC.TabIndex = 11
        Me.chkPVC.Text = "Polietilene"
        Me.chkPVC.UseVisualStyleBackColor = True
        '
        'chkRame
        '
        Me.chkRame.AutoSize = True
        Me.chkRame.Checked = True
        Me.chkRame.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRame.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRame.Location = New System.Drawing.Point(27, 254)
        Me.chkRame.Name = "chkRame"
        Me.chkRame.Size = New System.Drawing.Size(62, 23)
        Me.chkRame.TabIndex = 9
        Me.chkRame.Text = "Rame"
        Me.chkRame.UseVisualStyleBackColor = True
        '
        'chkAcciaio
        '
        Me.chkAcciaio.AutoSize = True
        Me.chkAcciaio.Checked = True
        Me.chkAcciaio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAcciaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAcciaio.Location = New System.Drawing.Point(27, 223)
        Me.chkAcciaio.Name = "chkAcciaio"
        Me.chkAcciaio.Size = New System.Drawing.Size(70, 23)
        Me.chkAcciaio.TabIndex = 7
        Me.chkAcciaio.Text = "Acciaio"
        Me.chkAcciaio.UseVisualStyleBackColor = True
        '
        'txtNome
        '
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNome.Location = New System.Drawing.Point(24, 37)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(443, 25)
        Me.txtNome.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(24, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 19)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Nome"
        '
        'chkAutoLen
        '
        Me.chkAutoLen.AutoSize = True
        Me.chkAutoLen.Checked = True
        Me.chkAutoLen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoLen.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAutoLen.Location = New System.Drawing.Point(373, 70)
        Me.chkAutoLen.Name = "chkAutoLen"
        Me.chkAutoLen.Size = New System.Drawing.Size(98, 23)
        Me.chkAutoLen.TabIndex = 2
        Me.chkAutoLen.Text = "Automatica"
        Me.chkAutoLen.UseVisualStyleBackColor = True
        '
        'txtLunghezza
        '
        Me.txtLunghezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLunghezza.Location = New System.Drawing.Point(274, 69)
        Me.txtLunghezza.Name = "txtLunghezza"
        Me.txtLunghezza.ReadOnly = True
        Me.txtLunghezza.Size = New System.Drawing.Size(93, 25)
        Me.txtLunghezza.TabIndex = 1
        Me.txtLunghezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(24, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 19)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Lunghezza  [m]"
        '
        'txtdZ
        '
        Me.txtdZ.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtdZ.Location = New System.Drawing.Point(274, 100)
        Me.txtdZ.Name = "txtdZ"
        Me.txtdZ.Size = New System.Drawing.Size(93, 25)
        Me.txtdZ.TabIndex = 3
        Me.txtdZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(24, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 19)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "dZ  [m] (positiva se sale)"
        '
        'btnK
        '
        Me.btnK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnK.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnK.Location = New System.Drawing.Point(373, 132)
        Me.btnK.Name = "btnK"
        Me.btnK.Size = New System.Drawing.Size(34, 23)
        Me.btnK.TabIndex = 5
        Me.btnK.Text = "..."
        Me.btnK.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(24, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(215, 19)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Parametro k (perdite concentrate)"
        '
        'txtK
        '
        Me.txtK.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtK.Location = New System.Drawing.Point(274, 131)
        Me.txtK.Name = "txtK"
        Me.txtK.Size = New System.Drawing.Size(93, 25)
        Me.txtK.TabIndex = 4
        Me.txtK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.Location = New System.Drawing.Point(24, 165)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 19)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "Tipo di posa"
        '
        'txtTipoPosa
        '
        Me.txtTipoPosa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTipoPosa.Location = New System.Drawing.Point(130, 162)
        Me.txtTipoPosa.Name = "txtTipoPosa"
        Me.txtTipoPosa.Size = New System.Drawing.Size(337, 25)
        Me.txtTipoPosa.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(254, 367)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 19)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "Ø nominale massimo [mm]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(24, 367)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(166, 19)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Ø nominale minimo [mm]"
        '
        'frmTubo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnAnnulla
        Me.ClientSize = New System.Drawing.Size(490, 545)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chktubiUsati)
        Me.Controls.Add(Me.txtTipoPosa)
        Me.Controls.Add(Me.btnArchivioSerie)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btnArchivioTubi)
        Me.Controls.Add(Me.btnK)
        Me.Controls.Add(Me.cmbFamPolietilene)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbFamRame)
        Me.Controls.Add(Me.txtK)
        Me.Controls.Add(Me.cmbFamAcciaio)
        Me.Controls.Add(Me.txtdZ)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbDiamMax)
        Me.Controls.Add(Me.chkAutoLen)
        Me.Controls.Add(Me.cmbDiamMin)
        Me.Controls.Add(Me.txtLunghezza)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.chkPVC)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkRame)
        Me.Controls.Add(Me.chkAcciaio)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "frmTubo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dati del tubo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents chkPVC As System.Windows.Forms.CheckBox
    Friend WithEvents chkRame As System.Windows.Forms.CheckBox
    Friend WithEvents chkAcciaio As System.Windows.Forms.CheckBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkAutoLen As System.Windows.Forms.CheckBox
    Friend WithEvents txtLunghezza As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtdZ As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtK As System.Windows.Forms.TextBox
    Friend WithEvents cmbFamPolietilene As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFamRame As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFamAcciaio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnArchivioSerie As Button
    Friend WithEvents btnArchivioTubi As Button
    Friend WithEvents chktubiUsati As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtTipoPosa As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cmbDiamMax As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDiamMin As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
End Namespace
