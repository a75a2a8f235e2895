Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.lblNomeModulo = New System.Windows.Forms.Label()
        Me.PicOrologio = New System.Windows.Forms.PictureBox()
        Me.lblModulo = New System.Windows.Forms.Label()
        CType(Me.PicOrologio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNomeModulo
        '
        resources.ApplyResources(Me.lblNomeModulo, "lblNomeModulo")
        Me.lblNomeModulo.ForeColor = System.Drawing.Color.Black
        Me.lblNomeModulo.Name = "lblNomeModulo"
        '
        'PicOrologio
        '
        resources.ApplyResources(Me.PicOrologio, "PicOrologio")
        Me.PicOrologio.Name = "PicOrologio"
        Me.PicOrologio.TabStop = False
        '
        'lblModulo
        '
        resources.ApplyResources(Me.lblModulo, "lblModulo")
        Me.lblModulo.ForeColor = System.Drawing.Color.Black
        Me.lblModulo.Name = "lblModulo"
        '
        'frmSplash
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNomeModulo)
        Me.Controls.Add(Me.PicOrologio)
        Me.Controls.Add(Me.lblModulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.ShowInTaskbar = False
        Me.TransparencyKey = System.Drawing.Color.Red
        CType(Me.PicOrologio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblNomeModulo As System.Windows.Forms.Label
    Private WithEvents PicOrologio As System.Windows.Forms.PictureBox

    Private WithEvents lblModulo As System.Windows.Forms.Label

End Class
End Namespace
