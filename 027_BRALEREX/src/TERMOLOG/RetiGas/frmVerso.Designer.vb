Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerso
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
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLunghezza = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtK = New System.Windows.Forms.TextBox()
        Me.txtdZ = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnK = New System.Windows.Forms.Button()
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
        Me.txtTipoPosa = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(315, 442)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 16
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Location = New System.Drawing.Point(396, 442)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnulla.TabIndex = 17
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'txtNome
        '
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNome.Location = New System.Drawing.Point(21, 40)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(424, 25)
        Me.txtNome.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(17, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 19)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Nome"
        '
        'txtLunghezza
        '
        Me.txtLunghezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLunghezza.Location = New System.Drawing.Point(240, 71)
        Me.txtLunghezza.Name = "txtLunghezza"
        Me.txtLunghezza.Size = New System.Drawing.Size(131, 25)
        Me.txtLunghezza.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(19, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 19)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Lunghezza  [m]"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(19, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(215, 19)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Parametro k (perdite concentrate)"
        '
        'txtK
        '
        Me.txtK.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtK.Location = New System.Drawing.Point(240, 133)
        Me.txtK.Name = "txtK"
        Me.txtK.Size = New System.Drawing.Size(131, 25)
        Me.txtK.TabIndex = 3
        '
        'txtdZ
        '
        Me.txtdZ.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtdZ.Location = New System.Drawing.Point(240, 102)
        Me.txtdZ.Name = "txtdZ"
        Me.txtdZ.Size = New System.Drawing.Size(131, 25)
        Me.txtdZ.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(19, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(182, 19)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "dZ  [m] (positiva verso l'alto)"
        '
        'btnK
        '
        Me.btnK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnK.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnK.Location = New System.Drawing.Point(377, 134)
        Me.btnK.Name = "btnK"
        Me.btnK.Size = New System.Drawing.Size(34, 23)
        Me.btnK.TabIndex = 4
        Me.btnK.Text = "..."
        Me.btnK.UseVisualStyleBackColor = True
        '
        'btnArchivioSerie
        '
        Me.btnArchivioSerie.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnArchivioSerie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnArchivioSerie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivioSerie.Location = New System.Drawing.Point(120, 319)
        Me.btnArchivioSerie.Name = "btnArchivioSerie"
        Me.btnArchivioSerie.Size = New System.Drawing.Size(130, 26)
        Me.btnArchivioSerie.TabIndex = 12
        Me.btnArchivioSerie.Text = "Archivio Serie"
        Me.btnArchivioSerie.UseVisualStyleBackColor = True
        '
        'btnArchivioTubi
        '
        Me.btnArchivioTubi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnArchivioTubi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnArchivioTubi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivioTubi.Location = New System.Drawing.Point(307, 319)
        Me.btnArchivioTubi.Name = "btnArchivioTubi"
        Me.btnArchivioTubi.Size = New System.Drawing.Size(138, 26)
        Me.btnArchivioTubi.TabIndex = 13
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
        Me.cmbFamPolietilene.Location = New System.Drawing.Point(120, 288)
        Me.cmbFamPolietilene.Name = "cmbFamPolietilene"
        Me.cmbFamPolietilene.Size = New System.Drawing.Size(325, 25)
        Me.cmbFamPolietilene.TabIndex = 11
        '
        'cmbFamRame
        '
        Me.cmbFamRame.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFamRame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamRame.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbFamRame.ForeColor = System.Drawing.Color.Black
        Me.cmbFamRame.FormattingEnabled = True
        Me.cmbFamRame.ItemHeight = 19
        Me.cmbFamRame.Location = New System.Drawing.Point(120, 257)
        Me.cmbFamRame.Name = "cmbFamRame"
        Me.cmbFamRame.Size = New System.Drawing.Size(325, 25)
        Me.cmbFamRame.TabIndex = 9
        '
        'cmbFamAcciaio
        '
        Me.cmbFamAcciaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFamAcciaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamAcciaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbFamAcciaio.ForeColor = System.Drawing.Color.Black
        Me.cmbFamAcciaio.FormattingEnabled = True
        Me.cmbFamAcciaio.ItemHeight = 19
        Me.cmbFamAcciaio.Location = New System.Drawing.Point(120, 226)
        Me.cmbFamAcciaio.Name = "cmbFamAcciaio"
        Me.cmbFamAcciaio.Size = New System.Drawing.Size(325, 25)
        Me.cmbFamAcciaio.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(116, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 19)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Famiglia"
        '
        'cmbDiamMax
        '
        Me.cmbDiamMax.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiamMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiamMax.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDiamMax.ForeColor = System.Drawing.Color.Black
        Me.cmbDiamMax.FormattingEnabled = True
        Me.cmbDiamMax.ItemHeight = 19
        Me.cmbDiamMax.Location = New System.Drawing.Point(255, 390)
        Me.cmbDiamMax.Name = "cmbDiamMax"
        Me.cmbDiamMax.Size = New System.Drawing.Size(190, 25)
        Me.cmbDiamMax.TabIndex = 15
        '
        'cmbDiamMin
        '
        Me.cmbDiamMin.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiamMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiamMin.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDiamMin.ForeColor = System.Drawing.Color.Black
        Me.cmbDiamMin.FormattingEnabled = True
        Me.cmbDiamMin.ItemHeight = 19
        Me.cmbDiamMin.Location = New System.Drawing.Point(19, 390)
        Me.cmbDiamMin.Name = "cmbDiamMin"
        Me.cmbDiamMin.Size = New System.Drawing.Size(190, 25)
        Me.cmbDiamMin.TabIndex = 14
        '
        'chkPVC
        '
        Me.chkPVC.AutoSize = True
        Me.chkPVC.Checked = True
        Me.chkPVC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPVC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkPVC.Location = New System.Drawing.Point(23, 290)
        Me.chkPVC.Name = "chkPVC"
        Me.chkPVC.Size = New System.Drawing.Size(89, 23)
        Me.chkPVC.TabIndex = 10
        Me.chkPVC.Text = "Polietilene"
        Me.chkPVC.UseVisualStyleBackColor = True
        '
        'chkRame
        '
        Me.chkRame.AutoSize = True
        Me.chkRame.Checked = True
        Me.chkRame.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRame.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRame.Location = New System.Drawing.Point(23, 259)
        Me.chkRame.Name = "chkRame"
        Me.chkRame.Size = New System.Drawing.Size(62, 23)
        Me.chkRame.TabIndex = 8
        Me.chkRame.Text = "Rame"
        Me.chkRame.UseVisualStyleBackColor = True
        '
        'chkAcciaio
        '
        Me.chkAcciaio.AutoSize = True
        Me.chkAcciaio.Checked = True
        Me.chkAcciaio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAcciaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAcciaio.Location = New System.Drawing.Point(23, 228)
        Me.chkAcciaio.Name = "chkAcciaio"
        Me.chkAcciaio.Size = New System.Drawing.Size(70, 23)
        Me.chkAcciaio.TabIndex = 6
        Me.chkAcciaio.Text = "Acciaio"
        Me.chkAcciaio.UseVisualStyleBackColor = True
        '
        'txtTipoPosa
        '
        Me.txtTipoPosa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTipoPosa.Location = New System.Drawing.Point(120, 164)
        Me.txtTipoPosa.Name = "txtTipoPosa"
        Me.txtTipoPosa.Size = New System.Drawing.Size(325, 25)
        Me.txtTipoPosa.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.Location = New System.Drawing.Point(19, 164)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 19)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Tipo di posa"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(249, 368)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 19)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Ø nominale massimo [mm]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(19, 368)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(166, 19)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Ø nominale minimo [mm]"
        '
        'frmVerso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnAnnulla
        Me.ClientSize = New System.Drawing.Size(483, 477)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtTipoPosa)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btnArchivioSerie)
        Me.Controls.Add(Me.btnArchivioTubi)
        Me.Controls.Add(Me.btnK)
        Me.Controls.Add(Me.cmbFamPolietilene)
        Me.Controls.Add(Me.txtdZ)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbFamRame)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtK)
        Me.Controls.Add(Me.cmbFamAcciaio)
        Me.Controls.Add(Me.txtLunghezza)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbDiamMax)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbDiamMin)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.chkPVC)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkRame)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.chkAcciaio)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "frmVerso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dati del collegamento"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLunghezza As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtK As System.Windows.Forms.TextBox
    Friend WithEvents txtdZ As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents btnArchivioSerie As System.Windows.Forms.Button
    Friend WithEvents btnArchivioTubi As System.Windows.Forms.Button
    Friend WithEvents cmbFamPolietilene As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFamRame As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFamAcciaio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbDiamMax As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDiamMin As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkPVC As System.Windows.Forms.CheckBox
    Friend WithEvents chkRame As System.Windows.Forms.CheckBox
    Friend WithEvents chkAcciaio As System.Windows.Forms.CheckBox
    Friend WithEvents txtTipoPosa As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
End Namespace
