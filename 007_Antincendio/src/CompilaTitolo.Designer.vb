<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompilaTitolo
    Inherits CompilaBase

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
        Me.components = New System.ComponentModel.Container()
        Me.lblTesto = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.SuspendLayout()
        '
        'lblTesto
        '
        Me.lblTesto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTesto.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTesto.Location = New System.Drawing.Point(0, 0)
        Me.lblTesto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTesto.Name = "lblTesto"
        Me.lblTesto.Size = New System.Drawing.Size(285, 29)
        Me.lblTesto.Style = DevComponents.DotNetBar.eDotNetBarStyle.[Default]
        Me.lblTesto.TabIndex = 1
        Me.lblTesto.Text = "Nome"
        Me.lblTesto.WordWrap = True
        '
        'CompilaTitolo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblTesto)
        Me.Name = "CompilaTitolo"
        Me.Size = New System.Drawing.Size(285, 84)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblTesto As LOGICAL_ControlliBase.Controlli.LogicalLabel

End Class
