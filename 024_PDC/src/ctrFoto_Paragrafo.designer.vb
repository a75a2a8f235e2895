<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrFoto_Paragrafo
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
        txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        SuspendLayout()
        ' 
        ' txtDescrizione
        ' 
        txtDescrizione.BackColor = Color.White
        txtDescrizione.Border.Class = "TextBoxBorder"
        txtDescrizione.Border.CornerDiameter = 3
        txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        txtDescrizione.DisabledBackColor = Color.White
        txtDescrizione.Dock = DockStyle.Fill
        txtDescrizione.Font = New Font("Segoe UI", 12F)
        txtDescrizione.ForeColor = Color.Black
        txtDescrizione.Location = New Point(40, 5)
        txtDescrizione.Multiline = True
        txtDescrizione.Name = "txtDescrizione"
        txtDescrizione.PreventEnterBeep = True
        txtDescrizione.ScrollBars = ScrollBars.Vertical
        txtDescrizione.Size = New Size(665, 302)
        txtDescrizione.TabIndex = 3
        txtDescrizione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        txtDescrizione.WatermarkFont = New Font("Segoe UI", 12F, FontStyle.Italic)
        txtDescrizione.WatermarkText = "descrizione del paragrafo"
        ' 
        ' ctrFoto_Paragrafo
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.White
        Controls.Add(txtDescrizione)
        Font = New Font("Segoe UI", 8.25F)
        Name = "ctrFoto_Paragrafo"
        Padding = New Padding(40, 5, 40, 20)
        Size = New Size(745, 327)
        ResumeLayout(False)
    End Sub
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
End Class
