<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCloud_UtentePreview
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.btnLogout = New DevComponents.DotNetBar.ButtonX()
        Me.lblProv = New DevComponents.DotNetBar.LabelX()
        Me.lblEmail = New DevComponents.DotNetBar.LabelX()
        Me.lblNome = New DevComponents.DotNetBar.LabelX()
        Me.btnModifica = New DevComponents.DotNetBar.ButtonX()
        Me.picUtente = New System.Windows.Forms.PictureBox()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.tbl.SuspendLayout()
        CType(Me.picUtente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 1
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Controls.Add(Me.btnLogout, 0, 6)
        Me.tbl.Controls.Add(Me.lblProv, 0, 3)
        Me.tbl.Controls.Add(Me.lblEmail, 0, 2)
        Me.tbl.Controls.Add(Me.lblNome, 0, 1)
        Me.tbl.Controls.Add(Me.btnModifica, 0, 5)
        Me.tbl.Controls.Add(Me.picUtente, 0, 0)
        Me.tbl.Controls.Add(Me.Line1, 0, 4)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Margin = New System.Windows.Forms.Padding(0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 7
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.Size = New System.Drawing.Size(300, 279)
        Me.tbl.TabIndex = 0
        '
        'btnLogout
        '
        Me.btnLogout.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnLogout.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnLogout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLogout.Location = New System.Drawing.Point(3, 253)
        Me.btnLogout.Name = "btnLogout"
        Me.btnLogout.Size = New System.Drawing.Size(294, 23)
        Me.btnLogout.Style = DevComponents.DotNetBar.eDotNetBarStyle.VisualStudio2012Light
        Me.btnLogout.TabIndex = 4
        Me.btnLogout.Text = "Esci"
        '
        'lblProv
        '
        Me.lblProv.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblProv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProv.Location = New System.Drawing.Point(3, 166)
        Me.lblProv.Name = "lblProv"
        Me.lblProv.Size = New System.Drawing.Size(294, 23)
        Me.lblProv.TabIndex = 2
        Me.lblProv.Text = "Prov"
        '
        'lblEmail
        '
        Me.lblEmail.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEmail.Location = New System.Drawing.Point(3, 137)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(294, 23)
        Me.lblEmail.TabIndex = 1
        Me.lblEmail.Text = "Email"
        '
        'lblNome
        '
        Me.lblNome.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblNome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNome.Location = New System.Drawing.Point(3, 108)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(294, 23)
        Me.lblNome.TabIndex = 0
        Me.lblNome.Text = "Nome"
        '
        'btnModifica
        '
        Me.btnModifica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnModifica.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnModifica.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnModifica.Location = New System.Drawing.Point(3, 224)
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.Size = New System.Drawing.Size(294, 23)
        Me.btnModifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.VisualStudio2012Light
        Me.btnModifica.TabIndex = 3
        Me.btnModifica.Text = "Modifica"
        '
        'picUtente
        '
        Me.picUtente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picUtente.Location = New System.Drawing.Point(0, 0)
        Me.picUtente.Margin = New System.Windows.Forms.Padding(0)
        Me.picUtente.Name = "picUtente"
        Me.picUtente.Size = New System.Drawing.Size(300, 105)
        Me.picUtente.TabIndex = 5
        Me.picUtente.TabStop = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Line1.Location = New System.Drawing.Point(3, 195)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(294, 23)
        Me.Line1.TabIndex = 6
        Me.Line1.Text = "Line1"
        '
        'ctrCloud_UtentePreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrCloud_UtentePreview"
        Me.Size = New System.Drawing.Size(300, 279)
        Me.tbl.ResumeLayout(False)
        CType(Me.picUtente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblProv As DevComponents.DotNetBar.LabelX
    Private WithEvents lblEmail As DevComponents.DotNetBar.LabelX
    Private WithEvents lblNome As DevComponents.DotNetBar.LabelX
    Private WithEvents btnLogout As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnModifica As DevComponents.DotNetBar.ButtonX
    Private WithEvents picUtente As System.Windows.Forms.PictureBox
    Private WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
End Class
