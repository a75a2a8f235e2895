<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Balcone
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
        Me.PanelBalcone = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CtrView_Opaca1 = New TERMOLOG.Archivi.ctrView_Opaca()
        Me.cmbStratiSolaio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbBalcone = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtLBalcone = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkMnesola = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelBalcone.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.txtLBalcone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelBalcone
        '
        Me.PanelBalcone.BackColor = System.Drawing.Color.White
        Me.PanelBalcone.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelBalcone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBalcone.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelBalcone.Location = New System.Drawing.Point(0, 0)
        Me.PanelBalcone.Name = "PanelBalcone"
        Me.PanelBalcone.Size = New System.Drawing.Size(941, 570)
        Me.PanelBalcone.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbStratiSolaio, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbBalcone, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLBalcone, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label23, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkMnesola, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(24, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(900, 493)
        Me.TableLayoutPanel1.TabIndex = 32
        '
        'Panel2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel2, 3)
        Me.Panel2.Controls.Add(Me.CtrView_Opaca1)
        Me.Panel2.Location = New System.Drawing.Point(3, 157)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(874, 266)
        Me.Panel2.TabIndex = 33
        '
        'CtrView_Opaca1
        '
        Me.CtrView_Opaca1.BackColor = System.Drawing.Color.White
        Me.CtrView_Opaca1.cmbStrutture = Nothing
        Me.CtrView_Opaca1.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtrView_Opaca1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrView_Opaca1.Inverti = False
        Me.CtrView_Opaca1.Location = New System.Drawing.Point(0, 0)
        Me.CtrView_Opaca1.Modificato = False
        Me.CtrView_Opaca1.Name = "CtrView_Opaca1"
        Me.CtrView_Opaca1.Selezionabile = False
        Me.CtrView_Opaca1.Size = New System.Drawing.Size(358, 266)
        Me.CtrView_Opaca1.Strato = 0
        Me.CtrView_Opaca1.StrutturaDaDisegnare = Nothing
        Me.CtrView_Opaca1.TabIndex = 3
        '
        'cmbStratiSolaio
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbStratiSolaio, 2)
        Me.cmbStratiSolaio.DisplayMember = "Text"
        Me.cmbStratiSolaio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbStratiSolaio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStratiSolaio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStratiSolaio.ForeColor = System.Drawing.Color.Black
        Me.cmbStratiSolaio.FormattingEnabled = True
        Me.cmbStratiSolaio.ItemHeight = 19
        Me.cmbStratiSolaio.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem8, Me.ComboItem9})
        Me.cmbStratiSolaio.Location = New System.Drawing.Point(83, 67)
        Me.cmbStratiSolaio.Name = "cmbStratiSolaio"
        Me.cmbStratiSolaio.Size = New System.Drawing.Size(814, 25)
        Me.cmbStratiSolaio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbStratiSolaio.TabIndex = 1
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "Spessore"
        '
        'ComboItem8
        '
        Me.ComboItem8.Text = "Rialzata"
        '
        'ComboItem9
        '
        Me.ComboItem9.Text = "Ribassata"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(3, 37)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 19)
        Me.Label21.TabIndex = 26
        Me.Label21.Text = "Struttura"
        '
        'cmbBalcone
        '
        Me.cmbBalcone.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbBalcone.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbBalcone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbBalcone.ButtonDropDown.Visible = True
        Me.cmbBalcone.Columns.Add(Me.ColumnHeader1)
        Me.cmbBalcone.Columns.Add(Me.ColumnHeader2)
        Me.cmbBalcone.Columns.Add(Me.ColumnHeader3)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbBalcone, 2)
        Me.cmbBalcone.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbBalcone.GridRowLines = True
        Me.cmbBalcone.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cmbBalcone.Location = New System.Drawing.Point(83, 33)
        Me.cmbBalcone.Name = "cmbBalcone"
        Me.cmbBalcone.Size = New System.Drawing.Size(814, 28)
        Me.cmbBalcone.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbBalcone.TabIndex = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "Column"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Column"
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Column"
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label22.AutoSize = True
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(3, 129)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(74, 19)
        Me.Label22.TabIndex = 29
        Me.Label22.Text = "Lunghezza"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLBalcone
        '
        Me.txtLBalcone.BeforeTouchSize = New System.Drawing.Size(70, 25)
        Me.txtLBalcone.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLBalcone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLBalcone.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLBalcone.Location = New System.Drawing.Point(83, 126)
        Me.txtLBalcone.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtLBalcone.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLBalcone.Name = "txtLBalcone"
        Me.txtLBalcone.Size = New System.Drawing.Size(70, 25)
        Me.txtLBalcone.TabIndex = 2
        Me.txtLBalcone.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLBalcone.ThemeName = "Metro"
        Me.txtLBalcone.Value = New Decimal(New Integer() {150, 0, 0, 0})
        Me.txtLBalcone.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 19)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Allinea a"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(83, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 6)
        Me.Label2.Size = New System.Drawing.Size(332, 28)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Allinea il balcone allo strato di materiale del solaio"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label23.AutoSize = True
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(159, 129)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(27, 19)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "cm"
        '
        'chkMnesola
        '
        Me.chkMnesola.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkMnesola.AutoSize = True
        '
        '
        '
        Me.chkMnesola.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkMnesola, 3)
        Me.chkMnesola.Location = New System.Drawing.Point(3, 4)
        Me.chkMnesola.Margin = New System.Windows.Forms.Padding(3, 4, 3, 6)
        Me.chkMnesola.Name = "chkMnesola"
        Me.chkMnesola.Size = New System.Drawing.Size(274, 20)
        Me.chkMnesola.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkMnesola.TabIndex = 34
        Me.chkMnesola.Text = "Nel ponte termico è presente una mensola"
        '
        'ctrWizard_Balcone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelBalcone)
        Me.Name = "ctrWizard_Balcone"
        Me.Size = New System.Drawing.Size(941, 570)
        Me.PanelBalcone.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.txtLBalcone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelBalcone As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtLBalcone As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents cmbBalcone As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbStratiSolaio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkMnesola As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CtrView_Opaca1 As TERMOLOG.Archivi.ctrView_Opaca

End Class
