Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAmbiente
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
    'Non modificare nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAmbiente))
        Me.txtNomeAmbiente = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNomeAmbiente
        '
        Me.txtNomeAmbiente.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtNomeAmbiente.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtNomeAmbiente.BackColor = System.Drawing.Color.White
        Me.txtNomeAmbiente.Border.Class = "TextBoxBorder"
        Me.txtNomeAmbiente.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtNomeAmbiente.ButtonCustom.Symbol = ChrW(&HF00D)
        Me.txtNomeAmbiente.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNomeAmbiente, "txtNomeAmbiente")
        Me.txtNomeAmbiente.ForeColor = System.Drawing.Color.Black
        Me.txtNomeAmbiente.Name = "txtNomeAmbiente"
        Me.txtNomeAmbiente.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNomeAmbiente, resources.GetString("txtNomeAmbiente.ToolTip"))
        Me.txtNomeAmbiente.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ctrAmbiente
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtNomeAmbiente)
        Me.Name = "ctrAmbiente"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtNomeAmbiente As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As PictureBox

End Class
End Namespace
