Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStagione_Risultati
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStagione_Risultati))
        Me.gridConsumi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdvConsumi = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdvSpese = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.gridSpese = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPageAdvInvo = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.gridInvo = New Syncfusion.Windows.Forms.Grid.GridControl()
        CType(Me.gridConsumi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdvConsumi.SuspendLayout()
        Me.TabPageAdvSpese.SuspendLayout()
        CType(Me.gridSpese, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdvInvo.SuspendLayout()
        CType(Me.gridInvo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridConsumi
        '
        resources.ApplyResources(Me.gridConsumi, "gridConsumi")
        Me.gridConsumi.Name = "gridConsumi"
        Me.gridConsumi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeData
        Me.gridConsumi.ShowDisabledGridAsGray = True
        Me.gridConsumi.SmartSizeBox = False
        Me.gridConsumi.UseRightToLeftCompatibleTextBox = True
        '
        'TabControlAdv1
        '
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(642, 370)
        Me.TabControlAdv1.BorderVisible = True
        Me.TabControlAdv1.BorderWidth = 1
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdvConsumi)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdvSpese)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdvInvo)
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        '
        'TabPageAdvConsumi
        '
        Me.TabPageAdvConsumi.Controls.Add(Me.gridConsumi)
        Me.TabPageAdvConsumi.Image = Nothing
        Me.TabPageAdvConsumi.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvConsumi, "TabPageAdvConsumi")
        Me.TabPageAdvConsumi.Name = "TabPageAdvConsumi"
        Me.TabPageAdvConsumi.ShowCloseButton = True
        Me.TabPageAdvConsumi.ThemesEnabled = False
        '
        'TabPageAdvSpese
        '
        Me.TabPageAdvSpese.Controls.Add(Me.gridSpese)
        Me.TabPageAdvSpese.Image = Nothing
        Me.TabPageAdvSpese.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvSpese, "TabPageAdvSpese")
        Me.TabPageAdvSpese.Name = "TabPageAdvSpese"
        Me.TabPageAdvSpese.ShowCloseButton = True
        Me.TabPageAdvSpese.ThemesEnabled = False
        '
        'gridSpese
        '
        resources.ApplyResources(Me.gridSpese, "gridSpese")
        Me.gridSpese.Name = "gridSpese"
        Me.gridSpese.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeData
        Me.gridSpese.ShowDisabledGridAsGray = True
        Me.gridSpese.SmartSizeBox = False
        Me.gridSpese.UseRightToLeftCompatibleTextBox = True
        '
        'TabPageAdvInvo
        '
        Me.TabPageAdvInvo.Controls.Add(Me.gridInvo)
        Me.TabPageAdvInvo.Image = Nothing
        Me.TabPageAdvInvo.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvInvo, "TabPageAdvInvo")
        Me.TabPageAdvInvo.Name = "TabPageAdvInvo"
        Me.TabPageAdvInvo.ShowCloseButton = True
        Me.TabPageAdvInvo.ThemesEnabled = False
        '
        'gridInvo
        '
        resources.ApplyResources(Me.gridInvo, "gridInvo")
        Me.gridInvo.Name = "gridInvo"
        Me.gridInvo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeData
        Me.gridInvo.ShowDisabledGridAsGray = True
        Me.gridInvo.SmartSizeBox = False
        Me.gridInvo.UseRightToLeftCompatibleTextBox = True
        '
        'ctrStagione_Risultati
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Name = "ctrStagione_Risultati"
        CType(Me.gridConsumi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdvConsumi.ResumeLayout(False)
        Me.TabPageAdvSpese.ResumeLayout(False)
        CType(Me.gridSpese, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdvInvo.ResumeLayout(False)
        CType(Me.gridInvo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gridConsumi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdvConsumi As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdvSpese As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents gridSpese As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents TabPageAdvInvo As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents gridInvo As Syncfusion.Windows.Forms.Grid.GridControl

End Class

End Namespace
