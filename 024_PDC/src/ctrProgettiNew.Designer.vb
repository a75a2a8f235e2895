<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrProgettiNew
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
        Me.lblNoRecenti = New System.Windows.Forms.Label()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CtrProgetto3 = New PDC.ctrProgetto()
        Me.CtrProgetto4 = New PDC.ctrProgetto()
        Me.CtrProgetto5 = New PDC.ctrProgetto()
        Me.CtrProgetto6 = New PDC.ctrProgetto()
        Me.CtrProgetto7 = New PDC.ctrProgetto()
        Me.CtrProgetto8 = New PDC.ctrProgetto()
        Me.CtrProgetto9 = New PDC.ctrProgetto()
        Me.CtrProgetto10 = New PDC.ctrProgetto()
        Me.CtrProgetto11 = New PDC.ctrProgetto()
        Me.CtrProgetto12 = New PDC.ctrProgetto()
        Me.CtrProgetto13 = New PDC.ctrProgetto()
        Me.CtrProgetto14 = New PDC.ctrProgetto()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNoRecenti
        '
        Me.lblNoRecenti.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNoRecenti.AutoSize = True
        Me.lblNoRecenti.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Italic)
        Me.lblNoRecenti.ForeColor = System.Drawing.Color.Gray
        Me.lblNoRecenti.Location = New System.Drawing.Point(318, 259)
        Me.lblNoRecenti.Name = "lblNoRecenti"
        Me.lblNoRecenti.Size = New System.Drawing.Size(317, 32)
        Me.lblNoRecenti.TabIndex = 21
        Me.lblNoRecenti.Text = "Non ci sono progetti recenti..."
        Me.lblNoRecenti.Visible = False
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, CType(17, DevComponents.DotNetBar.eTooltipColor))
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto3)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto4)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto5)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto6)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto7)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto8)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto9)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto10)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto11)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto12)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto13)
        Me.FlowLayoutPanel1.Controls.Add(Me.CtrProgetto14)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(953, 550)
        Me.FlowLayoutPanel1.TabIndex = 25
        '
        'CtrProgetto3
        '
        Me.CtrProgetto3.BackColor = System.Drawing.Color.White
        Me.CtrProgetto3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto3.Immagine = Nothing
        Me.CtrProgetto3.Location = New System.Drawing.Point(13, 13)
        Me.CtrProgetto3.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto3.Name = "CtrProgetto3"
        Me.CtrProgetto3.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto3.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto3.TabIndex = 20
        Me.CtrProgetto3.Titolo = "Progetto"
        '
        'CtrProgetto4
        '
        Me.CtrProgetto4.BackColor = System.Drawing.Color.White
        Me.CtrProgetto4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto4.Immagine = Nothing
        Me.CtrProgetto4.Location = New System.Drawing.Point(219, 13)
        Me.CtrProgetto4.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto4.Name = "CtrProgetto4"
        Me.CtrProgetto4.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto4.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto4.TabIndex = 17
        Me.CtrProgetto4.Titolo = "Progetto"
        '
        'CtrProgetto5
        '
        Me.CtrProgetto5.BackColor = System.Drawing.Color.White
        Me.CtrProgetto5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto5.Immagine = Nothing
        Me.CtrProgetto5.Location = New System.Drawing.Point(425, 13)
        Me.CtrProgetto5.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto5.Name = "CtrProgetto5"
        Me.CtrProgetto5.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto5.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto5.TabIndex = 14
        Me.CtrProgetto5.Titolo = "Progetto"
        '
        'CtrProgetto6
        '
        Me.CtrProgetto6.BackColor = System.Drawing.Color.White
        Me.CtrProgetto6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto6.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto6.Immagine = Nothing
        Me.CtrProgetto6.Location = New System.Drawing.Point(631, 13)
        Me.CtrProgetto6.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto6.Name = "CtrProgetto6"
        Me.CtrProgetto6.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto6.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto6.TabIndex = 19
        Me.CtrProgetto6.Titolo = "Progetto"
        '
        'CtrProgetto7
        '
        Me.CtrProgetto7.BackColor = System.Drawing.Color.White
        Me.CtrProgetto7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto7.Immagine = Nothing
        Me.CtrProgetto7.Location = New System.Drawing.Point(13, 209)
        Me.CtrProgetto7.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto7.Name = "CtrProgetto7"
        Me.CtrProgetto7.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto7.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto7.TabIndex = 16
        Me.CtrProgetto7.Titolo = "Progetto"
        '
        'CtrProgetto8
        '
        Me.CtrProgetto8.BackColor = System.Drawing.Color.White
        Me.CtrProgetto8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto8.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto8.Immagine = Nothing
        Me.CtrProgetto8.Location = New System.Drawing.Point(219, 209)
        Me.CtrProgetto8.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto8.Name = "CtrProgetto8"
        Me.CtrProgetto8.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto8.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto8.TabIndex = 13
        Me.CtrProgetto8.Titolo = "Progetto"
        '
        'CtrProgetto9
        '
        Me.CtrProgetto9.BackColor = System.Drawing.Color.White
        Me.CtrProgetto9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto9.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto9.Immagine = Nothing
        Me.CtrProgetto9.Location = New System.Drawing.Point(425, 209)
        Me.CtrProgetto9.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto9.Name = "CtrProgetto9"
        Me.CtrProgetto9.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto9.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto9.TabIndex = 18
        Me.CtrProgetto9.Titolo = "Progetto"
        '
        'CtrProgetto10
        '
        Me.CtrProgetto10.BackColor = System.Drawing.Color.White
        Me.CtrProgetto10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto10.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto10.Immagine = Nothing
        Me.CtrProgetto10.Location = New System.Drawing.Point(631, 209)
        Me.CtrProgetto10.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto10.Name = "CtrProgetto10"
        Me.CtrProgetto10.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto10.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto10.TabIndex = 15
        Me.CtrProgetto10.Titolo = "Progetto"
        '
        'CtrProgetto11
        '
        Me.CtrProgetto11.BackColor = System.Drawing.Color.White
        Me.CtrProgetto11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto11.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto11.Immagine = Nothing
        Me.CtrProgetto11.Location = New System.Drawing.Point(13, 405)
        Me.CtrProgetto11.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto11.Name = "CtrProgetto11"
        Me.CtrProgetto11.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto11.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto11.TabIndex = 12
        Me.CtrProgetto11.Titolo = "Progetto"
        '
        'CtrProgetto12
        '
        Me.CtrProgetto12.BackColor = System.Drawing.Color.White
        Me.CtrProgetto12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto12.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto12.Immagine = Nothing
        Me.CtrProgetto12.Location = New System.Drawing.Point(219, 405)
        Me.CtrProgetto12.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto12.Name = "CtrProgetto12"
        Me.CtrProgetto12.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto12.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto12.TabIndex = 22
        Me.CtrProgetto12.Titolo = "Progetto"
        '
        'CtrProgetto13
        '
        Me.CtrProgetto13.BackColor = System.Drawing.Color.White
        Me.CtrProgetto13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto13.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto13.Immagine = Nothing
        Me.CtrProgetto13.Location = New System.Drawing.Point(425, 405)
        Me.CtrProgetto13.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto13.Name = "CtrProgetto13"
        Me.CtrProgetto13.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto13.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto13.TabIndex = 23
        Me.CtrProgetto13.Titolo = "Progetto"
        '
        'CtrProgetto14
        '
        Me.CtrProgetto14.BackColor = System.Drawing.Color.White
        Me.CtrProgetto14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CtrProgetto14.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgetto14.Immagine = Nothing
        Me.CtrProgetto14.Location = New System.Drawing.Point(631, 405)
        Me.CtrProgetto14.Margin = New System.Windows.Forms.Padding(8)
        Me.CtrProgetto14.Name = "CtrProgetto14"
        Me.CtrProgetto14.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrProgetto14.Size = New System.Drawing.Size(190, 180)
        Me.CtrProgetto14.TabIndex = 24
        Me.CtrProgetto14.Titolo = "Progetto"
        '
        'ctrProgettiNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblNoRecenti)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrProgettiNew"
        Me.Size = New System.Drawing.Size(953, 550)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtrProgetto12 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto13 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto14 As PDC.ctrProgetto
    Friend WithEvents lblNoRecenti As System.Windows.Forms.Label
    Friend WithEvents CtrProgetto11 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto8 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto5 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto10 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto7 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto4 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto9 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto6 As PDC.ctrProgetto
    Friend WithEvents CtrProgetto3 As PDC.ctrProgetto
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel

End Class
