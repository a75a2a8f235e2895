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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        txtnomeAmbiente = New DevComponents.DotNetBar.Controls.TextBoxX()
        ToolTip1 = New System.Windows.Forms.ToolTip(components)
        SuspendLayout()
        ' 
        ' txtnomeAmbiente
        ' 
        txtnomeAmbiente.BackColor = Color.White
        txtnomeAmbiente.Border.Class = "TextBoxBorder"
        txtnomeAmbiente.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        txtnomeAmbiente.ButtonCustom.Symbol = ChrW(&HF00D)
        txtnomeAmbiente.DisabledBackColor = Color.White
        txtnomeAmbiente.Font = New Font("Segoe UI", 10F)
        txtnomeAmbiente.ForeColor = Color.Black
        txtnomeAmbiente.Location = New Point(16, 16)
        txtnomeAmbiente.Name = "txtnomeAmbiente"
        txtnomeAmbiente.PreventEnterBeep = True
        txtnomeAmbiente.Size = New Size(460, 25)
        txtnomeAmbiente.TabIndex = 39
        ToolTip1.SetToolTip(txtnomeAmbiente, "Nome del locale o dell'ambiente")
        txtnomeAmbiente.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        txtnomeAmbiente.WatermarkFont = New Font("Segoe UI", 10F, FontStyle.Italic)
        txtnomeAmbiente.WatermarkText = "Ambiente"
        ' 
        ' ctrAmbiente
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.White
        Controls.Add(txtnomeAmbiente)
        Font = New Font("Segoe UI", 8.25F)
        Name = "ctrAmbiente"
        Size = New Size(737, 309)
        ResumeLayout(False)
    End Sub

    Friend WithEvents txtnomeAmbiente As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As ToolTip
End Class
