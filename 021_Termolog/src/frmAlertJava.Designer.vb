<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlertJava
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlertJava))
        Me.pnlBottoni = New System.Windows.Forms.Panel()
        Me.chkMostra = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblAvviso = New System.Windows.Forms.Label()
        Me.LinkProcedura = New System.Windows.Forms.LinkLabel()
        Me.pnlBottoni.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottoni
        '
        Me.pnlBottoni.Controls.Add(Me.chkMostra)
        Me.pnlBottoni.Controls.Add(Me.btnOK)
        resources.ApplyResources(Me.pnlBottoni, "pnlBottoni")
        Me.pnlBottoni.Name = "pnlBottoni"
        '
        'chkMostra
        '
        resources.ApplyResources(Me.chkMostra, "chkMostra")
        '
        '
        '
        Me.chkMostra.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMostra.Name = "chkMostra"
        Me.chkMostra.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblAvviso
        '
        resources.ApplyResources(Me.lblAvviso, "lblAvviso")
        Me.lblAvviso.Name = "lblAvviso"
        '
        'LinkProcedura
        '
        resources.ApplyResources(Me.LinkProcedura, "LinkProcedura")
        Me.LinkProcedura.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkProcedura.LinkColor = System.Drawing.Color.Black
        Me.LinkProcedura.Name = "LinkProcedura"
        Me.LinkProcedura.TabStop = True
        '
        'frmAlertJava
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LinkProcedura)
        Me.Controls.Add(Me.lblAvviso)
        Me.Controls.Add(Me.pnlBottoni)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlertJava"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TopMost = True
        Me.pnlBottoni.ResumeLayout(False)
        Me.pnlBottoni.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottoni As Panel
    Friend WithEvents chkMostra As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents btnOK As Button
    Private WithEvents lblAvviso As Label
    Friend WithEvents LinkProcedura As LinkLabel
End Class
