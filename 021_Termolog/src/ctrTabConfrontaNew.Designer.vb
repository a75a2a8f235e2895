<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTabConfrontaNew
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
        Dim NavigationHeader1 As Syncfusion.Windows.Forms.Tools.TreeNavigator.HeaderCollection = New Syncfusion.Windows.Forms.Tools.TreeNavigator.HeaderCollection()
        Me.TreeNavigator1 = New Syncfusion.Windows.Forms.Tools.TreeNavigator()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeMenuItem2 = New Syncfusion.Windows.Forms.Tools.TreeMenuItem()
        Me.TreeMenuItem3 = New Syncfusion.Windows.Forms.Tools.TreeMenuItem()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeNavigator1
        '
        Me.TreeNavigator1.Dock = System.Windows.Forms.DockStyle.Fill
        NavigationHeader1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.TreeNavigator1.Header = NavigationHeader1
        Me.TreeNavigator1.ItemBackColor = System.Drawing.SystemColors.Control
        Me.TreeNavigator1.Location = New System.Drawing.Point(0, 0)
        Me.TreeNavigator1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TreeNavigator1.MinimumSize = New System.Drawing.Size(175, 196)
        Me.TreeNavigator1.Name = "TreeNavigator1"
        Me.TreeNavigator1.ShowHeader = False
        Me.TreeNavigator1.Size = New System.Drawing.Size(250, 649)
        Me.TreeNavigator1.TabIndex = 0
        Me.TreeNavigator1.Text = "TreeNavigator1"
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 0)
        Me.AdvTree1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(705, 649)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.TabIndex = 1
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
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeNavigator1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.AdvTree1)
        Me.SplitContainer1.Size = New System.Drawing.Size(960, 649)
        Me.SplitContainer1.SplitterDistance = 250
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 2
        '
        'TreeMenuItem2
        '
        Me.TreeMenuItem2.ItemBackColor = System.Drawing.SystemColors.Control
        Me.TreeMenuItem2.Location = New System.Drawing.Point(0, 0)
        Me.TreeMenuItem2.Name = "TreeMenuItem2"
        Me.TreeMenuItem2.Size = New System.Drawing.Size(0, 0)
        Me.TreeMenuItem2.TabIndex = 0
        '
        'TreeMenuItem3
        '
        Me.TreeMenuItem3.ItemBackColor = System.Drawing.SystemColors.Control
        Me.TreeMenuItem3.Location = New System.Drawing.Point(0, 0)
        Me.TreeMenuItem3.Name = "TreeMenuItem3"
        Me.TreeMenuItem3.Size = New System.Drawing.Size(0, 0)
        Me.TreeMenuItem3.TabIndex = 0
        '
        'ctrTabConfrontaNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ctrTabConfrontaNew"
        Me.Size = New System.Drawing.Size(960, 649)
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeNavigator1 As Syncfusion.Windows.Forms.Tools.TreeNavigator
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeMenuItem2 As Syncfusion.Windows.Forms.Tools.TreeMenuItem
    Friend WithEvents TreeMenuItem3 As Syncfusion.Windows.Forms.Tools.TreeMenuItem
End Class
