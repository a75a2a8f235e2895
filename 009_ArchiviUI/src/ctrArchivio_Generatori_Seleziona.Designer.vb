<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrArchivio_Generatori_Seleziona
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
        PanelTop = New System.Windows.Forms.Panel()
        Label1 = New System.Windows.Forms.Label()
        SymbolBox1 = New ArchiviUI.ctrWizardPulsanteSimbolo()
        txtCerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        AdvTree1 = New DevComponents.AdvTree.AdvTree()
        ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        PanelTop.SuspendLayout()
        CType(AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' PanelTop
        ' 
        PanelTop.BackColor = System.Drawing.Color.FromArgb(CByte(210), CByte(210), CByte(210))
        PanelTop.Controls.Add(Label1)
        PanelTop.Controls.Add(SymbolBox1)
        PanelTop.Controls.Add(txtCerca)
        PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        PanelTop.Location = New System.Drawing.Point(0, 0)
        PanelTop.Name = "PanelTop"
        PanelTop.Size = New System.Drawing.Size(928, 60)
        PanelTop.TabIndex = 0
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New System.Drawing.Font("Segoe UI", 16F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Label1.ForeColor = System.Drawing.Color.FromArgb(CByte(131), CByte(129), CByte(129))
        Label1.Location = New System.Drawing.Point(27, 21)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(49, 21)
        Label1.TabIndex = 3
        Label1.Text = "Cerca"
        ' 
        ' SymbolBox1
        ' 
        SymbolBox1.Anchor = System.Windows.Forms.AnchorStyles.Right
        SymbolBox1.BackColor = System.Drawing.Color.White
        SymbolBox1.Location = New System.Drawing.Point(783, 22)
        SymbolBox1.Margin = New System.Windows.Forms.Padding(0)
        SymbolBox1.Name = "SymbolBox1"
        SymbolBox1.Size = New System.Drawing.Size(32, 22)
        SymbolBox1.Symbol = "59574"
        SymbolBox1.SymbolColor = System.Drawing.Color.FromArgb(CByte(190), CByte(0), CByte(0), CByte(0))
        SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        SymbolBox1.SymbolSize = 0F
        SymbolBox1.TabIndex = 2
        ' 
        ' txtCerca
        ' 
        txtCerca.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        txtCerca.Border.Class = "TextBoxBorder"
        txtCerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        txtCerca.Font = New System.Drawing.Font("Segoe UI", 16F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        txtCerca.Location = New System.Drawing.Point(82, 19)
        txtCerca.Name = "txtCerca"
        txtCerca.PreventEnterBeep = True
        txtCerca.Size = New System.Drawing.Size(734, 29)
        txtCerca.TabIndex = 1
        txtCerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        ' 
        ' AdvTree1
        ' 
        AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        AdvTree1.AllowDrop = True
        AdvTree1.BackColor = System.Drawing.SystemColors.Window
        AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        AdvTree1.Columns.Add(ColumnHeader1)
        AdvTree1.Columns.Add(ColumnHeader2)
        AdvTree1.Columns.Add(ColumnHeader3)
        AdvTree1.Columns.Add(ColumnHeader4)
        AdvTree1.Columns.Add(ColumnHeader5)
        AdvTree1.Columns.Add(ColumnHeader6)
        AdvTree1.Columns.Add(ColumnHeader7)
        AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        AdvTree1.Font = New System.Drawing.Font("Segoe UI", 10F)
        AdvTree1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        AdvTree1.Location = New System.Drawing.Point(0, 60)
        AdvTree1.Name = "AdvTree1"
        AdvTree1.NodesConnector = NodeConnector1
        AdvTree1.NodeStyle = ElementStyle1
        AdvTree1.PathSeparator = ";"
        AdvTree1.Size = New System.Drawing.Size(928, 380)
        AdvTree1.Styles.Add(ElementStyle1)
        AdvTree1.TabIndex = 1
        AdvTree1.Text = "AdvTree1"
        ' 
        ' ColumnHeader1
        ' 
        ColumnHeader1.Name = "ColumnHeader1"
        ColumnHeader1.Text = "Column"
        ColumnHeader1.Width.Absolute = 150
        ' 
        ' ColumnHeader2
        ' 
        ColumnHeader2.Name = "ColumnHeader2"
        ColumnHeader2.Text = "Column"
        ColumnHeader2.Width.Absolute = 150
        ' 
        ' ColumnHeader3
        ' 
        ColumnHeader3.Name = "ColumnHeader3"
        ColumnHeader3.Text = "Column"
        ColumnHeader3.Width.Absolute = 150
        ' 
        ' ColumnHeader4
        ' 
        ColumnHeader4.Name = "ColumnHeader4"
        ColumnHeader4.Text = "Column"
        ColumnHeader4.Width.Absolute = 150
        ' 
        ' ColumnHeader5
        ' 
        ColumnHeader5.Name = "ColumnHeader5"
        ColumnHeader5.Text = "Column"
        ColumnHeader5.Width.Absolute = 150
        ' 
        ' ColumnHeader6
        ' 
        ColumnHeader6.Name = "ColumnHeader6"
        ColumnHeader6.Text = "Column"
        ColumnHeader6.Width.Absolute = 150
        ' 
        ' ColumnHeader7
        ' 
        ColumnHeader7.Name = "ColumnHeader7"
        ColumnHeader7.Text = "Column"
        ColumnHeader7.Width.Absolute = 150
        ' 
        ' NodeConnector1
        ' 
        NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        ' 
        ' ElementStyle1
        ' 
        ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ElementStyle1.Name = "ElementStyle1"
        ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        ' 
        ' ctrArchivio_Generatori_Seleziona
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = System.Drawing.Color.White
        Controls.Add(AdvTree1)
        Controls.Add(PanelTop)
        Font = New System.Drawing.Font("Segoe UI", 8.25F)
        Name = "ctrArchivio_Generatori_Seleziona"
        Size = New System.Drawing.Size(928, 440)
        PanelTop.ResumeLayout(False)
        PanelTop.PerformLayout()
        CType(AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents PanelTop As Panel
    Friend WithEvents txtCerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents SymbolBox1 As ctrWizardPulsanteSimbolo
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader7 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Label1 As Label

End Class
