<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicenza
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicenza))
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnTrasferisciLicenza = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnAggiorna = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPacchetto = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtModuli = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtLicenza = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btnTrasferisciLicenza
        '
        Me.btnTrasferisciLicenza.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnTrasferisciLicenza, "btnTrasferisciLicenza")
        Me.btnTrasferisciLicenza.Name = "btnTrasferisciLicenza"
        Me.btnTrasferisciLicenza.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Name = "Label3"
        '
        'btnAggiorna
        '
        Me.btnAggiorna.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnAggiorna, "btnAggiorna")
        Me.btnAggiorna.Name = "btnAggiorna"
        Me.btnAggiorna.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Name = "Label4"
        '
        'btnChiudi
        '
        Me.btnChiudi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'lblPacchetto
        '
        resources.ApplyResources(Me.lblPacchetto, "lblPacchetto")
        Me.lblPacchetto.Name = "lblPacchetto"
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtModuli
        '
        '
        '
        '
        Me.txtModuli.Border.Class = "TextBoxBorder"
        Me.txtModuli.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtModuli, "txtModuli")
        Me.txtModuli.Name = "txtModuli"
        Me.txtModuli.PreventEnterBeep = True
        '
        'txtLicenza
        '
        '
        '
        '
        Me.txtLicenza.Border.Class = "TextBoxBorder"
        Me.txtLicenza.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtLicenza, "txtLicenza")
        Me.txtLicenza.Name = "txtLicenza"
        Me.txtLicenza.PreventEnterBeep = True
        '
        'frmLicenza
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtLicenza)
        Me.Controls.Add(Me.txtModuli)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblPacchetto)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnAggiorna)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnTrasferisciLicenza)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicenza"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTrasferisciLicenza As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAggiorna As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPacchetto As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtModuli As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtLicenza As DevComponents.DotNetBar.Controls.TextBoxX
End Class
