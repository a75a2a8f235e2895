<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfronta_Opzioni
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfronta_Opzioni))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbMatCappotto = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.PanelOpzioni_CalcoloArea = New System.Windows.Forms.Panel()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.chkCappottoInterno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.txtVarAreaLocali = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtVarAreaDisperdente = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkCalcolaArea = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtPercorso = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelOpzioni_CalcoloArea.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbMatCappotto
        '
        Me.cmbMatCappotto.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbMatCappotto.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbMatCappotto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbMatCappotto.ButtonDropDown.Visible = True
        Me.cmbMatCappotto.Columns.Add(Me.ColumnHeader1)
        Me.cmbMatCappotto.Columns.Add(Me.ColumnHeader2)
        Me.cmbMatCappotto.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        resources.ApplyResources(Me.cmbMatCappotto, "cmbMatCappotto")
        Me.cmbMatCappotto.Name = "cmbMatCappotto"
        Me.cmbMatCappotto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Editable = False
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Editable = False
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.SortingEnabled = False
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'PanelOpzioni_CalcoloArea
        '
        resources.ApplyResources(Me.PanelOpzioni_CalcoloArea, "PanelOpzioni_CalcoloArea")
        Me.PanelOpzioni_CalcoloArea.BackColor = System.Drawing.Color.White
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label128)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label129)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.chkCappottoInterno)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label126)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label127)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.txtVarAreaLocali)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.txtVarAreaDisperdente)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.chkCalcolaArea)
        Me.PanelOpzioni_CalcoloArea.Name = "PanelOpzioni_CalcoloArea"
        '
        'Label128
        '
        resources.ApplyResources(Me.Label128, "Label128")
        Me.Label128.Name = "Label128"
        '
        'Label129
        '
        resources.ApplyResources(Me.Label129, "Label129")
        Me.Label129.Name = "Label129"
        '
        'chkCappottoInterno
        '
        resources.ApplyResources(Me.chkCappottoInterno, "chkCappottoInterno")
        '
        '
        '
        Me.chkCappottoInterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCappottoInterno.Name = "chkCappottoInterno"
        Me.chkCappottoInterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label126
        '
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.Name = "Label126"
        '
        'Label127
        '
        resources.ApplyResources(Me.Label127, "Label127")
        Me.Label127.Name = "Label127"
        '
        'txtVarAreaLocali
        '
        Me.txtVarAreaLocali.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtVarAreaLocali.Border.Class = "TextBoxBorder"
        Me.txtVarAreaLocali.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVarAreaLocali.DisabledBackColor = System.Drawing.Color.White
        Me.txtVarAreaLocali.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtVarAreaLocali, "txtVarAreaLocali")
        Me.txtVarAreaLocali.Name = "txtVarAreaLocali"
        Me.txtVarAreaLocali.PreventEnterBeep = True
        '
        'txtVarAreaDisperdente
        '
        Me.txtVarAreaDisperdente.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtVarAreaDisperdente.Border.Class = "TextBoxBorder"
        Me.txtVarAreaDisperdente.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVarAreaDisperdente.DisabledBackColor = System.Drawing.Color.White
        Me.txtVarAreaDisperdente.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtVarAreaDisperdente, "txtVarAreaDisperdente")
        Me.txtVarAreaDisperdente.Name = "txtVarAreaDisperdente"
        Me.txtVarAreaDisperdente.PreventEnterBeep = True
        '
        'chkCalcolaArea
        '
        '
        '
        '
        Me.chkCalcolaArea.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkCalcolaArea, "chkCalcolaArea")
        Me.chkCalcolaArea.Name = "chkCalcolaArea"
        Me.chkCalcolaArea.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.txtPercorso)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmbMatCappotto)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Name = "Panel1"
        '
        'txtPercorso
        '
        '
        '
        '
        Me.txtPercorso.Border.Class = "TextBoxBorder"
        Me.txtPercorso.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPercorso, "txtPercorso")
        Me.txtPercorso.Name = "txtPercorso"
        Me.txtPercorso.PreventEnterBeep = True
        Me.txtPercorso.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtPercorso.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'frmConfronta_Opzioni
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelOpzioni_CalcoloArea)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfronta_Opzioni"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelOpzioni_CalcoloArea.ResumeLayout(False)
        Me.PanelOpzioni_CalcoloArea.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbMatCappotto As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents PanelOpzioni_CalcoloArea As System.Windows.Forms.Panel
    Friend WithEvents Label128 As Label
    Friend WithEvents Label129 As Label
    Friend WithEvents chkCappottoInterno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label126 As Label
    Friend WithEvents Label127 As Label
    Friend WithEvents txtVarAreaLocali As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtVarAreaDisperdente As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkCalcolaArea As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtPercorso As DevComponents.DotNetBar.Controls.TextBoxX
End Class
