<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFoto
    Inherits Syncfusion.WinForms.Controls.SfForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.CtrFoto_Collezione1 = New PDC.ctrFoto_Collezione()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnFoto2 = New DevComponents.DotNetBar.ButtonX()
        Me.btnRaccomanda = New DevComponents.DotNetBar.ButtonX()
        Me.btnFoto = New DevComponents.DotNetBar.ButtonX()
        Me.CtrFoto_Collezione2 = New PDC.ctrFoto_Collezione()
        Me.Panel1.SuspendLayout
        Me.SuspendLayout
        '
        'CtrFoto_Collezione1
        '
        Me.CtrFoto_Collezione1.AllowDrop = true
        Me.CtrFoto_Collezione1.BackColor = System.Drawing.Color.White
        Me.CtrFoto_Collezione1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFoto_Collezione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrFoto_Collezione1.Location = New System.Drawing.Point(49, 2)
        Me.CtrFoto_Collezione1.Name = "CtrFoto_Collezione1"
        Me.CtrFoto_Collezione1.Size = New System.Drawing.Size(1202, 831)
        Me.CtrFoto_Collezione1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(57,Byte),Integer), CType(CType(57,Byte),Integer), CType(CType(57,Byte),Integer))
        Me.Panel1.Controls.Add(Me.btnFoto2)
        Me.Panel1.Controls.Add(Me.btnRaccomanda)
        Me.Panel1.Controls.Add(Me.btnFoto)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Panel1.Size = New System.Drawing.Size(47, 831)
        Me.Panel1.TabIndex = 1
        '
        'btnFoto2
        '
        Me.btnFoto2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFoto2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFoto2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFoto2.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnFoto2.FocusCuesEnabled = false
        Me.btnFoto2.Image = My.Resources.Resources.bar_gallery
        Me.btnFoto2.Location = New System.Drawing.Point(5, 87)
        Me.btnFoto2.Name = "btnFoto2"
        Me.btnFoto2.Size = New System.Drawing.Size(42, 37)
        Me.btnFoto2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFoto2.SymbolColor = System.Drawing.Color.White
        Me.btnFoto2.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnFoto2.TabIndex = 19
        '
        'btnRaccomanda
        '
        Me.btnRaccomanda.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRaccomanda.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRaccomanda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRaccomanda.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnRaccomanda.FocusCuesEnabled = false
        Me.btnRaccomanda.Image = My.Resources.Resources.raccomandazioni
        Me.btnRaccomanda.Location = New System.Drawing.Point(5, 42)
        Me.btnRaccomanda.Name = "btnRaccomanda"
        Me.btnRaccomanda.Size = New System.Drawing.Size(42, 45)
        Me.btnRaccomanda.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRaccomanda.SymbolColor = System.Drawing.Color.White
        Me.btnRaccomanda.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRaccomanda.TabIndex = 18
        '
        'btnFoto
        '
        Me.btnFoto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFoto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnFoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFoto.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnFoto.FocusCuesEnabled = false
        Me.btnFoto.Image = My.Resources.Resources.bar_gallery
        Me.btnFoto.Location = New System.Drawing.Point(5, 5)
        Me.btnFoto.Name = "btnFoto"
        Me.btnFoto.Size = New System.Drawing.Size(42, 37)
        Me.btnFoto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFoto.SymbolColor = System.Drawing.Color.White
        Me.btnFoto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnFoto.TabIndex = 17
        '
        'CtrFoto_Collezione2
        '
        Me.CtrFoto_Collezione2.AllowDrop = true
        Me.CtrFoto_Collezione2.BackColor = System.Drawing.Color.White
        Me.CtrFoto_Collezione2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFoto_Collezione2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrFoto_Collezione2.Location = New System.Drawing.Point(49, 2)
        Me.CtrFoto_Collezione2.Name = "CtrFoto_Collezione2"
        Me.CtrFoto_Collezione2.Size = New System.Drawing.Size(1202, 831)
        Me.CtrFoto_Collezione2.TabIndex = 3
        Me.CtrFoto_Collezione2.Visible = false
        '
        'frmFoto
        '
        Me.AllowDrop = true
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1253, 835)
        Me.Controls.Add(Me.CtrFoto_Collezione1)
        Me.Controls.Add(Me.CtrFoto_Collezione2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MinimizeBox = false
        Me.Name = "frmFoto"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Style.TitleBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.Style.TitleBar.CloseButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.CloseButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(237,Byte),Integer), CType(CType(35,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.Style.TitleBar.CloseButtonHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Style.TitleBar.CloseButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(237,Byte),Integer), CType(CType(35,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.Style.TitleBar.CloseButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Style.TitleBar.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.Style.TitleBar.ForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.Height = 30
        Me.Style.TitleBar.MaximizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MaximizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(230,Byte),Integer), CType(CType(230,Byte),Integer))
        Me.Style.TitleBar.MaximizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51,Byte),Integer), CType(CType(51,Byte),Integer), CType(CType(51,Byte),Integer))
        Me.Style.TitleBar.MinimizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MinimizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(230,Byte),Integer), CType(CType(230,Byte),Integer))
        Me.Style.TitleBar.MinimizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51,Byte),Integer), CType(CType(51,Byte),Integer), CType(CType(51,Byte),Integer))
        Me.Style.TitleBar.TextHorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text = "Relazione di Bonus Smart"
        Me.Panel1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents CtrFoto_Collezione1 As ctrFoto_Collezione
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents btnFoto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRaccomanda As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFoto2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CtrFoto_Collezione2 As ctrFoto_Collezione
End Class
