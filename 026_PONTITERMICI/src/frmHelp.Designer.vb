<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelp))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblOp1 = New DevComponents.DotNetBar.LabelX()
        Me.lblOp2 = New DevComponents.DotNetBar.LabelX()
        Me.chkHide = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'lblOp1
        '
        resources.ApplyResources(Me.lblOp1, "lblOp1")
        '
        '
        '
        Me.lblOp1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOp1.Name = "lblOp1"
        '
        'lblOp2
        '
        resources.ApplyResources(Me.lblOp2, "lblOp2")
        '
        '
        '
        Me.lblOp2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOp2.Name = "lblOp2"
        '
        'chkHide
        '
        resources.ApplyResources(Me.chkHide, "chkHide")
        '
        '
        '
        Me.chkHide.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHide.Name = "chkHide"
        Me.chkHide.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'frmHelp
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.chkHide)
        Me.Controls.Add(Me.lblOp2)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.lblOp1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHelp"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblOp1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblOp2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkHide As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
End Class
