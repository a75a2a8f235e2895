Namespace BRALEREX.DXF_Viewer
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class DxfDwgViewControl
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
            Me.components = New System.ComponentModel.Container()
            Me.pctAnteprima = New System.Windows.Forms.PictureBox()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'pctAnteprima
            '
            Me.pctAnteprima.Cursor = System.Windows.Forms.Cursors.Cross
            Me.pctAnteprima.Dock = System.Windows.Forms.DockStyle.Fill
            Me.pctAnteprima.Location = New System.Drawing.Point(0, 0)
            Me.pctAnteprima.Name = "pctAnteprima"
            Me.pctAnteprima.Size = New System.Drawing.Size(624, 453)
            Me.pctAnteprima.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
            Me.pctAnteprima.TabIndex = 0
            Me.pctAnteprima.TabStop = False
            '
            'DxfDwgViewControl
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.Color.White
            Me.Controls.Add(Me.pctAnteprima)
            Me.Name = "DxfDwgViewControl"
            Me.Size = New System.Drawing.Size(624, 453)
            CType(Me.pctAnteprima, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents pctAnteprima As PictureBox
        Friend WithEvents ToolTip1 As ToolTip
    End Class
End Namespace
