<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotoreCalcolo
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMotoreCalcolo))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.ChkCened = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ChkTermolog = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblMsg = New DevComponents.DotNetBar.LabelX()
        Me.OK_Button = New DevComponents.DotNetBar.ButtonX()
        Me.Cancel_Button = New DevComponents.DotNetBar.ButtonX()
        Me.LinkFAQ = New System.Windows.Forms.LinkLabel()
        Me.pnlPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.tbl.SuspendLayout()
        Me.pnlPulsanti.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.ChkCened, 2, 0)
        Me.tbl.Controls.Add(Me.ChkTermolog, 0, 0)
        Me.tbl.Controls.Add(Me.lblMsg, 0, 1)
        Me.tbl.Name = "tbl"
        '
        'ChkCened
        '
        resources.ApplyResources(Me.ChkCened, "ChkCened")
        '
        '
        '
        Me.ChkCened.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkCened.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Right
        Me.ChkCened.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.ChkCened.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ChkCened.FocusCuesEnabled = False
        Me.ChkCened.Name = "ChkCened"
        Me.ChkCened.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'ChkTermolog
        '
        resources.ApplyResources(Me.ChkTermolog, "ChkTermolog")
        '
        '
        '
        Me.ChkTermolog.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkTermolog.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Right
        Me.ChkTermolog.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.ChkTermolog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ChkTermolog.FocusCuesEnabled = False
        Me.ChkTermolog.Name = "ChkTermolog"
        Me.ChkTermolog.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'lblMsg
        '
        '
        '
        '
        Me.lblMsg.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblMsg, 3)
        resources.ApplyResources(Me.lblMsg, "lblMsg")
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.PaddingTop = 10
        Me.lblMsg.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblMsg.WordWrap = True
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
        'LinkFAQ
        '
        resources.ApplyResources(Me.LinkFAQ, "LinkFAQ")
        Me.LinkFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.LinkFAQ.LinkColor = System.Drawing.Color.Black
        Me.LinkFAQ.Name = "LinkFAQ"
        Me.LinkFAQ.TabStop = True
        '
        'pnlPulsanti
        '
        resources.ApplyResources(Me.pnlPulsanti, "pnlPulsanti")
        Me.pnlPulsanti.Controls.Add(Me.Cancel_Button, 2, 1)
        Me.pnlPulsanti.Controls.Add(Me.OK_Button, 1, 1)
        Me.pnlPulsanti.Controls.Add(Me.LinkFAQ, 0, 1)
        Me.pnlPulsanti.Name = "pnlPulsanti"
        '
        'frmMotoreCalcolo
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.tbl)
        Me.Controls.Add(Me.pnlPulsanti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmMotoreCalcolo"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.pnlPulsanti.ResumeLayout(False)
        Me.pnlPulsanti.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents LinkFAQ As System.Windows.Forms.LinkLabel
    Private WithEvents Cancel_Button As DevComponents.DotNetBar.ButtonX
    Private WithEvents OK_Button As DevComponents.DotNetBar.ButtonX
    Private WithEvents lblMsg As DevComponents.DotNetBar.LabelX
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents ChkTermolog As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents ChkCened As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents pnlPulsanti As TableLayoutPanel
End Class
