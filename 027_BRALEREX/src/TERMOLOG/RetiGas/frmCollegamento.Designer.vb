Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCollegamento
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtLivInf = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtK = New System.Windows.Forms.TextBox
        Me.txtLivSup = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnK = New System.Windows.Forms.Button
        Me.btnArchivioSerie = New System.Windows.Forms.Button
        Me.btnArchivioTubi = New System.Windows.Forms.Button
        Me.cmbFamPolietilene = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbFamRame = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbFamAcciaio = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbDiamMax = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbDiamMin = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkPVC = New System.Windows.Forms.CheckBox
        Me.chkRame = New System.Windows.Forms.CheckBox
        Me.chkAcciaio = New System.Windows.Forms.CheckBox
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(315, 422)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 12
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
        'txtLivInf
        '
        Me.txtLivInf.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLivInf.Location = New System.Drawing.Point(243, 100)
        Me.txtLivInf.Name = "txtLivInf"
        Me.txtLivInf.Size = New System.Drawing.Size(202, 25)
        Me.txtLivInf.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(22, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(168, 19)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Quota livello inferiore  [m]"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(22, 134)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(215, 19)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Parametro k (perdite concentrate)"
        '
        'txtK
        '
        Me.txtK.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtK.Location = New System.Drawing.Point(243, 131)
        Me.txtK.Name = "txtK"
        Me.txtK.Size = New System.Drawing.Size(162, 25)
        Me.txtK.TabIndex = 3
        '
        'txtLivSup
        '
        Me.txtLivSup.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtLivSup.Location = New System.Drawing.Point(243, 69)
        Me.txtLivSup.Name = "txtLivSup"
        Me.txtLivSup.Size = New System.Drawing.Size(202, 25)
        Me.txtLivSup.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(22, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(171, 19)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Quota livello superiore [m]"
        '
        'txtNome
        '
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNome.Location = New System.Drawing.Point(22, 38)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(423, 25)
        Me.txtNome.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(22, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 19)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Nome"
        '
        'btnK
        '
        Me.btnK.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnK.Location = New System.Drawing.Point(411, 130)
        Me.btnK.Name = "btnK"
        Me.btnK.Size = New System.Drawing.Size(34, 25)
        Me.btnK.TabIndex = 4
        Me.btnK.Text = "..."
        Me.btnK.UseVisualStyleBackColor = True
        '
        'btnArchivioSerie
        '
        Me.btnArchivioSerie.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivioSerie.Location = New System.Drawing.Point(22, 300)
        Me.btnArchivioSerie.Name = "btnArchivioSerie"
        Me.btnArchivioSerie.Size = New System.Drawing.Size(133, 27)
        Me.btnArchivioSerie.TabIndex = 8
        Me.btnArchivioSerie.Text = "Archivio Serie"
        Me.btnArchivioSerie.UseVisualStyleBackColor = True
        '
        'btnArchivioTubi
        '
        Me.btnArchivioTubi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnArchivioTubi.Location = New System.Drawing.Point(161, 300)
        Me.btnArchivioTubi.Name = "btnArchivioTubi"
        Me.btnArchivioTubi.Size = New System.Drawing.Size(133, 27)
        Me.btnArchivioTubi.TabIndex = 9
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
        Me.cmbFamPolietilene.Location = New System.Drawing.Point(128, 248)
        Me.cmbFamPolietilene.Name = "cmbFamPolietilene"
        Me.cmbFamPolietilene.Size = New System.Drawing.Size(317, 25)
        Me.cmbFamPolietilene.TabIndex = 7
        '
        'cmbFamRame
        '
        Me.cmbFamRame.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFamRame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamRame.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbFamRame.ForeColor = System.Drawing.Color.Black
        Me.cmbFamRame.FormattingEnabled = True
        Me.cmbFamRame.ItemHeight = 19
        Me.cmbFamRame.Location = New System.Drawing.Point(128, 217)
        Me.cmbFamRame.Name = "cmbFamRame"
        Me.cmbFamRame.Size = New System.Drawing.Size(317, 25)
        Me.cmbFamRame.TabIndex = 6
        '
        'cmbFamAcciaio
        '
        Me.cmbFamAcciaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFamAcciaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFamAcciaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbFamAcciaio.ForeColor = System.Drawing.Color.Black
        Me.cmbFamAcciaio.FormattingEnabled = True
        Me.cmbFamAcciaio.ItemHeight = 19
        Me.cmbFamAcciaio.Location = New System.Drawing.Point(128, 186)
        Me.cmbFamAcciaio.Name = "cmbFamAcciaio"
        Me.cmbFamAcciaio.Size = New System.Drawing.Size(317, 25)
        Me.cmbFamAcciaio.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(128, 164)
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
        Me.cmbDiamMax.Location = New System.Drawing.Point(255, 369)
        Me.cmbDiamMax.Name = "cmbDiamMax"
        Me.cmbDiamMax.Size = New System.Drawing.Size(190, 25)
        Me.cmbDiamMax.TabIndex = 11
        '
        'cmbDiamMin
        '
        Me.cmbDiamMin.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDiamMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiamMin.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbDiamMin.ForeColor = System.Drawing.Color.Black
        Me.cmbDiamMin.FormattingEnabled = True
        Me.cmbDiamMin.ItemHeight = 19
        Me.cmbDiamMin.Location = New System.Drawing.Point(22, 369)
        Me.cmbDiamMin.Name = "cmbDiamMin"
        Me.cmbDiamMin.Size = New System.Drawing.Size(190, 25)
        Me.cmbDiamMin.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(252, 347)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 19)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Ø nominale massimo [mm]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(22, 347)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(166, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Ø nominale minimo [mm]"
        '
        'chkPVC
        '
        Me.chkPVC.AutoSize = True
        Me.chkPVC.Checked = True
        Me.chkPVC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPVC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkPVC.Location = New System.Drawing.Point(22, 249)
        Me.chkPVC.Name = "chkPVC"
        Me.chkPVC.Size = New System.Drawing.Size(89, 23)
        Me.chkPVC.TabIndex = 8
        Me.chkPVC.Text = "Polietilene"
        Me.chkPVC.UseVisualStyleBackColor = True
        '
        'chkRame
        '
        Me.chkRame.AutoSize = True
        Me.chkRame.Checked = True
        Me.chkRame.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRame.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRame.Location = New System.Drawing.Point(22, 218)
        Me.chkRame.Name = "chkRame"
        Me.chkRame.Size = New System.Drawing.Size(62, 23)
        Me.chkRame.TabIndex = 6
        Me.chkRame.Text = "Rame"
        Me.chkRame.UseVisualStyleBackColor = True
        '
        'chkAcciaio
        '
        Me.chkAcciaio.AutoSize = True
        Me.chkAcciaio.Checked = True
        Me.chkAcciaio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAcciaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAcciaio.Location = New System.Drawing.Point(22, 187)
        Me.chkAcciaio.Name = "chkAcciaio"
        Me.chkAcciaio.Size = New System.Drawing.Size(70, 23)
        Me.chkAcciaio.TabIndex = 4
        Me.chkAcciaio.Text = "Acciaio"
        Me.chkAcciaio.UseVisualStyleBackColor = True
        '
        'frmCollegamento
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(473, 463)
        Me.Controls.Add(Me.cmbDiamMax)
        Me.Controls.Add(Me.btnArchivioSerie)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbDiamMin)
        Me.Controls.Add(Me.btnArchivioTubi)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnK)
        Me.Controls.Add(Me.cmbFamPolietilene)
        Me.Controls.Add(Me.txtLivInf)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbFamRame)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtK)
        Me.Controls.Add(Me.chkPVC)
        Me.Controls.Add(Me.cmbFamAcciaio)
        Me.Controls.Add(Me.txtLivSup)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.chkRame)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkAcciaio)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCollegamento"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Collegamento interpiano"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtLivInf As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtK As System.Windows.Forms.TextBox
    Friend WithEvents txtLivSup As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents btnArchivioSerie As System.Windows.Forms.Button
    Friend WithEvents btnArchivioTubi As System.Windows.Forms.Button
    Friend WithEvents cmbFamPolietilene As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFamRame As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFamAcciaio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbDiamMax As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbDiamMin As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents chkPVC As System.Windows.Forms.CheckBox
    Friend WithEvents chkRame As System.Windows.Forms.CheckBox
    Friend WithEvents chkAcciaio As System.Windows.Forms.CheckBox
End Class
End Namespace
