Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIntestazioniStampe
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIntestazioniStampe))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkAlto_SX = New System.Windows.Forms.CheckBox()
        Me.txtAlto_Sx = New System.Windows.Forms.TextBox()
        Me.txtAlto_CEN = New System.Windows.Forms.TextBox()
        Me.chkAlto_CEN = New System.Windows.Forms.CheckBox()
        Me.txtAlto_DX = New System.Windows.Forms.TextBox()
        Me.chkAlto_DX = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkBasso_SX = New System.Windows.Forms.CheckBox()
        Me.txtBasso_SX = New System.Windows.Forms.TextBox()
        Me.chkBasso_CEN = New System.Windows.Forms.CheckBox()
        Me.txtBasso_CEN = New System.Windows.Forms.TextBox()
        Me.chkBasso_DX = New System.Windows.Forms.CheckBox()
        Me.txtBasso_DX = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.FontDialog5 = New System.Windows.Forms.FontDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.FontDialog4 = New System.Windows.Forms.FontDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FontDialog6 = New System.Windows.Forms.FontDialog()
        Me.FontDialog3 = New System.Windows.Forms.FontDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Dataes18102003ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Dataes18102003154957ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommittenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProprietàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgettistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeProgettoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontDialog2 = New System.Windows.Forms.FontDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        Me.ToolTip1.SetToolTip(Me.OK_Button, resources.GetString("OK_Button.ToolTip"))
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.ToolTip1.SetToolTip(Me.Cancel_Button, resources.GetString("Cancel_Button.ToolTip"))
        '
        'chkAlto_SX
        '
        resources.ApplyResources(Me.chkAlto_SX, "chkAlto_SX")
        Me.chkAlto_SX.Name = "chkAlto_SX"
        Me.ToolTip1.SetToolTip(Me.chkAlto_SX, resources.GetString("chkAlto_SX.ToolTip"))
        Me.chkAlto_SX.UseVisualStyleBackColor = True
        '
        'txtAlto_Sx
        '
        resources.ApplyResources(Me.txtAlto_Sx, "txtAlto_Sx")
        Me.txtAlto_Sx.Name = "txtAlto_Sx"
        Me.ToolTip1.SetToolTip(Me.txtAlto_Sx, resources.GetString("txtAlto_Sx.ToolTip"))
        '
        'txtAlto_CEN
        '
        resources.ApplyResources(Me.txtAlto_CEN, "txtAlto_CEN")
        Me.txtAlto_CEN.Name = "txtAlto_CEN"
        Me.ToolTip1.SetToolTip(Me.txtAlto_CEN, resources.GetString("txtAlto_CEN.ToolTip"))
        '
        'chkAlto_CEN
        '
        resources.ApplyResources(Me.chkAlto_CEN, "chkAlto_CEN")
        Me.chkAlto_CEN.Name = "chkAlto_CEN"
        Me.ToolTip1.SetToolTip(Me.chkAlto_CEN, resources.GetString("chkAlto_CEN.ToolTip"))
        Me.chkAlto_CEN.UseVisualStyleBackColor = True
        '
        'txtAlto_DX
        '
        resources.ApplyResources(Me.txtAlto_DX, "txtAlto_DX")
        Me.txtAlto_DX.Name = "txtAlto_DX"
        Me.ToolTip1.SetToolTip(Me.txtAlto_DX, resources.GetString("txtAlto_DX.ToolTip"))
        '
        'chkAlto_DX
        '
        resources.ApplyResources(Me.chkAlto_DX, "chkAlto_DX")
        Me.chkAlto_DX.Name = "chkAlto_DX"
        Me.ToolTip1.SetToolTip(Me.chkAlto_DX, resources.GetString("chkAlto_DX.ToolTip"))
        Me.chkAlto_DX.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'chkBasso_SX
        '
        resources.ApplyResources(Me.chkBasso_SX, "chkBasso_SX")
        Me.chkBasso_SX.Name = "chkBasso_SX"
        Me.ToolTip1.SetToolTip(Me.chkBasso_SX, resources.GetString("chkBasso_SX.ToolTip"))
        Me.chkBasso_SX.UseVisualStyleBackColor = True
        '
        'txtBasso_SX
        '
        resources.ApplyResources(Me.txtBasso_SX, "txtBasso_SX")
        Me.txtBasso_SX.Name = "txtBasso_SX"
        Me.ToolTip1.SetToolTip(Me.txtBasso_SX, resources.GetString("txtBasso_SX.ToolTip"))
        '
        'chkBasso_CEN
        '
        resources.ApplyResources(Me.chkBasso_CEN, "chkBasso_CEN")
        Me.chkBasso_CEN.Name = "chkBasso_CEN"
        Me.ToolTip1.SetToolTip(Me.chkBasso_CEN, resources.GetString("chkBasso_CEN.ToolTip"))
        Me.chkBasso_CEN.UseVisualStyleBackColor = True
        '
        'txtBasso_CEN
        '
        resources.ApplyResources(Me.txtBasso_CEN, "txtBasso_CEN")
        Me.txtBasso_CEN.Name = "txtBasso_CEN"
        Me.ToolTip1.SetToolTip(Me.txtBasso_CEN, resources.GetString("txtBasso_CEN.ToolTip"))
        '
        'chkBasso_DX
        '
        resources.ApplyResources(Me.chkBasso_DX, "chkBasso_DX")
        Me.chkBasso_DX.Name = "chkBasso_DX"
        Me.ToolTip1.SetToolTip(Me.chkBasso_DX, resources.GetString("chkBasso_DX.ToolTip"))
        Me.chkBasso_DX.UseVisualStyleBackColor = True
        '
        'txtBasso_DX
        '
        resources.ApplyResources(Me.txtBasso_DX, "txtBasso_DX")
        Me.txtBasso_DX.Name = "txtBasso_DX"
        Me.ToolTip1.SetToolTip(Me.txtBasso_DX, resources.GetString("txtBasso_DX.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.ToolTip1.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.ToolTip1.SetToolTip(Me.Button5, resources.GetString("Button5.ToolTip"))
        Me.Button5.UseVisualStyleBackColor = True
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel3, resources.GetString("LinkLabel3.ToolTip"))
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.ToolTip1.SetToolTip(Me.Button6, resources.GetString("Button6.ToolTip"))
        Me.Button6.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, resources.GetString("LinkLabel2.ToolTip"))
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'LinkLabel4
        '
        resources.ApplyResources(Me.LinkLabel4, "LinkLabel4")
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel4, resources.GetString("LinkLabel4.ToolTip"))
        '
        'LinkLabel5
        '
        resources.ApplyResources(Me.LinkLabel5, "LinkLabel5")
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel5, resources.GetString("LinkLabel5.ToolTip"))
        '
        'LinkLabel6
        '
        resources.ApplyResources(Me.LinkLabel6, "LinkLabel6")
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel6, resources.GetString("LinkLabel6.ToolTip"))
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Dataes18102003ToolStripMenuItem, Me.Dataes18102003154957ToolStripMenuItem, Me.CommittenteToolStripMenuItem, Me.ProprietàToolStripMenuItem, Me.ProgettistToolStripMenuItem, Me.NomeProgettoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolTip1.SetToolTip(Me.ContextMenuStrip1, resources.GetString("ContextMenuStrip1.ToolTip"))
        '
        'Dataes18102003ToolStripMenuItem
        '
        resources.ApplyResources(Me.Dataes18102003ToolStripMenuItem, "Dataes18102003ToolStripMenuItem")
        Me.Dataes18102003ToolStripMenuItem.Name = "Dataes18102003ToolStripMenuItem"
        '
        'Dataes18102003154957ToolStripMenuItem
        '
        resources.ApplyResources(Me.Dataes18102003154957ToolStripMenuItem, "Dataes18102003154957ToolStripMenuItem")
        Me.Dataes18102003154957ToolStripMenuItem.Name = "Dataes18102003154957ToolStripMenuItem"
        '
        'CommittenteToolStripMenuItem
        '
        resources.ApplyResources(Me.CommittenteToolStripMenuItem, "CommittenteToolStripMenuItem")
        Me.CommittenteToolStripMenuItem.Name = "CommittenteToolStripMenuItem"
        '
        'ProprietàToolStripMenuItem
        '
        resources.ApplyResources(Me.ProprietàToolStripMenuItem, "ProprietàToolStripMenuItem")
        Me.ProprietàToolStripMenuItem.Name = "ProprietàToolStripMenuItem"
        '
        'ProgettistToolStripMenuItem
        '
        resources.ApplyResources(Me.ProgettistToolStripMenuItem, "ProgettistToolStripMenuItem")
        Me.ProgettistToolStripMenuItem.Name = "ProgettistToolStripMenuItem"
        '
        'NomeProgettoToolStripMenuItem
        '
        resources.ApplyResources(Me.NomeProgettoToolStripMenuItem, "NomeProgettoToolStripMenuItem")
        Me.NomeProgettoToolStripMenuItem.Name = "NomeProgettoToolStripMenuItem"
        '
        'frmIntestazioniStampe
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.LinkLabel3)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.LinkLabel4)
        Me.Controls.Add(Me.LinkLabel5)
        Me.Controls.Add(Me.LinkLabel6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBasso_DX)
        Me.Controls.Add(Me.txtAlto_DX)
        Me.Controls.Add(Me.chkBasso_DX)
        Me.Controls.Add(Me.chkAlto_DX)
        Me.Controls.Add(Me.txtBasso_CEN)
        Me.Controls.Add(Me.txtAlto_CEN)
        Me.Controls.Add(Me.chkBasso_CEN)
        Me.Controls.Add(Me.chkAlto_CEN)
        Me.Controls.Add(Me.txtBasso_SX)
        Me.Controls.Add(Me.txtAlto_Sx)
        Me.Controls.Add(Me.chkBasso_SX)
        Me.Controls.Add(Me.chkAlto_SX)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIntestazioniStampe"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkAlto_SX As System.Windows.Forms.CheckBox
    Friend WithEvents txtAlto_Sx As System.Windows.Forms.TextBox
    Friend WithEvents txtAlto_CEN As System.Windows.Forms.TextBox
    Friend WithEvents chkAlto_CEN As System.Windows.Forms.CheckBox
    Friend WithEvents txtAlto_DX As System.Windows.Forms.TextBox
    Friend WithEvents chkAlto_DX As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkBasso_SX As System.Windows.Forms.CheckBox
    Friend WithEvents txtBasso_SX As System.Windows.Forms.TextBox
    Friend WithEvents chkBasso_CEN As System.Windows.Forms.CheckBox
    Friend WithEvents txtBasso_CEN As System.Windows.Forms.TextBox
    Friend WithEvents chkBasso_DX As System.Windows.Forms.CheckBox
    Friend WithEvents txtBasso_DX As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents FontDialog5 As System.Windows.Forms.FontDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents FontDialog4 As System.Windows.Forms.FontDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FontDialog6 As System.Windows.Forms.FontDialog
    Friend WithEvents FontDialog3 As System.Windows.Forms.FontDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Dataes18102003ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Dataes18102003154957ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommittenteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProprietàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgettistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NomeProgettoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog2 As System.Windows.Forms.FontDialog

End Class
End Namespace
