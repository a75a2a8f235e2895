<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIntervento_Colonnine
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIntervento_Colonnine))
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUI = New System.Windows.Forms.NumericUpDown()
        Me.lblUItip = New System.Windows.Forms.Label()
        CType(Me.txtUI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX6.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX6.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX6.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.LabelX6.Location = New System.Drawing.Point(0, 0)
        Me.LabelX6.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.PaddingLeft = 20
        Me.LabelX6.SingleLineColor = System.Drawing.Color.Cornsilk
        Me.LabelX6.Size = New System.Drawing.Size(800, 33)
        Me.LabelX6.TabIndex = 578
        Me.LabelX6.Text = "Installazione di colonnine di ricarica"
        '
        'Label121
        '
        Me.Label121.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label121.Location = New System.Drawing.Point(15, 45)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(782, 162)
        Me.Label121.TabIndex = 577
        Me.Label121.Text = resources.GetString("Label121.Text")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(15, 209)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(239, 19)
        Me.Label1.TabIndex = 579
        Me.Label1.Text = "Unità immobiliari presenti nell'edificio:"
        '
        'lblUI
        '
        Me.lblUI.AutoSize = True
        Me.lblUI.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUI.Location = New System.Drawing.Point(260, 209)
        Me.lblUI.Name = "lblUI"
        Me.lblUI.Size = New System.Drawing.Size(17, 19)
        Me.lblUI.TabIndex = 580
        Me.lblUI.Text = "1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(15, 237)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(193, 19)
        Me.Label2.TabIndex = 581
        Me.Label2.Text = "Colonnine di ricarica installate:"
        '
        'txtUI
        '
        Me.txtUI.Location = New System.Drawing.Point(217, 235)
        Me.txtUI.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtUI.Name = "txtUI"
        Me.txtUI.Size = New System.Drawing.Size(60, 25)
        Me.txtUI.TabIndex = 582
        Me.txtUI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUI.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblUItip
        '
        Me.lblUItip.AutoSize = True
        Me.lblUItip.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUItip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUItip.Location = New System.Drawing.Point(283, 237)
        Me.lblUItip.Name = "lblUItip"
        Me.lblUItip.Size = New System.Drawing.Size(177, 17)
        Me.lblUItip.TabIndex = 583
        Me.lblUItip.Text = "Incentivabili max {0} colonnine"
        '
        'ctrIntervento_Colonnine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.lblUItip)
        Me.Controls.Add(Me.txtUI)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblUI)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelX6)
        Me.Controls.Add(Me.Label121)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrIntervento_Colonnine"
        Me.Size = New System.Drawing.Size(800, 268)
        CType(Me.txtUI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblUI As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtUI As NumericUpDown
    Friend WithEvents lblUItip As Label
End Class
