Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmContatore
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    'Non modificarla usando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.txtPressione = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbGas = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtVmax = New System.Windows.Forms.TextBox()
        Me.rb11528 = New System.Windows.Forms.RadioButton()
        Me.rb7129 = New System.Windows.Forms.RadioButton()
        Me.chkregpres = New System.Windows.Forms.CheckBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(250, 216)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 8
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
        'txtPressione
        '
        Me.txtPressione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtPressione.Location = New System.Drawing.Point(262, 132)
        Me.txtPressione.Name = "txtPressione"
        Me.txtPressione.Size = New System.Drawing.Size(88, 25)
        Me.txtPressione.TabIndex = 3
        Me.txtPressione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 19)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNome.Location = New System.Drawing.Point(12, 38)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(382, 25)
        Me.txtNome.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(12, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 19)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Pressione di erogazione del gas [mbar]"
        '
        'cmbGas
        '
        Me.cmbGas.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGas.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbGas.ForeColor = System.Drawing.Color.Black
        Me.cmbGas.FormattingEnabled = True
        Me.cmbGas.ItemHeight = 19
        Me.cmbGas.Location = New System.Drawing.Point(12, 93)
        Me.cmbGas.Name = "cmbGas"
        Me.cmbGas.Size = New System.Drawing.Size(338, 25)
        Me.cmbGas.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 19)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Gas"
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Button1.Location = New System.Drawing.Point(356, 93)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(38, 25)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(12, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(198, 19)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Velocità massima nei tubi [m/s]"
        '
        'txtVmax
        '
        Me.txtVmax.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtVmax.Location = New System.Drawing.Point(262, 171)
        Me.txtVmax.Name = "txtVmax"
        Me.txtVmax.Size = New System.Drawing.Size(88, 25)
        Me.txtVmax.TabIndex = 4
        Me.txtVmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rb11528
        '
        Me.rb11528.AutoSize = True
        Me.rb11528.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.rb11528.Location = New System.Drawing.Point(16, 232)
        Me.rb11528.Name = "rb11528"
        Me.rb11528.Size = New System.Drawing.Size(197, 23)
        Me.rb11528.TabIndex = 6
        Me.rb11528.TabStop = True
        Me.rb11528.Text = "Calcola secondo UNI 11528"
        Me.rb11528.UseVisualStyleBackColor = True
        Me.rb11528.Visible = False
        '
        'rb7129
        '
        Me.rb7129.AutoSize = True
        Me.rb7129.Checked = True
        Me.rb7129.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.rb7129.Location = New System.Drawing.Point(16, 204)
        Me.rb7129.Name = "rb7129"
        Me.rb7129.Size = New System.Drawing.Size(189, 23)
        Me.rb7129.TabIndex = 5
        Me.rb7129.TabStop = True
        Me.rb7129.Text = "Calcola secondo UNI 7129"
        Me.rb7129.UseVisualStyleBackColor = True
        Me.rb7129.Visible = False
        '
        'chkregpres
        '
        Me.chkregpres.AutoSize = True
        Me.chkregpres.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkregpres.Location = New System.Drawing.Point(16, 264)
        Me.chkregpres.Name = "chkregpres"
        Me.chkregpres.Size = New System.Drawing.Size(399, 23)
        Me.chkregpres.TabIndex = 7
        Me.chkregpres.Text = "E' presente un regolatore di pressione a monte del contatore"
        Me.chkregpres.UseVisualStyleBackColor = True
        Me.chkregpres.Visible = False
        '
        'frmContatore
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(408, 257)
        Me.Controls.Add(Me.txtVmax)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbGas)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPressione)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkregpres)
        Me.Controls.Add(Me.rb11528)
        Me.Controls.Add(Me.rb7129)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContatore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contatore"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents txtPressione As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbGas As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents txtVmax As TextBox
    Friend WithEvents rb11528 As RadioButton
    Friend WithEvents rb7129 As RadioButton
    Friend WithEvents chkregpres As CheckBox
End Class
End Namespace
