<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_Opache_Step1
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose, per pulire l'elenco dei componenti.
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
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P01_Nome_Pratica = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.TextBoxX1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.SuspendLayout()
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.BackColor = System.Drawing.Color.White
        Me.LogicalLabel1.Location = New System.Drawing.Point(48, 48)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(37, 13)
        Me.LogicalLabel1.TabIndex = 1
        Me.LogicalLabel1.Text = "Nome"
        '
        'P01_Nome_Pratica
        '
        Me.P01_Nome_Pratica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P01_Nome_Pratica.Border.Class = "TextBoxBorder"
        Me.P01_Nome_Pratica.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.P01_Nome_Pratica.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P01_Nome_Pratica.Location = New System.Drawing.Point(51, 64)
        Me.P01_Nome_Pratica.Name = "P01_Nome_Pratica"
        Me.P01_Nome_Pratica.Size = New System.Drawing.Size(491, 25)
        Me.P01_Nome_Pratica.TabIndex = 2
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.BackColor = System.Drawing.Color.White
        Me.LogicalLabel2.Location = New System.Drawing.Point(48, 132)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(92, 13)
        Me.LogicalLabel2.TabIndex = 1
        Me.LogicalLabel2.Text = "Disperde verso..."
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.BackColor = System.Drawing.Color.White
        Me.LogicalLabel3.Location = New System.Drawing.Point(48, 210)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(42, 13)
        Me.LogicalLabel3.TabIndex = 3
        Me.LogicalLabel3.Text = "Codice"
        '
        'TextBoxX1
        '
        Me.TextBoxX1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBoxX1.Border.Class = "TextBoxBorder"
        Me.TextBoxX1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TextBoxX1.Location = New System.Drawing.Point(51, 226)
        Me.TextBoxX1.Name = "TextBoxX1"
        Me.TextBoxX1.Size = New System.Drawing.Size(491, 25)
        Me.TextBoxX1.TabIndex = 4
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.BackColor = System.Drawing.Color.White
        Me.LogicalLabel4.Location = New System.Drawing.Point(105, 163)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(113, 13)
        Me.LogicalLabel4.TabIndex = 7
        Me.LogicalLabel4.Text = "Nome della struttura"
        '
        'ctrWizard_Opache_Step1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LogicalLabel4)
        Me.Controls.Add(Me.LogicalLabel3)
        Me.Controls.Add(Me.TextBoxX1)
        Me.Controls.Add(Me.LogicalLabel2)
        Me.Controls.Add(Me.LogicalLabel1)
        Me.Controls.Add(Me.P01_Nome_Pratica)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizard_Opache_Step1"
        Me.Size = New System.Drawing.Size(705, 367)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents P01_Nome_Pratica As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel

End Class
