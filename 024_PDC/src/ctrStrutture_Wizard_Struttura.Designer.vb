<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStrutture_Wizard_Struttura
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkStruttura = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CtrGrigliaMateriali1 = New ArchiviUI.Strutture.ctrGrigliaMateriali()
        Me.PanelVerso = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtS4 = New System.Windows.Forms.NumericUpDown()
        Me.cmbVerso4 = New RensaTra.Controlli.LogicalComboBox(Me.components)
        Me.txtS3 = New System.Windows.Forms.NumericUpDown()
        Me.cmbVerso3 = New RensaTra.Controlli.LogicalComboBox(Me.components)
        Me.txtS2 = New System.Windows.Forms.NumericUpDown()
        Me.cmbVerso2 = New RensaTra.Controlli.LogicalComboBox(Me.components)
        Me.txtS1 = New System.Windows.Forms.NumericUpDown()
        Me.cmbVerso1 = New RensaTra.Controlli.LogicalComboBox(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelVerso.SuspendLayout()
        CType(Me.txtS4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtS3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtS1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 340.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkStruttura, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CtrGrigliaMateriali1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelVerso, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(871, 229)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(334, 33)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(194, 121)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'chkStruttura
        '
        Me.chkStruttura.AutoSize = True
        '
        '
        '
        Me.chkStruttura.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkStruttura.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkStruttura, 3)
        Me.chkStruttura.FocusCuesEnabled = False
        Me.chkStruttura.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.chkStruttura.Location = New System.Drawing.Point(3, 3)
        Me.chkStruttura.Name = "chkStruttura"
        Me.chkStruttura.Size = New System.Drawing.Size(71, 24)
        Me.chkStruttura.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkStruttura.TabIndex = 1
        Me.chkStruttura.Text = "Nome"
        Me.chkStruttura.TextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'CtrGrigliaMateriali1
        '
        Me.CtrGrigliaMateriali1.BackColor = System.Drawing.Color.White
        Me.CtrGrigliaMateriali1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrGrigliaMateriali1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrGrigliaMateriali1.Location = New System.Drawing.Point(3, 33)
        Me.CtrGrigliaMateriali1.Name = "CtrGrigliaMateriali1"
        Me.CtrGrigliaMateriali1.Size = New System.Drawing.Size(325, 193)
        Me.CtrGrigliaMateriali1.TabIndex = 1
        '
        'PanelVerso
        '
        Me.PanelVerso.AutoSize = True
        Me.PanelVerso.Controls.Add(Me.Label4)
        Me.PanelVerso.Controls.Add(Me.Label3)
        Me.PanelVerso.Controls.Add(Me.Label2)
        Me.PanelVerso.Controls.Add(Me.Label1)
        Me.PanelVerso.Controls.Add(Me.txtS4)
        Me.PanelVerso.Controls.Add(Me.cmbVerso4)
        Me.PanelVerso.Controls.Add(Me.txtS3)
        Me.PanelVerso.Controls.Add(Me.cmbVerso3)
        Me.PanelVerso.Controls.Add(Me.txtS2)
        Me.PanelVerso.Controls.Add(Me.cmbVerso2)
        Me.PanelVerso.Controls.Add(Me.txtS1)
        Me.PanelVerso.Controls.Add(Me.cmbVerso1)
        Me.PanelVerso.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelVerso.Location = New System.Drawing.Point(531, 30)
        Me.PanelVerso.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelVerso.Name = "PanelVerso"
        Me.PanelVerso.Size = New System.Drawing.Size(340, 127)
        Me.PanelVerso.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(296, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 19)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "mm"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(296, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 19)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "mm"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(296, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 19)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "mm"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(296, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "mm"
        '
        'txtS4
        '
        Me.txtS4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtS4.Location = New System.Drawing.Point(230, 99)
        Me.txtS4.Name = "txtS4"
        Me.txtS4.Size = New System.Drawing.Size(60, 25)
        Me.txtS4.TabIndex = 9
        Me.txtS4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbVerso4
        '
        Me.cmbVerso4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVerso4.DisabledItems = Nothing
        Me.cmbVerso4.DisplayMember = "Text"
        Me.cmbVerso4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerso4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerso4.FormattingEnabled = True
        Me.cmbVerso4.ItemHeight = 19
        Me.cmbVerso4.Location = New System.Drawing.Point(14, 99)
        Me.cmbVerso4.Name = "cmbVerso4"
        Me.cmbVerso4.Size = New System.Drawing.Size(200, 25)
        Me.cmbVerso4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbVerso4.TabIndex = 8
        '
        'txtS3
        '
        Me.txtS3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtS3.Location = New System.Drawing.Point(230, 68)
        Me.txtS3.Name = "txtS3"
        Me.txtS3.Size = New System.Drawing.Size(60, 25)
        Me.txtS3.TabIndex = 7
        Me.txtS3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbVerso3
        '
        Me.cmbVerso3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVerso3.DisabledItems = Nothing
        Me.cmbVerso3.DisplayMember = "Text"
        Me.cmbVerso3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerso3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerso3.FormattingEnabled = True
        Me.cmbVerso3.ItemHeight = 19
        Me.cmbVerso3.Location = New System.Drawing.Point(14, 68)
        Me.cmbVerso3.Name = "cmbVerso3"
        Me.cmbVerso3.Size = New System.Drawing.Size(200, 25)
        Me.cmbVerso3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbVerso3.TabIndex = 6
        '
        'txtS2
        '
        Me.txtS2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtS2.Location = New System.Drawing.Point(230, 37)
        Me.txtS2.Name = "txtS2"
        Me.txtS2.Size = New System.Drawing.Size(60, 25)
        Me.txtS2.TabIndex = 5
        Me.txtS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbVerso2
        '
        Me.cmbVerso2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVerso2.DisabledItems = Nothing
        Me.cmbVerso2.DisplayMember = "Text"
        Me.cmbVerso2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerso2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerso2.FormattingEnabled = True
        Me.cmbVerso2.ItemHeight = 19
        Me.cmbVerso2.Location = New System.Drawing.Point(14, 37)
        Me.cmbVerso2.Name = "cmbVerso2"
        Me.cmbVerso2.Size = New System.Drawing.Size(200, 25)
        Me.cmbVerso2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbVerso2.TabIndex = 4
        '
        'txtS1
        '
        Me.txtS1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtS1.Location = New System.Drawing.Point(230, 6)
        Me.txtS1.Name = "txtS1"
        Me.txtS1.Size = New System.Drawing.Size(60, 25)
        Me.txtS1.TabIndex = 2
        Me.txtS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbVerso1
        '
        Me.cmbVerso1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVerso1.DisabledItems = Nothing
        Me.cmbVerso1.DisplayMember = "Text"
        Me.cmbVerso1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerso1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerso1.FormattingEnabled = True
        Me.cmbVerso1.ItemHeight = 19
        Me.cmbVerso1.Location = New System.Drawing.Point(14, 6)
        Me.cmbVerso1.Name = "cmbVerso1"
        Me.cmbVerso1.Size = New System.Drawing.Size(200, 25)
        Me.cmbVerso1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbVerso1.TabIndex = 0
        '
        'ctrStrutture_Wizard_Struttura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrStrutture_Wizard_Struttura"
        Me.Size = New System.Drawing.Size(871, 331)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelVerso.ResumeLayout(False)
        Me.PanelVerso.PerformLayout()
        CType(Me.txtS4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtS3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtS1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmbVerso1 As RensaTra.Controlli.LogicalComboBox
    Private WithEvents cmbVerso2 As RensaTra.Controlli.LogicalComboBox
    Private WithEvents cmbVerso4 As RensaTra.Controlli.LogicalComboBox
    Private WithEvents cmbVerso3 As RensaTra.Controlli.LogicalComboBox
    Friend WithEvents chkStruttura As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents CtrGrigliaMateriali1 As ArchiviUI.Strutture.ctrGrigliaMateriali
    Private WithEvents PanelVerso As System.Windows.Forms.Panel
    Private WithEvents txtS1 As System.Windows.Forms.NumericUpDown
    Private WithEvents txtS2 As System.Windows.Forms.NumericUpDown
    Private WithEvents txtS4 As System.Windows.Forms.NumericUpDown
    Private WithEvents txtS3 As System.Windows.Forms.NumericUpDown
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
