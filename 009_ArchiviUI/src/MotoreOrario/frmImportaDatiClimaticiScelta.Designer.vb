Namespace MotoreOrario
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaDatiClimaticiScelta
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
    'Può essere modificata in Progettazione Windows Form.  Non
    'modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaDatiClimaticiScelta))
        Me.pnlBottoni = New System.Windows.Forms.Panel()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New DevComponents.DotNetBar.ButtonX()
        Me.Cancel_Button = New DevComponents.DotNetBar.ButtonX()
        Me.pnlControlli = New System.Windows.Forms.Panel()
        Me.lblCSV = New System.Windows.Forms.Label()
        Me.lblEPW = New System.Windows.Forms.Label()
        Me.chkCSV = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEPW = New DevComponents.DotNetBar.Controls.CheckBoxX()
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
        Me.pnlControlli.Controls.Add(Me.lblCSV)
        Me.pnlControlli.Controls.Add(Me.lblEPW)
        Me.pnlControlli.Controls.Add(Me.chkCSV)
        Me.pnlControlli.Controls.Add(Me.chkEPW)
        resources.ApplyResources(Me.pnlControlli, "pnlControlli")
        Me.pnlControlli.Name = "pnlControlli"
        '
        'lblCSV
        '
        resources.ApplyResources(Me.lblCSV, "lblCSV")
        Me.lblCSV.Name = "lblCSV"
        '
        'lblEPW
        '
        resources.ApplyResources(Me.lblEPW, "lblEPW")
        Me.lblEPW.Name = "lblEPW"
        '
        'chkCSV
        '
        resources.ApplyResources(Me.chkCSV, "chkCSV")
        '
        '
        '
        Me.chkCSV.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCSV.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkCSV.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.chkCSV.FocusCuesEnabled = False
        Me.chkCSV.Name = "chkCSV"
        Me.chkCSV.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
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
        Me.chkEPW.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'frmImportaDatiClimaticiScelta
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlControlli)
        Me.Controls.Add(Me.pnlBottoni)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmImportaDatiClimaticiScelta"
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
    Private WithEvents lblEPW As System.Windows.Forms.Label
    Private WithEvents chkEPW As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkCSV As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents lblCSV As System.Windows.Forms.Label

End Class
End Namespace
