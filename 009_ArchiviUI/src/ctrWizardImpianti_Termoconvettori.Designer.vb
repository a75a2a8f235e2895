<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_Termoconvettori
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
        Me.CtrWizardImpianti_Caldaia1 = New ArchiviUI.ctrWizardImpianti_Termoconvettore()
        Me.CtrWizardImpianti_CarouselGeneratori1 = New ArchiviUI.ctrWizardImpianti_CarouselGeneratori()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CtrWizardImpianti_Caldaia1
        '
        Me.CtrWizardImpianti_Caldaia1.AutoScroll = True
        Me.CtrWizardImpianti_Caldaia1.BackColor = System.Drawing.Color.White
        Me.CtrWizardImpianti_Caldaia1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrWizardImpianti_Caldaia1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrWizardImpianti_Caldaia1.Location = New System.Drawing.Point(0, 277)
        Me.CtrWizardImpianti_Caldaia1.Name = "CtrWizardImpianti_Caldaia1"
        Me.CtrWizardImpianti_Caldaia1.Size = New System.Drawing.Size(914, 304)
        Me.CtrWizardImpianti_Caldaia1.TabIndex = 7
        '
        'CtrWizardImpianti_CarouselGeneratori1
        '
        Me.CtrWizardImpianti_CarouselGeneratori1.AutoScroll = True
        Me.CtrWizardImpianti_CarouselGeneratori1.BackColor = System.Drawing.Color.White
        Me.CtrWizardImpianti_CarouselGeneratori1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrWizardImpianti_CarouselGeneratori1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrWizardImpianti_CarouselGeneratori1.Location = New System.Drawing.Point(0, 47)
        Me.CtrWizardImpianti_CarouselGeneratori1.Name = "CtrWizardImpianti_CarouselGeneratori1"
        Me.CtrWizardImpianti_CarouselGeneratori1.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.CtrWizardImpianti_CarouselGeneratori1.Size = New System.Drawing.Size(914, 230)
        Me.CtrWizardImpianti_CarouselGeneratori1.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Line1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(914, 40)
        Me.Panel2.TabIndex = 8
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 44)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(914, 3)
        Me.Line1.TabIndex = 1
        Me.Line1.Text = "Line1"
        Me.Line1.Visible = False
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 26.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(914, 47)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "TERMOCONVETTORE/STUFA A GAS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctrWizardImpianti_Termoconvettori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrWizardImpianti_Caldaia1)
        Me.Controls.Add(Me.CtrWizardImpianti_CarouselGeneratori1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_Termoconvettori"
        Me.Size = New System.Drawing.Size(914, 581)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrWizardImpianti_Caldaia1 As ctrWizardImpianti_Termoconvettore
    Friend WithEvents CtrWizardImpianti_CarouselGeneratori1 As ctrWizardImpianti_CarouselGeneratori
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label1 As Label
End Class
