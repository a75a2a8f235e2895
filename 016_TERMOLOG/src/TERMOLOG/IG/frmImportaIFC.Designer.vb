Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaIFC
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
    'Non modificarla mediante la finestra di modifica del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaIFC))
        Me.chkAssocia = New System.Windows.Forms.CheckBox()
        Me.chkRaccorda = New System.Windows.Forms.CheckBox()
        Me.chkInterseca = New System.Windows.Forms.CheckBox()
        Me.chkImportaLeStratigrafie = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkIFCView = New System.Windows.Forms.CheckBox()
        Me.txtLCattura = New System.Windows.Forms.TextBox()
        Me.lblCattura = New System.Windows.Forms.Label()
        Me.pcthHelp_Spezza = New System.Windows.Forms.PictureBox()
        Me.pcthHelp_racc = New System.Windows.Forms.PictureBox()
        Me.pcthHelp_Associa = New System.Windows.Forms.PictureBox()
        Me.pctHelp_IFCView = New System.Windows.Forms.PictureBox()
        Me.pcthHelp_ImportaStrati = New System.Windows.Forms.PictureBox()
        Me.cmbMateriali = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.pcthHelp_Spezza, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcthHelp_racc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcthHelp_Associa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctHelp_IFCView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcthHelp_ImportaStrati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkAssocia
        '
        resources.ApplyResources(Me.chkAssocia, "chkAssocia")
        Me.chkAssocia.Name = "chkAssocia"
        Me.chkAssocia.UseVisualStyleBackColor = True
        '
        'chkRaccorda
        '
        resources.ApplyResources(Me.chkRaccorda, "chkRaccorda")
        Me.chkRaccorda.Name = "chkRaccorda"
        Me.chkRaccorda.UseVisualStyleBackColor = True
        '
        'chkInterseca
        '
        resources.ApplyResources(Me.chkInterseca, "chkInterseca")
        Me.chkInterseca.Name = "chkInterseca"
        Me.chkInterseca.UseVisualStyleBackColor = True
        '
        'chkImportaLeStratigrafie
        '
        resources.ApplyResources(Me.chkImportaLeStratigrafie, "chkImportaLeStratigrafie")
        Me.chkImportaLeStratigrafie.Name = "chkImportaLeStratigrafie"
        Me.chkImportaLeStratigrafie.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.chkIFCView, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.chkAssocia, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLCattura, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCattura, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkInterseca, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.pcthHelp_Spezza, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkRaccorda, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.pcthHelp_racc, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.pcthHelp_Associa, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.pctHelp_IFCView, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.chkImportaLeStratigrafie, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.pcthHelp_ImportaStrati, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbMateriali, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 1, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'chkIFCView
        '
        resources.ApplyResources(Me.chkIFCView, "chkIFCView")
        Me.chkIFCView.Name = "chkIFCView"
        Me.chkIFCView.UseVisualStyleBackColor = True
        '
        'txtLCattura
        '
        resources.ApplyResources(Me.txtLCattura, "txtLCattura")
        Me.txtLCattura.Name = "txtLCattura"
        '
        'lblCattura
        '
        resources.ApplyResources(Me.lblCattura, "lblCattura")
        Me.lblCattura.Name = "lblCattura"
        '
        'pcthHelp_Spezza
        '
        resources.ApplyResources(Me.pcthHelp_Spezza, "pcthHelp_Spezza")
        Me.pcthHelp_Spezza.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcthHelp_Spezza.Image = My.Resources.Resources.Help
        Me.pcthHelp_Spezza.Name = "pcthHelp_Spezza"
        Me.pcthHelp_Spezza.TabStop = False
        '
        'pcthHelp_racc
        '
        resources.ApplyResources(Me.pcthHelp_racc, "pcthHelp_racc")
        Me.pcthHelp_racc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcthHelp_racc.Image = My.Resources.Resources.Help
        Me.pcthHelp_racc.Name = "pcthHelp_racc"
        Me.pcthHelp_racc.TabStop = False
        '
        'pcthHelp_Associa
        '
        resources.ApplyResources(Me.pcthHelp_Associa, "pcthHelp_Associa")
        Me.pcthHelp_Associa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcthHelp_Associa.Image = My.Resources.Resources.Help
        Me.pcthHelp_Associa.Name = "pcthHelp_Associa"
        Me.pcthHelp_Associa.TabStop = False
        '
        'pctHelp_IFCView
        '
        resources.ApplyResources(Me.pctHelp_IFCView, "pctHelp_IFCView")
        Me.pctHelp_IFCView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctHelp_IFCView.Image = My.Resources.Resources.Help
        Me.pctHelp_IFCView.Name = "pctHelp_IFCView"
        Me.pctHelp_IFCView.TabStop = False
        '
        'pcthHelp_ImportaStrati
        '
        resources.ApplyResources(Me.pcthHelp_ImportaStrati, "pcthHelp_ImportaStrati")
        Me.pcthHelp_ImportaStrati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcthHelp_ImportaStrati.Image = My.Resources.Resources.Help
        Me.pcthHelp_ImportaStrati.Name = "pcthHelp_ImportaStrati"
        Me.pcthHelp_ImportaStrati.TabStop = False
        '
        'cmbMateriali
        '
        Me.cmbMateriali.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbMateriali, "cmbMateriali")
        Me.cmbMateriali.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMateriali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMateriali.ForeColor = System.Drawing.Color.Black
        Me.cmbMateriali.FormattingEnabled = True
        Me.cmbMateriali.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbMateriali.Name = "cmbMateriali"
        Me.cmbMateriali.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.opzioni_ifc
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'frmImportaIFC
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaIFC"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.pcthHelp_Spezza, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcthHelp_racc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcthHelp_Associa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctHelp_IFCView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcthHelp_ImportaStrati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkAssocia As System.Windows.Forms.CheckBox
    Friend WithEvents chkRaccorda As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterseca As System.Windows.Forms.CheckBox
    Friend WithEvents chkImportaLeStratigrafie As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtLCattura As System.Windows.Forms.TextBox
    Friend WithEvents lblCattura As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pcthHelp_Spezza As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pcthHelp_racc As System.Windows.Forms.PictureBox
    Friend WithEvents pcthHelp_ImportaStrati As System.Windows.Forms.PictureBox
    Friend WithEvents pcthHelp_Associa As System.Windows.Forms.PictureBox
    Friend WithEvents chkIFCView As CheckBox
    Friend WithEvents pctHelp_IFCView As PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmbMateriali As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
End Class
End Namespace
