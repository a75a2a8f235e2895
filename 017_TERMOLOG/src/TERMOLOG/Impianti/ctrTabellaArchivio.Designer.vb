Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTabellaArchivio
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
        Me.CtrAlberoProduttore1 = New TERMOLOG.Impianti.ctrAlberoElementi()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CtrAlberoProduttore1
        '
        Me.CtrAlberoProduttore1.BackColor = System.Drawing.Color.White
        Me.CtrAlberoProduttore1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrAlberoProduttore1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrAlberoProduttore1.Location = New System.Drawing.Point(0, 0)
        Me.CtrAlberoProduttore1.Name = "CtrAlberoProduttore1"
        Me.CtrAlberoProduttore1.Padding = New System.Windows.Forms.Padding(5)
        Me.CtrAlberoProduttore1.Size = New System.Drawing.Size(712, 428)
        Me.CtrAlberoProduttore1.Tabella = TERMOLOG.e_TABELLA.generatore
        Me.CtrAlberoProduttore1.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CtrAlberoProduttore1)
        Me.SplitContainer1.Panel2Collapsed = True
        Me.SplitContainer1.Size = New System.Drawing.Size(712, 428)
        Me.SplitContainer1.SplitterDistance = 237
        Me.SplitContainer1.TabIndex = 2
        '
        'ctrTabellaArchivio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctrTabellaArchivio"
        Me.Size = New System.Drawing.Size(712, 428)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrAlberoProduttore1 As ctrAlberoElementi
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
End Class
End Namespace
