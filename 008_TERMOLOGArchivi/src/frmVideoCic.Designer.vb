<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVideoCic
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
    'Non modificare nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVideoCic))
        Me.pnlBottoni = New System.Windows.Forms.Panel()
        Me.Si_Button = New System.Windows.Forms.Button()
        Me.No_Button = New System.Windows.Forms.Button()
        Me.chkMostra = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.lblAvviso = New System.Windows.Forms.Label()
        Me.pnlBottoni.SuspendLayout()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottoni
        '
        Me.pnlBottoni.Controls.Add(Me.Si_Button)
        Me.pnlBottoni.Controls.Add(Me.No_Button)
        Me.pnlBottoni.Controls.Add(Me.chkMostra)
        resources.ApplyResources(Me.pnlBottoni, "pnlBottoni")
        Me.pnlBottoni.Name = "pnlBottoni"
        '
        'Si_Button
        '
        resources.ApplyResources(Me.Si_Button, "Si_Button")
        Me.Si_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Si_Button.Name = "Si_Button"
        '
        'No_Button
        '
        resources.ApplyResources(Me.No_Button, "No_Button")
        Me.No_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.No_Button.Name = "No_Button"
        '
        'chkMostra
        '
        resources.ApplyResources(Me.chkMostra, "chkMostra")
        Me.chkMostra.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMostra.FocusCuesEnabled = False
        Me.chkMostra.Name = "chkMostra"
        Me.chkMostra.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.lblTitolo, 0, 0)
        Me.tbl.Controls.Add(Me.lblAvviso, 0, 1)
        Me.tbl.Name = "tbl"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'lblAvviso
        '
        resources.ApplyResources(Me.lblAvviso, "lblAvviso")
        Me.lblAvviso.Name = "lblAvviso"
        '
        'frmVideoCic
        '
        Me.AcceptButton = Me.Si_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.No_Button
        Me.Controls.Add(Me.tbl)
        Me.Controls.Add(Me.pnlBottoni)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVideoCic"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.pnlBottoni.ResumeLayout(False)
        Me.pnlBottoni.PerformLayout()
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlBottoni As System.Windows.Forms.Panel
    Private WithEvents Si_Button As System.Windows.Forms.Button
    Private WithEvents No_Button As System.Windows.Forms.Button
    Private WithEvents chkMostra As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents lblTitolo As Label
    Private WithEvents lblAvviso As Label
End Class
