<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLinkH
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
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnNuovaCaldaia = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SymbolBox1
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.SymbolBox1.Location = New System.Drawing.Point(0, 0)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(23, 29)
        Me.SymbolBox1.Symbol = "59538"
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SymbolBox1.TabIndex = 0
        Me.SymbolBox1.Text = "SymbolBox1"
        Me.SymbolBox1.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(1, 5)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(58, 19)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Archivio"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(23, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(62, 29)
        Me.Panel1.TabIndex = 2
        Me.Panel1.Visible = False
        '
        'btnNuovaCaldaia
        '
        Me.btnNuovaCaldaia.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovaCaldaia.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnNuovaCaldaia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovaCaldaia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNuovaCaldaia.FocusCuesEnabled = False
        Me.btnNuovaCaldaia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnNuovaCaldaia.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnNuovaCaldaia.Location = New System.Drawing.Point(85, 0)
        Me.btnNuovaCaldaia.Name = "btnNuovaCaldaia"
        Me.btnNuovaCaldaia.Size = New System.Drawing.Size(61, 29)
        Me.btnNuovaCaldaia.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnNuovaCaldaia.TabIndex = 3
        Me.btnNuovaCaldaia.Tag = "Caldaie"
        Me.btnNuovaCaldaia.Text = "⛊ Caldaie"
        Me.btnNuovaCaldaia.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ctrLinkH
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnNuovaCaldaia)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SymbolBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrLinkH"
        Me.Size = New System.Drawing.Size(146, 29)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnNuovaCaldaia As DevComponents.DotNetBar.ButtonX

End Class
