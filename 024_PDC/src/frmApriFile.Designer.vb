<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmApriFile
    Inherits Syncfusion.WinForms.Controls.SfForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CtrProgettiNew1 = New PDC.ctrProgettiNew()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnApri = New DevComponents.DotNetBar.ButtonX()
        Me.btnRefresh = New DevComponents.DotNetBar.ButtonX()
        Me.btnEliminaCrono = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.CtrProgettiNew1)
        Me.Panel1.Controls.Add(Me.Line1)
        Me.Panel1.Location = New System.Drawing.Point(-3, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(855, 417)
        Me.Panel1.TabIndex = 0
        '
        'CtrProgettiNew1
        '
        Me.CtrProgettiNew1.BackColor = System.Drawing.Color.White
        Me.CtrProgettiNew1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrProgettiNew1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrProgettiNew1.Location = New System.Drawing.Point(0, 0)
        Me.CtrProgettiNew1.Name = "CtrProgettiNew1"
        Me.CtrProgettiNew1.Size = New System.Drawing.Size(855, 407)
        Me.CtrProgettiNew1.TabIndex = 0
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 407)
        Me.Line1.Margin = New System.Windows.Forms.Padding(0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(855, 10)
        Me.Line1.TabIndex = 2
        Me.Line1.Text = "Line1"
        '
        'btnApri
        '
        Me.btnApri.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnApri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApri.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnApri.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnApri.FocusCuesEnabled = False
        Me.btnApri.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnApri.Location = New System.Drawing.Point(618, 429)
        Me.btnApri.Name = "btnApri"
        Me.btnApri.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnApri.Size = New System.Drawing.Size(226, 30)
        Me.btnApri.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnApri.TabIndex = 1
        Me.btnApri.Text = "Cerca nel tuo computer"
        '
        'btnRefresh
        '
        Me.btnRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefresh.FocusCuesEnabled = False
        Me.btnRefresh.Location = New System.Drawing.Point(5, 429)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(30, 30)
        Me.btnRefresh.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnRefresh.Symbol = "58919"
        Me.btnRefresh.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnRefresh.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRefresh.SymbolSize = 16.0!
        Me.btnRefresh.TabIndex = 5
        '
        'btnEliminaCrono
        '
        Me.btnEliminaCrono.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEliminaCrono.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEliminaCrono.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnEliminaCrono.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEliminaCrono.FocusCuesEnabled = False
        Me.btnEliminaCrono.Location = New System.Drawing.Point(40, 429)
        Me.btnEliminaCrono.Name = "btnEliminaCrono"
        Me.btnEliminaCrono.Size = New System.Drawing.Size(30, 30)
        Me.btnEliminaCrono.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnEliminaCrono.Symbol = "59528"
        Me.btnEliminaCrono.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEliminaCrono.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnEliminaCrono.SymbolSize = 16.0!
        Me.btnEliminaCrono.TabIndex = 6
        '
        'frmApriFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(849, 488)
        Me.Controls.Add(Me.btnEliminaCrono)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnApri)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmApriFile"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Style.TitleBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Style.TitleBar.CloseButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.CloseButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Style.TitleBar.ForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.Height = 30
        Me.Style.TitleBar.MaximizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MaximizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MaximizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MinimizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.TextHorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text = "Apri file"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnApri As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CtrProgettiNew1 As ctrProgettiNew
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnRefresh As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnEliminaCrono As DevComponents.DotNetBar.ButtonX
End Class
