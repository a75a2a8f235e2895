Namespace Comune
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuovoComuneScelta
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNuovoComuneScelta))
        Me.pnlBottoni = New System.Windows.Forms.Panel()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New DevComponents.DotNetBar.ButtonX()
        Me.Cancel_Button = New DevComponents.DotNetBar.ButtonX()
        Me.pnlControlli = New System.Windows.Forms.Panel()
        Me.lblEPW = New System.Windows.Forms.Label()
        Me.chkEPW = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblEsistente = New System.Windows.Forms.Label()
        Me.lblNuovo = New System.Windows.Forms.Label()
        Me.chkEsistente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkNuovo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.pnlBottoni.SuspendLayout()
        Me.tblPulsanti.SuspendLayout()
        Me.pnlControlli.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottoni
        '
        Me.pnlBottoni.Controls.Add(Me.tblPulsanti)
        resources.ApplyResources(Me.pnlBottoni, "pnlBottoni")
        Me.pnlBottoni.Name = "pnlBottoni"
        '
        'tblPulsanti
        '
        resources.ApplyResources(Me.tblPulsanti, "tblPulsanti")
        Me.tblPulsanti.Controls.Add(Me.OK_Button, 0, 0)
        Me.tblPulsanti.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.tblPulsanti.Name = "tblPulsanti"
        '
        'OK_Button
        '
        Me.OK_Button.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.FocusCuesEnabled = False
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FocusCuesEnabled = False
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'pnlControlli
        '
        Me.pnlControlli.Controls.Add(Me.lblEPW)
        Me.pnlControlli.Controls.Add(Me.chkEPW)
        Me.pnlControlli.Controls.Add(Me.lblEsistente)
        Me.pnlControlli.Controls.Add(Me.lblNuovo)
        Me.pnlControlli.Controls.Add(Me.chkEsistente)
        Me.pnlControlli.Controls.Add(Me.chkNuovo)
        resources.ApplyResources(Me.pnlControlli, "pnlControlli")
        Me.pnlControlli.Name = "pnlControlli"
        '
        'lblEPW
        '
        resources.ApplyResources(Me.lblEPW, "lblEPW")
        Me.lblEPW.Name = "lblEPW"
        '
        'chkEPW
        '
        resources.ApplyResources(Me.chkEPW, "chkEPW")
        '
        '
        '
        Me.chkEPW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEPW.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkEPW.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.chkEPW.FocusCuesEnabled = False
        Me.chkEPW.Name = "chkEPW"
        Me.chkEPW.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblEsistente
        '
        resources.ApplyResources(Me.lblEsistente, "lblEsistente")
        Me.lblEsistente.Name = "lblEsistente"
        '
        'lblNuovo
        '
        resources.ApplyResources(Me.lblNuovo, "lblNuovo")
        Me.lblNuovo.Name = "lblNuovo"
        '
        'chkEsistente
        '
        resources.ApplyResources(Me.chkEsistente, "chkEsistente")
        '
        '
        '
        Me.chkEsistente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsistente.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkEsistente.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.chkEsistente.FocusCuesEnabled = False
        Me.chkEsistente.Name = "chkEsistente"
        Me.chkEsistente.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkNuovo
        '
        resources.ApplyResources(Me.chkNuovo, "chkNuovo")
        '
        '
        '
        Me.chkNuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNuovo.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkNuovo.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.chkNuovo.FocusCuesEnabled = False
        Me.chkNuovo.Name = "chkNuovo"
        Me.chkNuovo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'frmNuovoComuneScelta
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlControlli)
        Me.Controls.Add(Me.pnlBottoni)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmNuovoComuneScelta"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.pnlBottoni.ResumeLayout(False)
        Me.pnlBottoni.PerformLayout()
        Me.tblPulsanti.ResumeLayout(False)
        Me.pnlControlli.ResumeLayout(False)
        Me.pnlControlli.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents pnlBottoni As System.Windows.Forms.Panel
    Private WithEvents tblPulsanti As System.Windows.Forms.TableLayoutPanel
    Private WithEvents OK_Button As DevComponents.DotNetBar.ButtonX
    Private WithEvents Cancel_Button As DevComponents.DotNetBar.ButtonX
    Private WithEvents pnlControlli As System.Windows.Forms.Panel
    Private WithEvents lblNuovo As System.Windows.Forms.Label
    Private WithEvents chkNuovo As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkEsistente As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents lblEsistente As System.Windows.Forms.Label
    Private WithEvents lblEPW As System.Windows.Forms.Label
    Private WithEvents chkEPW As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
End Namespace
