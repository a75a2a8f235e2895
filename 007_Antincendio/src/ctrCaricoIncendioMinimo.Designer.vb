<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCaricoIncendioMinimo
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
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbControlloIV = New Antincendio.CompilaCombo()
        Me.cmbControlloIII = New Antincendio.CompilaCombo()
        Me.txtSuperficie = New Antincendio.CompilaNumero()
        Me.cmbClasse = New Antincendio.CompilaCombo()
        Me.chkGestioneSicurezza = New Antincendio.CompilaCheckBox()
        Me.chkControlloFumi = New Antincendio.CompilaCheckBox()
        Me.chkAllarme = New Antincendio.CompilaCheckBox()
        Me.chkOperatività = New Antincendio.CompilaCheckBox()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 3
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tbl.Controls.Add(Me.cmbControlloIV, 1, 3)
        Me.tbl.Controls.Add(Me.cmbControlloIII, 1, 2)
        Me.tbl.Controls.Add(Me.txtSuperficie, 1, 0)
        Me.tbl.Controls.Add(Me.cmbClasse, 1, 1)
        Me.tbl.Controls.Add(Me.chkGestioneSicurezza, 1, 4)
        Me.tbl.Controls.Add(Me.chkControlloFumi, 1, 5)
        Me.tbl.Controls.Add(Me.chkAllarme, 1, 6)
        Me.tbl.Controls.Add(Me.chkOperatività, 1, 7)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 8
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.Size = New System.Drawing.Size(719, 350)
        Me.tbl.TabIndex = 0
        '
        'cmbControlloIV
        '
        Me.cmbControlloIV.AutoSize = True
        Me.cmbControlloIV.BackColor = System.Drawing.Color.White
        Me.cmbControlloIV.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbControlloIV.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.cmbControlloIV.ForeColor = System.Drawing.Color.Black
        Me.cmbControlloIV.Location = New System.Drawing.Point(41, 116)
        Me.cmbControlloIV.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.cmbControlloIV.Name = "cmbControlloIV"
        Me.cmbControlloIV.Size = New System.Drawing.Size(635, 29)
        Me.cmbControlloIV.TabIndex = 3
        '
        'cmbControlloIII
        '
        Me.cmbControlloIII.AutoSize = True
        Me.cmbControlloIII.BackColor = System.Drawing.Color.White
        Me.cmbControlloIII.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbControlloIII.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.cmbControlloIII.ForeColor = System.Drawing.Color.Black
        Me.cmbControlloIII.Location = New System.Drawing.Point(41, 77)
        Me.cmbControlloIII.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.cmbControlloIII.Name = "cmbControlloIII"
        Me.cmbControlloIII.Size = New System.Drawing.Size(635, 29)
        Me.cmbControlloIII.TabIndex = 2
        '
        'txtSuperficie
        '
        Me.txtSuperficie.AutoSize = True
        Me.txtSuperficie.BackColor = System.Drawing.Color.White
        Me.txtSuperficie.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSuperficie.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.txtSuperficie.ForeColor = System.Drawing.Color.Black
        Me.txtSuperficie.Location = New System.Drawing.Point(41, 5)
        Me.txtSuperficie.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtSuperficie.Name = "txtSuperficie"
        Me.txtSuperficie.Size = New System.Drawing.Size(635, 23)
        Me.txtSuperficie.TabIndex = 0
        '
        'cmbClasse
        '
        Me.cmbClasse.AutoSize = True
        Me.cmbClasse.BackColor = System.Drawing.Color.White
        Me.cmbClasse.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbClasse.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.cmbClasse.ForeColor = System.Drawing.Color.Black
        Me.cmbClasse.Location = New System.Drawing.Point(41, 38)
        Me.cmbClasse.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.cmbClasse.Name = "cmbClasse"
        Me.cmbClasse.Size = New System.Drawing.Size(635, 29)
        Me.cmbClasse.TabIndex = 1
        '
        'chkGestioneSicurezza
        '
        Me.chkGestioneSicurezza.AutoSize = True
        Me.chkGestioneSicurezza.BackColor = System.Drawing.Color.White
        Me.chkGestioneSicurezza.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkGestioneSicurezza.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.chkGestioneSicurezza.ForeColor = System.Drawing.Color.Black
        Me.chkGestioneSicurezza.Location = New System.Drawing.Point(41, 155)
        Me.chkGestioneSicurezza.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.chkGestioneSicurezza.Name = "chkGestioneSicurezza"
        Me.chkGestioneSicurezza.Size = New System.Drawing.Size(635, 40)
        Me.chkGestioneSicurezza.TabIndex = 4
        '
        'chkControlloFumi
        '
        Me.chkControlloFumi.AutoSize = True
        Me.chkControlloFumi.BackColor = System.Drawing.Color.White
        Me.chkControlloFumi.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkControlloFumi.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.chkControlloFumi.ForeColor = System.Drawing.Color.Black
        Me.chkControlloFumi.Location = New System.Drawing.Point(41, 205)
        Me.chkControlloFumi.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.chkControlloFumi.Name = "chkControlloFumi"
        Me.chkControlloFumi.Size = New System.Drawing.Size(635, 40)
        Me.chkControlloFumi.TabIndex = 5
        '
        'chkAllarme
        '
        Me.chkAllarme.AutoSize = True
        Me.chkAllarme.BackColor = System.Drawing.Color.White
        Me.chkAllarme.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAllarme.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.chkAllarme.ForeColor = System.Drawing.Color.Black
        Me.chkAllarme.Location = New System.Drawing.Point(41, 255)
        Me.chkAllarme.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.chkAllarme.Name = "chkAllarme"
        Me.chkAllarme.Size = New System.Drawing.Size(635, 40)
        Me.chkAllarme.TabIndex = 6
        '
        'chkOperatività
        '
        Me.chkOperatività.AutoSize = True
        Me.chkOperatività.BackColor = System.Drawing.Color.White
        Me.chkOperatività.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkOperatività.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.chkOperatività.ForeColor = System.Drawing.Color.Black
        Me.chkOperatività.Location = New System.Drawing.Point(41, 305)
        Me.chkOperatività.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.chkOperatività.Name = "chkOperatività"
        Me.chkOperatività.Size = New System.Drawing.Size(635, 40)
        Me.chkOperatività.TabIndex = 7
        '
        'ctrCaricoIncendioMinimo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrCaricoIncendioMinimo"
        Me.Size = New System.Drawing.Size(719, 570)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents cmbControlloIV As CompilaCombo
    Private WithEvents cmbControlloIII As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero
    Private WithEvents cmbClasse As CompilaCombo
    Private WithEvents chkGestioneSicurezza As CompilaCheckBox
    Private WithEvents chkControlloFumi As CompilaCheckBox
    Private WithEvents chkAllarme As CompilaCheckBox
    Private WithEvents chkOperatività As CompilaCheckBox
End Class
