<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrFoto_Pagina
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        SplitContainer1 = New SplitContainer()
        CtrFoto_Foto1 = New ctrFoto_Foto()
        CType(SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.SuspendLayout()
        SuspendLayout()
        ' 
        ' SplitContainer1
        ' 
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.Location = New Point(0, 0)
        SplitContainer1.Name = "SplitContainer1"
        SplitContainer1.Orientation = Orientation.Horizontal
        SplitContainer1.Size = New Size(770, 469)
        SplitContainer1.SplitterDistance = 221
        SplitContainer1.TabIndex = 0
        ' 
        ' CtrFoto_Foto1
        ' 
        CtrFoto_Foto1.BackColor = Color.White
        CtrFoto_Foto1.Dock = DockStyle.Fill
        CtrFoto_Foto1.Font = New Font("Segoe UI", 8.25F)
        CtrFoto_Foto1.Location = New Point(0, 0)
        CtrFoto_Foto1.Name = "CtrFoto_Foto1"
        CtrFoto_Foto1.Size = New Size(770, 469)
        CtrFoto_Foto1.TabIndex = 1
        ' 
        ' ctrFoto_Pagina
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(CtrFoto_Foto1)
        Controls.Add(SplitContainer1)
        Name = "ctrFoto_Pagina"
        Size = New Size(770, 469)
        CType(SplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents CtrFoto_Foto1 As ctrFoto_Foto
End Class
