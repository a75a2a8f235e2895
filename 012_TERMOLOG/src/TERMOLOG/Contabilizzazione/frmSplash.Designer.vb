Namespace TERMOLOG.Contabilizzazione

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public NotInheritable Class frmSplash
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Defines the components
        ''' </summary>
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' The Dispose
        ''' </summary>
        ''' <param name="disposing">The disposing<see cref="Boolean"/></param>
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

        ''' <summary>
        ''' The InitializeComponent
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
            Me.PicOrologio = New System.Windows.Forms.PictureBox()
            Me.lblModulo = New System.Windows.Forms.Label()
            Me.lblNomeModulo = New System.Windows.Forms.Label()
            CType(Me.PicOrologio, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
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
            'lblNomeModulo
            '
            resources.ApplyResources(Me.lblNomeModulo, "lblNomeModulo")
            Me.lblNomeModulo.ForeColor = System.Drawing.Color.Black
            Me.lblNomeModulo.Name = "lblNomeModulo"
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

        ''' <summary>
        ''' Gets or sets the PicOrologio
        ''' </summary>
        Private WithEvents PicOrologio As PictureBox

        ''' <summary>
        ''' Gets or sets the lblModulo
        ''' </summary>
        Private WithEvents lblModulo As Label

        ''' <summary>
        ''' Gets or sets the lblNomeModulo
        ''' </summary>
        Private WithEvents lblNomeModulo As Label

    End Class

End Namespace
