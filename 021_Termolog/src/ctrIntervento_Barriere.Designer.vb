<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIntervento_Barriere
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIntervento_Barriere))
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.Label121 = New System.Windows.Forms.Label()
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
        Me.LabelX6.Size = New System.Drawing.Size(797, 33)
        Me.LabelX6.TabIndex = 578
        Me.LabelX6.Text = "Eliminazione delle barriere architettoniche"
        '
        'Label121
        '
        Me.Label121.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label121.Location = New System.Drawing.Point(15, 45)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(710, 109)
        Me.Label121.TabIndex = 577
        Me.Label121.Text = resources.GetString("Label121.Text")
        '
        'ctrIntervento_Barriere
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.LabelX6)
        Me.Controls.Add(Me.Label121)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrIntervento_Barriere"
        Me.Size = New System.Drawing.Size(797, 158)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label121 As System.Windows.Forms.Label

End Class
