Namespace Comune
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuovoComuneDaRiferimento
    Inherits RensaTra.LogicalForm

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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.pnlBottoni = New System.Windows.Forms.Panel()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New DevComponents.DotNetBar.ButtonX()
        Me.Cancel_Button = New DevComponents.DotNetBar.ButtonX()
        Me.pnlControlli = New System.Windows.Forms.Panel()
        Me.pnlBottoni.SuspendLayout()
        Me.tblPulsanti.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottoni
        '
        Me.pnlBottoni.Controls.Add(Me.tblPulsanti)
        Me.pnlBottoni.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottoni.Location = New System.Drawing.Point(0, 398)
        Me.pnlBottoni.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBottoni.Name = "pnlBottoni"
        Me.pnlBottoni.Size = New System.Drawing.Size(800, 52)
        Me.pnlBottoni.TabIndex = 2
        '
        'tblPulsanti
        '
        Me.tblPulsanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPulsanti.AutoSize = True
        Me.tblPulsanti.ColumnCount = 2
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPulsanti.Controls.Add(Me.OK_Button, 0, 0)
        Me.tblPulsanti.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.tblPulsanti.Location = New System.Drawing.Point(622, 2)
        Me.tblPulsanti.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tblPulsanti.Name = "tblPulsanti"
        Me.tblPulsanti.RowCount = 1
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPulsanti.Size = New System.Drawing.Size(172, 43)
        Me.tblPulsanti.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FocusCuesEnabled = False
        Me.OK_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OK_Button.Location = New System.Drawing.Point(3, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 35)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Salva"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FocusCuesEnabled = False
        Me.Cancel_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cancel_Button.Location = New System.Drawing.Point(89, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 35)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annulla"
        '
        'pnlControlli
        '
        Me.pnlControlli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlControlli.Location = New System.Drawing.Point(0, 0)
        Me.pnlControlli.Name = "pnlControlli"
        Me.pnlControlli.Size = New System.Drawing.Size(800, 398)
        Me.pnlControlli.TabIndex = 3
        '
        'frmNuovoComune
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.pnlControlli)
        Me.Controls.Add(Me.pnlBottoni)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmNuovoComune"
        Me.ShowMaximizeBox = False
        Me.ShowMinimizeBox = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "frmNuovoComune"
        Me.pnlBottoni.ResumeLayout(False)
        Me.pnlBottoni.PerformLayout()
        Me.tblPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlBottoni As System.Windows.Forms.Panel
    Private WithEvents tblPulsanti As System.Windows.Forms.TableLayoutPanel
    Private WithEvents OK_Button As DevComponents.DotNetBar.ButtonX
    Private WithEvents Cancel_Button As DevComponents.DotNetBar.ButtonX
    Private WithEvents pnlControlli As System.Windows.Forms.Panel
End Class
End Namespace
