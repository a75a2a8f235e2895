<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_OCRCreaStruttura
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
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDefault = New DevComponents.DotNetBar.LabelX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkDiNuovo = New System.Windows.Forms.CheckBox()
        Me.chkInverti = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(24, 75)
        Me.txtNome.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.Size = New System.Drawing.Size(300, 29)
        Me.txtNome.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 50)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nome struttura"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 118)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tipo struttura"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.ItemHeight = 23
        Me.cmbTipo.Location = New System.Drawing.Point(24, 143)
        Me.cmbTipo.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(300, 29)
        Me.cmbTipo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipo.TabIndex = 4
        '
        'lblDescrizione
        '
        Me.lblDescrizione.AutoSize = True
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblDescrizione, 7)
        Me.lblDescrizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDescrizione.ForeColor = System.Drawing.Color.Black
        Me.lblDescrizione.Location = New System.Drawing.Point(23, 3)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(768, 24)
        Me.lblDescrizione.TabIndex = 5
        Me.lblDescrizione.Text = "Completa l’inserimento della struttura indicando il <b>nome</b>, la <b>tipologia</b" & _
    "> e il <b>verso di dispersione</b> da associare."
        Me.lblDescrizione.WordWrap = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblDefault, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDescrizione, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipo, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNome, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDisperdeVerso, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDiNuovo, 6, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.chkInverti, 5, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1133, 759)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'lblDefault
        '
        Me.lblDefault.AutoSize = True
        '
        '
        '
        Me.lblDefault.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblDefault, 7)
        Me.lblDefault.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDefault.ForeColor = System.Drawing.Color.Black
        Me.lblDefault.Location = New System.Drawing.Point(23, 199)
        Me.lblDefault.Name = "lblDefault"
        Me.lblDefault.Size = New System.Drawing.Size(751, 24)
        Me.lblDefault.TabIndex = 30
        Me.lblDefault.Text = "Completa l’inserimento della struttura indicando il nome, la tipologia e il verso " & _
    "di dispersione da associare."
        Me.lblDefault.WordWrap = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(351, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 21)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Verso"
        '
        'cmbDisperdeVerso
        '
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisperdeVerso.DropDownWidth = 250
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        Me.cmbDisperdeVerso.ItemHeight = 23
        Me.cmbDisperdeVerso.Location = New System.Drawing.Point(351, 142)
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Size = New System.Drawing.Size(296, 29)
        Me.cmbDisperdeVerso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbDisperdeVerso.TabIndex = 8
        '
        'chkDiNuovo
        '
        Me.chkDiNuovo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkDiNuovo.AutoSize = True
        Me.chkDiNuovo.Location = New System.Drawing.Point(808, 731)
        Me.chkDiNuovo.Name = "chkDiNuovo"
        Me.chkDiNuovo.Size = New System.Drawing.Size(302, 25)
        Me.chkDiNuovo.TabIndex = 7
        Me.chkDiNuovo.Text = "Al termine inserisci una nuova struttura"
        Me.chkDiNuovo.UseVisualStyleBackColor = True
        Me.chkDiNuovo.Visible = False
        '
        'chkInverti
        '
        Me.chkInverti.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkInverti.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkInverti, 2)
        Me.chkInverti.Location = New System.Drawing.Point(673, 145)
        Me.chkInverti.Name = "chkInverti"
        Me.chkInverti.Size = New System.Drawing.Size(207, 25)
        Me.chkInverti.TabIndex = 31
        Me.chkInverti.Text = "Inverti l'ordine degli strati"
        Me.chkInverti.UseVisualStyleBackColor = True
        '
        'ctrWizard_OCRCreaStruttura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Name = "ctrWizard_OCRCreaStruttura"
        Me.Size = New System.Drawing.Size(1133, 759)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkDiNuovo As System.Windows.Forms.CheckBox
    Private WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Private WithEvents cmbDisperdeVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents lblDefault As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkInverti As System.Windows.Forms.CheckBox

End Class
