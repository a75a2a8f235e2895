Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFabbisognoElettrico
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        Me.PanelCopertura = New System.Windows.Forms.Panel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.txtCopertura = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.chkVerificaPercentuale = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.SuperTooltip2 = New DevComponents.DotNetBar.SuperTooltip
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCopertura.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 32)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.AdvTree1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelCopertura)
        Me.SplitContainer1.Size = New System.Drawing.Size(802, 439)
        Me.SplitContainer1.SplitterDistance = 534
        Me.SplitContainer1.TabIndex = 0
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 0)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(534, 439)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.TabIndex = 0
        Me.AdvTree1.Text = "AdvTree1"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.StretchToFill = True
        Me.ColumnHeader1.Text = "Mese"
        Me.ColumnHeader1.Width.Absolute = 260
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "Fabbisogno [kWh]"
        Me.ColumnHeader2.Width.Absolute = 110
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "Copertura [%]"
        Me.ColumnHeader3.Width.Absolute = 90
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelCopertura
        '
        Me.PanelCopertura.BackColor = System.Drawing.Color.White
        Me.PanelCopertura.Controls.Add(Me.LinkLabel1)
        Me.PanelCopertura.Controls.Add(Me.txtCopertura)
        Me.PanelCopertura.Controls.Add(Me.Label2)
        Me.PanelCopertura.Controls.Add(Me.Label3)
        Me.PanelCopertura.Controls.Add(Me.Label1)
        Me.PanelCopertura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCopertura.Location = New System.Drawing.Point(0, 0)
        Me.PanelCopertura.Name = "PanelCopertura"
        Me.PanelCopertura.Size = New System.Drawing.Size(264, 439)
        Me.PanelCopertura.TabIndex = 1
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(107, 59)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(145, 19)
        Me.LinkLabel1.TabIndex = 5
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Imponi per tutti i mesi"
        '
        'txtCopertura
        '
        Me.txtCopertura.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCopertura.Border.Class = "TextBoxBorder"
        Me.txtCopertura.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCopertura.DisabledBackColor = System.Drawing.Color.White
        Me.txtCopertura.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCopertura.ForeColor = System.Drawing.Color.Black
        Me.txtCopertura.Location = New System.Drawing.Point(111, 31)
        Me.txtCopertura.Name = "txtCopertura"
        Me.txtCopertura.PreventEnterBeep = True
        Me.txtCopertura.Size = New System.Drawing.Size(46, 25)
        Me.txtCopertura.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(163, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "%"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label3.Location = New System.Drawing.Point(189, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(449, 19)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Percentuale di copertura del fabbisogno elettrico a carico del pannello"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(34, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 19)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Copertura"
        '
        'Panel7
        '
        Me.Panel7.AutoSize = True
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.chkVerificaPercentuale)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(802, 32)
        Me.Panel7.TabIndex = 6
        '
        'chkVerificaPercentuale
        '
        Me.chkVerificaPercentuale.AutoSize = True
        '
        '
        '
        Me.chkVerificaPercentuale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVerificaPercentuale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkVerificaPercentuale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkVerificaPercentuale.Location = New System.Drawing.Point(12, 6)
        Me.chkVerificaPercentuale.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.chkVerificaPercentuale.Name = "chkVerificaPercentuale"
        Me.chkVerificaPercentuale.Size = New System.Drawing.Size(331, 20)
        Me.chkVerificaPercentuale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkVerificaPercentuale.TabIndex = 18
        Me.chkVerificaPercentuale.Text = "Effettua la verifica della copertura del carico elettrico"
        '
        'SuperTooltip2
        '
        Me.SuperTooltip2.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("47i467i", "467i467", "8", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor))
        Me.SuperTooltip2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'ctrFabbisognoElettrico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel7)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrFabbisognoElettrico"
        Me.Size = New System.Drawing.Size(802, 471)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCopertura.ResumeLayout(False)
        Me.PanelCopertura.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents PanelCopertura As System.Windows.Forms.Panel
    Friend WithEvents txtCopertura As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents chkVerificaPercentuale As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents SuperTooltip2 As DevComponents.DotNetBar.SuperTooltip
End Class
End Namespace
