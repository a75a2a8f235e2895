<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizardImpianti_Archetipo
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
        components = New ComponentModel.Container()
        lblTitolo = New Label()
        Line4 = New DevComponents.DotNetBar.Controls.Line()
        Line3 = New DevComponents.DotNetBar.Controls.Line()
        Line2 = New DevComponents.DotNetBar.Controls.Line()
        Line1 = New DevComponents.DotNetBar.Controls.Line()
        ToolTip1 = New ToolTip(components)
        Panel1 = New Panel()
        Panel2 = New Panel()
        ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Panel1.SuspendLayout()
        Panel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' lblTitolo
        '  
        lblTitolo.BackColor = Color.FromArgb(CByte(238), CByte(238), CByte(238))
        lblTitolo.Cursor = Cursors.Hand
        lblTitolo.Dock = DockStyle.Bottom
        lblTitolo.Font = New Font("Segoe UI", 14F, FontStyle.Regular, GraphicsUnit.Pixel)
        lblTitolo.Location = New Point(0, 76)
        lblTitolo.Name = "lblTitolo"
        lblTitolo.Size = New Size(103, 38)
        lblTitolo.TabIndex = 0
        lblTitolo.Text = "Generatore a combustione"
        lblTitolo.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Line4
        '  
        Line4.Dock = DockStyle.Right
        ' 
        ' 
        ' 
        Line4.ForeColor = Color.White
        Line4.Location = New Point(104, 0)
        Line4.Name = "Line4"
        Line4.Size = New Size(1, 116)
        Line4.TabIndex = 6
        Line4.Text = "Line4"
        Line4.VerticalLine = True
        Line4.Visible = False
        ' 
        ' Line3
        '  
        Line3.Dock = DockStyle.Left
        ' 
        ' 
        ' 
        Line3.ForeColor = Color.White
        Line3.Location = New Point(0, 0)
        Line3.Name = "Line3"
        Line3.Size = New Size(1, 116)
        Line3.TabIndex = 7
        Line3.Text = "Line3"
        Line3.VerticalLine = True
        Line3.Visible = False
        ' 
        ' Line2
        '  
        Line2.Dock = DockStyle.Bottom
        ' 
        ' 
        ' 
        Line2.ForeColor = Color.White
        Line2.Location = New Point(1, 115)
        Line2.Name = "Line2"
        Line2.Size = New Size(103, 1)
        Line2.TabIndex = 8
        Line2.Text = "Line2"
        Line2.Visible = False
        ' 
        ' Line1
        '  
        Line1.Dock = DockStyle.Top
        ' 
        ' 
        ' 
        Line1.ForeColor = Color.White
        Line1.Location = New Point(1, 0)
        Line1.Name = "Line1"
        Line1.Size = New Size(103, 1)
        Line1.TabIndex = 9
        Line1.Text = "Line1"
        Line1.Visible = False
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(Panel2)
        Panel1.Controls.Add(lblTitolo)
        Panel1.Dock = DockStyle.Fill
        Panel1.Location = New Point(1, 1)
        Panel1.Margin = New Padding(0)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(103, 114)
        Panel1.TabIndex = 10
        ' 
        ' Panel2
        ' 
        Panel2.BackColor = Color.FromArgb(CByte(238), CByte(238), CByte(238))
        Panel2.Controls.Add(ButtonX1)
        Panel2.Dock = DockStyle.Fill
        Panel2.Location = New Point(0, 0)
        Panel2.Margin = New Padding(0)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(103, 76)
        Panel2.TabIndex = 0
        ' 
        ' ButtonX1
        ' 
        ButtonX1.AccessibleRole = AccessibleRole.PushButton
        ButtonX1.BackColor = Color.FromArgb(CByte(238), CByte(238), CByte(238))
        ' 
        ' 
        ' 
        ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        ButtonX1.Cursor = Cursors.Hand
        ButtonX1.Dock = DockStyle.Fill
        ButtonX1.FocusCuesEnabled = False
        ButtonX1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        ButtonX1.Location = New Point(0, 0)
        ButtonX1.Margin = New Padding(0)
        ButtonX1.Name = "ButtonX1"
        ButtonX1.Size = New Size(103, 76)
        ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        ButtonX1.TabIndex = 1
        ' 
        ' ctrWizardImpianti_Archetipo
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.White
        Controls.Add(Panel1)
        Controls.Add(Line1)
        Controls.Add(Line2)
        Controls.Add(Line3)
        Controls.Add(Line4)
        Font = New Font("Segoe UI", 8.25F)
        Name = "ctrWizardImpianti_Archetipo"
        Size = New Size(105, 116)
        Panel1.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents lblTitolo As Label
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel2 As Panel
End Class
