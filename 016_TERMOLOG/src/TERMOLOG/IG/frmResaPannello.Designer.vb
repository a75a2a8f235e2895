Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResaPannello
    Inherits RensaTra.LogicalForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResaPannello))
        Me.CtrResaPannello1 = New TERMOLOG.IG.ctrResaPannello()
        Me.SuspendLayout()
        '
        'CtrResaPannello1
        '
        resources.ApplyResources(Me.CtrResaPannello1, "CtrResaPannello1")
        Me.CtrResaPannello1.Area = 0.0R
        Me.CtrResaPannello1.Carico = 0.0R
        Me.CtrResaPannello1.Modificato = False
        Me.CtrResaPannello1.Name = "CtrResaPannello1"
        Me.CtrResaPannello1.Pannello = Nothing
        Me.CtrResaPannello1.Passi = Nothing
        '
        'frmResaPannello
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrResaPannello1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmResaPannello"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrResaPannello1 As TERMOLOG.IG.ctrResaPannello
End Class
End Namespace
