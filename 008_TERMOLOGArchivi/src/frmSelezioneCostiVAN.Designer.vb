<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelezioneCostiVAN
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelezioneCostiVAN))
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.listCosti = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.lblniente = New System.Windows.Forms.LinkLabel
        Me.lbltutto = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'listCosti
        '
        resources.ApplyResources(Me.listCosti, "listCosti")
        Me.listCosti.BackColor = System.Drawing.Color.White
        Me.listCosti.Border.Class = "ListViewBorder"
        Me.listCosti.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.listCosti.DisabledBackColor = System.Drawing.Color.Empty
        Me.listCosti.ForeColor = System.Drawing.Color.Black
        Me.listCosti.HideSelection = False
        Me.listCosti.Name = "listCosti"
        Me.listCosti.UseCompatibleStateImageBehavior = False
        '
        'LabelX2
        '
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX2.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'lblniente
        '
        resources.ApplyResources(Me.lblniente, "lblniente")
        Me.lblniente.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblniente.LinkColor = System.Drawing.Color.Black
        Me.lblniente.Name = "lblniente"
        Me.lblniente.TabStop = True
        '
        'lbltutto
        '
        resources.ApplyResources(Me.lbltutto, "lbltutto")
        Me.lbltutto.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lbltutto.LinkColor = System.Drawing.Color.Black
        Me.lbltutto.Name = "lbltutto"
        Me.lbltutto.TabStop = True
        '
        'frmSelezioneCostiVAN
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblniente)
        Me.Controls.Add(Me.lbltutto)
        Me.Controls.Add(Me.LabelX2)
        Me.Controls.Add(Me.listCosti)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelezioneCostiVAN"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents listCosti As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblniente As System.Windows.Forms.LinkLabel
    Friend WithEvents lbltutto As System.Windows.Forms.LinkLabel
End Class
