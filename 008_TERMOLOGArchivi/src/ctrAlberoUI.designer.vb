Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAlberoUI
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
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.txtFind = New DevComponents.DotNetBar.Controls.TextBoxX()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.ExpandWidth = 5
        Me.AdvTree1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.AdvTree1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 48)
        Me.AdvTree1.MultiSelect = True
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(460, 318)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.TabIndex = 9
        Me.AdvTree1.Text = "AdvTree1"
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
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.Line1)
        Me.PanelTop.Controls.Add(Me.txtFind)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(460, 48)
        Me.PanelTop.TabIndex = 10
        Me.PanelTop.Visible = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 45)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(460, 3)
        Me.Line1.TabIndex = 3
        Me.Line1.Text = "Line1"
        '
        'txtFind
        '
        Me.txtFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFind.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtFind.Border.Class = "TextBoxBorder"
        Me.txtFind.Border.CornerDiameter = 3
        Me.txtFind.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtFind.ButtonCustom.Visible = True
        Me.txtFind.ButtonCustom2.Visible = True
        Me.txtFind.DisabledBackColor = System.Drawing.Color.White
        Me.txtFind.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtFind.ForeColor = System.Drawing.Color.Black
        Me.txtFind.Location = New System.Drawing.Point(3, 11)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.PreventEnterBeep = True
        Me.txtFind.Size = New System.Drawing.Size(454, 27)
        Me.txtFind.TabIndex = 5
        Me.txtFind.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtFind.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtFind.WatermarkText = "Digita il testo e premi INVIO per cercare"
        '
        'ctrAlberoUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.AdvTree1)
        Me.Controls.Add(Me.PanelTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrAlberoUI"
        Me.Size = New System.Drawing.Size(460, 366)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents txtFind As DevComponents.DotNetBar.Controls.TextBoxX

End Class
End Namespace
