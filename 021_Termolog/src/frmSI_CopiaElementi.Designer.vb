<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSI_CopiaElementi
    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSI_CopiaElementi))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbSIH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbZone = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbCosaCopio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblInfoC = New System.Windows.Forms.Label()
        Me.cmbSIC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.RadioButton1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioButton2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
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
        'cmbSIH
        '
        Me.cmbSIH.DisplayMember = "Text"
        Me.cmbSIH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSIH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbSIH, "cmbSIH")
        Me.cmbSIH.ForeColor = System.Drawing.Color.Black
        Me.cmbSIH.FormattingEnabled = True
        Me.cmbSIH.Name = "cmbSIH"
        Me.cmbSIH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'cmbZone
        '
        Me.cmbZone.DisplayMember = "Text"
        Me.cmbZone.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbZone, "cmbZone")
        Me.cmbZone.ForeColor = System.Drawing.Color.Black
        Me.cmbZone.FormattingEnabled = True
        Me.cmbZone.Name = "cmbZone"
        Me.cmbZone.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'cmbCosaCopio
        '
        Me.cmbCosaCopio.DisplayMember = "Text"
        Me.cmbCosaCopio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCosaCopio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCosaCopio, "cmbCosaCopio")
        Me.cmbCosaCopio.ForeColor = System.Drawing.Color.Black
        Me.cmbCosaCopio.FormattingEnabled = True
        Me.cmbCosaCopio.Name = "cmbCosaCopio"
        Me.cmbCosaCopio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Name = "lblInfo"
        '
        'lblInfoC
        '
        resources.ApplyResources(Me.lblInfoC, "lblInfoC")
        Me.lblInfoC.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoC.Name = "lblInfoC"
        '
        'cmbSIC
        '
        Me.cmbSIC.DisplayMember = "Text"
        Me.cmbSIC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSIC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbSIC, "cmbSIC")
        Me.cmbSIC.ForeColor = System.Drawing.Color.Black
        Me.cmbSIC.FormattingEnabled = True
        Me.cmbSIC.Name = "cmbSIC"
        Me.cmbSIC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        '
        '
        '
        Me.RadioButton1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioButton1.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioButton1.Checked = True
        Me.RadioButton1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioButton1.CheckValue = "Y"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        '
        '
        '
        Me.RadioButton2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioButton2.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'frmSI_CopiaElementi
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.lblInfoC)
        Me.Controls.Add(Me.cmbSIC)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbCosaCopio)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbZone)
        Me.Controls.Add(Me.cmbSIH)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSI_CopiaElementi"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Private WithEvents cmbSIH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents cmbZone As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents cmbCosaCopio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblInfoC As System.Windows.Forms.Label
    Private WithEvents cmbSIC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents RadioButton1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioButton2 As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
