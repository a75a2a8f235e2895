<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStileStampa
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
        Me.btnStile1 = New DevComponents.DotNetBar.ButtonX()
        Me.btnStile2 = New DevComponents.DotNetBar.ButtonX()
        Me.btnStile3 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnStile1
        '
        Me.btnStile1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStile1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnStile1.FocusCuesEnabled = False
        Me.btnStile1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnStile1.Location = New System.Drawing.Point(12, 42)
        Me.btnStile1.Name = "btnStile1"
        Me.btnStile1.Size = New System.Drawing.Size(168, 50)
        Me.btnStile1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnStile1.TabIndex = 9
        Me.btnStile1.Text = "Stile: verde TERMOLOG"
        Me.btnStile1.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnStile2
        '
        Me.btnStile2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStile2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnStile2.FocusCuesEnabled = False
        Me.btnStile2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnStile2.Location = New System.Drawing.Point(12, 98)
        Me.btnStile2.Name = "btnStile2"
        Me.btnStile2.Size = New System.Drawing.Size(168, 50)
        Me.btnStile2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnStile2.TabIndex = 10
        Me.btnStile2.Text = "Stile: Nero consegna"
        Me.btnStile2.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'btnStile3
        '
        Me.btnStile3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnStile3.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnStile3.FocusCuesEnabled = False
        Me.btnStile3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnStile3.Location = New System.Drawing.Point(12, 154)
        Me.btnStile3.Name = "btnStile3"
        Me.btnStile3.Size = New System.Drawing.Size(168, 50)
        Me.btnStile3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnStile3.TabIndex = 11
        Me.btnStile3.Text = "Stile: Rosso Arvento"
        Me.btnStile3.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonX3.Location = New System.Drawing.Point(440, 224)
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Size = New System.Drawing.Size(80, 27)
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX3.TabIndex = 13
        Me.ButtonX3.Text = "&OK"
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonX4.Location = New System.Drawing.Point(526, 224)
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Size = New System.Drawing.Size(80, 27)
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX4.TabIndex = 14
        Me.ButtonX4.Text = "&Annulla"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(9, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(355, 19)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Scegli lo stile che preferisci per produrre i tuoi documenti"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(186, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(418, 19)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Font: Segoe UI 10, verde, grassetto. Tabelle Font: Segoe UI 9, verde"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(186, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(406, 19)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Font: Segoe UI 10, nero, grassetto. Tabelle Font: Segoe UI 9, nero"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(186, 170)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(416, 19)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Font: Segoe UI 10, rosso, grassetto. Tabelle Font: Segoe UI 9, rosso"
        '
        'frmStileStampa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(618, 263)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnStile3)
        Me.Controls.Add(Me.btnStile1)
        Me.Controls.Add(Me.btnStile2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonX4)
        Me.Controls.Add(Me.ButtonX3)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStileStampa"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stile di stampa"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnStile1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnStile2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnStile3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
