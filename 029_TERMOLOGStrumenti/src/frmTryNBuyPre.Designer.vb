<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTryNBuyPre
    Inherits System.Windows.Forms.Form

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
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.lblModulo = New System.Windows.Forms.Label()
        Me.lblMessaggi = New System.Windows.Forms.Label()
        Me.PanelControlli = New System.Windows.Forms.Panel()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.Line1.Location = New System.Drawing.Point(0, 49)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(502, 3)
        Me.Line1.TabIndex = 19
        Me.Line1.Text = "Line1"
        Me.Line1.Thickness = 3
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.btnClose)
        Me.PanelTop.Controls.Add(Me.Line1)
        Me.PanelTop.Controls.Add(Me.lblModulo)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(1, 1)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(502, 52)
        Me.PanelTop.TabIndex = 20
        Me.PanelTop.Visible = False
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnClose.Location = New System.Drawing.Point(473, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(16, 20)
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnClose.Symbol = ""
        Me.btnClose.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnClose.TabIndex = 20
        '
        'lblModulo
        '
        Me.lblModulo.AutoSize = True
        Me.lblModulo.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblModulo.ForeColor = System.Drawing.Color.Black
        Me.lblModulo.Location = New System.Drawing.Point(20, 9)
        Me.lblModulo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblModulo.Name = "lblModulo"
        Me.lblModulo.Size = New System.Drawing.Size(132, 32)
        Me.lblModulo.TabIndex = 17
        Me.lblModulo.Text = "Modulo {0}"
        '
        'lblMessaggi
        '
        Me.lblMessaggi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMessaggi.Font = New System.Drawing.Font("Segoe UI", 17.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblMessaggi.ForeColor = System.Drawing.Color.Black
        Me.lblMessaggi.Location = New System.Drawing.Point(1, 1)
        Me.lblMessaggi.Name = "lblMessaggi"
        Me.lblMessaggi.Size = New System.Drawing.Size(502, 538)
        Me.lblMessaggi.TabIndex = 25
        Me.lblMessaggi.Text = "Attendere..."
        Me.lblMessaggi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelControlli
        '
        Me.PanelControlli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControlli.Location = New System.Drawing.Point(1, 53)
        Me.PanelControlli.Name = "PanelControlli"
        Me.PanelControlli.Size = New System.Drawing.Size(502, 486)
        Me.PanelControlli.TabIndex = 26
        Me.PanelControlli.Visible = False
        '
        'frmTryNBuyPre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(504, 540)
        Me.Controls.Add(Me.PanelControlli)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.lblMessaggi)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTryNBuyPre"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prova o acquista"
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblMessaggi As System.Windows.Forms.Label
    Friend WithEvents PanelControlli As System.Windows.Forms.Panel
    Private WithEvents PanelTop As System.Windows.Forms.Panel
    Private WithEvents lblModulo As System.Windows.Forms.Label
End Class
