<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIntervento_Valvole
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
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbCaratteristicheRegolazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoRegolazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX3.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX3.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX3.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.LabelX3.Location = New System.Drawing.Point(0, 0)
        Me.LabelX3.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.PaddingLeft = 20
        Me.LabelX3.Size = New System.Drawing.Size(580, 33)
        Me.LabelX3.TabIndex = 570
        Me.LabelX3.Text = "Installazione di valvole termostatiche"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(18, 86)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(97, 19)
        Me.Label20.TabIndex = 569
        Me.Label20.Text = "Caratteristiche"
        '
        'cmbCaratteristicheRegolazione
        '
        Me.cmbCaratteristicheRegolazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCaratteristicheRegolazione.DisplayMember = "Text"
        Me.cmbCaratteristicheRegolazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCaratteristicheRegolazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCaratteristicheRegolazione.ForeColor = System.Drawing.Color.Black
        Me.cmbCaratteristicheRegolazione.FormattingEnabled = True
        Me.cmbCaratteristicheRegolazione.ItemHeight = 19
        Me.cmbCaratteristicheRegolazione.Location = New System.Drawing.Point(148, 83)
        Me.cmbCaratteristicheRegolazione.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbCaratteristicheRegolazione.Name = "cmbCaratteristicheRegolazione"
        Me.cmbCaratteristicheRegolazione.Size = New System.Drawing.Size(382, 25)
        Me.cmbCaratteristicheRegolazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbCaratteristicheRegolazione.TabIndex = 1
        '
        'cmbTipoRegolazione
        '
        Me.cmbTipoRegolazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoRegolazione.DisplayMember = "Text"
        Me.cmbTipoRegolazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoRegolazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoRegolazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoRegolazione.FormattingEnabled = True
        Me.cmbTipoRegolazione.ItemHeight = 19
        Me.cmbTipoRegolazione.Location = New System.Drawing.Point(148, 47)
        Me.cmbTipoRegolazione.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbTipoRegolazione.Name = "cmbTipoRegolazione"
        Me.cmbTipoRegolazione.Size = New System.Drawing.Size(382, 25)
        Me.cmbTipoRegolazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbTipoRegolazione.TabIndex = 0
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(18, 50)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(124, 19)
        Me.Label21.TabIndex = 568
        Me.Label21.Text = "Tipo di regolazione"
        '
        'ctrIntervento_Valvole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LabelX3)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.cmbCaratteristicheRegolazione)
        Me.Controls.Add(Me.cmbTipoRegolazione)
        Me.Controls.Add(Me.Label21)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrIntervento_Valvole"
        Me.Size = New System.Drawing.Size(580, 131)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Public WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbCaratteristicheRegolazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoRegolazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label21 As System.Windows.Forms.Label

End Class
