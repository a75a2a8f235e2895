Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupOsservatorioAdE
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupOsservatorioAdE))
        CtrSupOsservatorioAdE1 = New ctrSupOsservatorioAdE()
        TableLayoutPanel1 = New TableLayoutPanel()
        OK_Button = New Button()
        Cancel_Button = New Button()
        TableLayoutPanel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' CtrSupOsservatorioAdE1
        ' 
        resources.ApplyResources(CtrSupOsservatorioAdE1, "CtrSupOsservatorioAdE1")
        CtrSupOsservatorioAdE1.BackColor = Color.White
        CtrSupOsservatorioAdE1.Name = "CtrSupOsservatorioAdE1"
        ' 
        ' TableLayoutPanel1
        ' 
        resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1")
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        ' 
        ' OK_Button
        ' 
        resources.ApplyResources(OK_Button, "OK_Button")
        OK_Button.Name = "OK_Button"
        ' 
        ' Cancel_Button
        ' 
        resources.ApplyResources(Cancel_Button, "Cancel_Button")
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.Name = "Cancel_Button"
        ' 
        ' frmSupOsservatorioAdE
        ' 
        AcceptButton = OK_Button
        resources.ApplyResources(Me, "$this")
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = Cancel_Button
        Controls.Add(TableLayoutPanel1)
        Controls.Add(CtrSupOsservatorioAdE1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Name = "frmSupOsservatorioAdE"
        ShowMaximizeBox = False
        ShowMinimizeBox = False
        TableLayoutPanel1.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents CtrSupOsservatorioAdE1 As ctrSupOsservatorioAdE
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents OK_Button As Button
    Private WithEvents Cancel_Button As Button
End Class
End Namespace
