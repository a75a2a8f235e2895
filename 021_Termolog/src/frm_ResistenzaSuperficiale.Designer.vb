<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ResistenzaSuperficiale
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ResistenzaSuperficiale))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbDirezioneFlusso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelInt = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtEpsilonI = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTmi = New System.Windows.Forms.TextBox()
        Me.PanelEst = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtV = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtEpsilonE = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTme = New System.Windows.Forms.TextBox()
        Me.chkEsterna = New System.Windows.Forms.CheckBox()
        Me.chkInterna = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.PanelInt.SuspendLayout()
        Me.PanelEst.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.cmbDirezioneFlusso)
        Me.GroupBox1.Controls.Add(Me.PanelInt)
        Me.GroupBox1.Controls.Add(Me.PanelEst)
        Me.GroupBox1.Controls.Add(Me.chkEsterna)
        Me.GroupBox1.Controls.Add(Me.chkInterna)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cmbDirezioneFlusso
        '
        Me.cmbDirezioneFlusso.DisplayMember = "Text"
        Me.cmbDirezioneFlusso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDirezioneFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirezioneFlusso.ForeColor = System.Drawing.Color.Black
        Me.cmbDirezioneFlusso.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDirezioneFlusso, "cmbDirezioneFlusso")
        Me.cmbDirezioneFlusso.Name = "cmbDirezioneFlusso"
        Me.cmbDirezioneFlusso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelInt
        '
        Me.PanelInt.Controls.Add(Me.Label9)
        Me.PanelInt.Controls.Add(Me.Label10)
        Me.PanelInt.Controls.Add(Me.Label11)
        Me.PanelInt.Controls.Add(Me.Label12)
        Me.PanelInt.Controls.Add(Me.txtEpsilonI)
        Me.PanelInt.Controls.Add(Me.Label4)
        Me.PanelInt.Controls.Add(Me.Label3)
        Me.PanelInt.Controls.Add(Me.Label2)
        Me.PanelInt.Controls.Add(Me.Label1)
        Me.PanelInt.Controls.Add(Me.txtTmi)
        resources.ApplyResources(Me.PanelInt, "PanelInt")
        Me.PanelInt.Name = "PanelInt"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtEpsilonI
        '
        resources.ApplyResources(Me.txtEpsilonI, "txtEpsilonI")
        Me.txtEpsilonI.Name = "txtEpsilonI"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtTmi
        '
        resources.ApplyResources(Me.txtTmi, "txtTmi")
        Me.txtTmi.Name = "txtTmi"
        '
        'PanelEst
        '
        Me.PanelEst.Controls.Add(Me.Label20)
        Me.PanelEst.Controls.Add(Me.Label18)
        Me.PanelEst.Controls.Add(Me.Label19)
        Me.PanelEst.Controls.Add(Me.txtV)
        Me.PanelEst.Controls.Add(Me.Label13)
        Me.PanelEst.Controls.Add(Me.Label14)
        Me.PanelEst.Controls.Add(Me.Label15)
        Me.PanelEst.Controls.Add(Me.Label16)
        Me.PanelEst.Controls.Add(Me.txtEpsilonE)
        Me.PanelEst.Controls.Add(Me.Label5)
        Me.PanelEst.Controls.Add(Me.Label6)
        Me.PanelEst.Controls.Add(Me.Label7)
        Me.PanelEst.Controls.Add(Me.Label8)
        Me.PanelEst.Controls.Add(Me.txtTme)
        resources.ApplyResources(Me.PanelEst, "PanelEst")
        Me.PanelEst.Name = "PanelEst"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtV
        '
        resources.ApplyResources(Me.txtV, "txtV")
        Me.txtV.Name = "txtV"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtEpsilonE
        '
        resources.ApplyResources(Me.txtEpsilonE, "txtEpsilonE")
        Me.txtEpsilonE.Name = "txtEpsilonE"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtTme
        '
        resources.ApplyResources(Me.txtTme, "txtTme")
        Me.txtTme.Name = "txtTme"
        '
        'chkEsterna
        '
        resources.ApplyResources(Me.chkEsterna, "chkEsterna")
        Me.chkEsterna.Name = "chkEsterna"
        Me.chkEsterna.UseVisualStyleBackColor = True
        '
        'chkInterna
        '
        resources.ApplyResources(Me.chkInterna, "chkInterna")
        Me.chkInterna.Name = "chkInterna"
        Me.chkInterna.UseVisualStyleBackColor = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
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
        'frm_ResistenzaSuperficiale
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_ResistenzaSuperficiale"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelInt.ResumeLayout(False)
        Me.PanelInt.PerformLayout()
        Me.PanelEst.ResumeLayout(False)
        Me.PanelEst.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTmi As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtEpsilonE As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEpsilonI As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTme As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtV As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkEsterna As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterna As System.Windows.Forms.CheckBox
    Friend WithEvents PanelInt As System.Windows.Forms.Panel
    Friend WithEvents PanelEst As System.Windows.Forms.Panel
    Friend WithEvents cmbDirezioneFlusso As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
