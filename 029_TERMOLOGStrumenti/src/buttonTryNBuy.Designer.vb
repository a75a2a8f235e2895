<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class buttonTryNBuy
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnProva = New System.Windows.Forms.Button()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnProva
        '
        Me.btnProva.BackColor = System.Drawing.Color.White
        Me.btnProva.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnProva.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.btnProva.FlatAppearance.BorderSize = 2
        Me.btnProva.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.btnProva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProva.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnProva.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.btnProva.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnProva.Location = New System.Drawing.Point(0, 0)
        Me.btnProva.Margin = New System.Windows.Forms.Padding(0)
        Me.btnProva.Name = "btnProva"
        Me.btnProva.Size = New System.Drawing.Size(193, 45)
        Me.btnProva.TabIndex = 17
        Me.btnProva.Text = "PROVA GRATUITA"
        Me.btnProva.UseVisualStyleBackColor = False
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.lblNote.Location = New System.Drawing.Point(25, 45)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(132, 21)
        Me.lblNote.TabIndex = 18
        Me.lblNote.Text = "durata 30 giorni"
        '
        'buttonTryNBuy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.btnProva)
        Me.Name = "buttonTryNBuy"
        Me.Size = New System.Drawing.Size(193, 66)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents btnProva As Button
    Private WithEvents lblNote As Label
End Class
