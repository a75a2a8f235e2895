<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLogIn
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLogIn))
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.PanelLogin_Centrale = New System.Windows.Forms.Panel()
        Me.txtPwd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtEmail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LinkLabelTerminiECondizioni = New System.Windows.Forms.LinkLabel()
        Me.btnAccedi = New System.Windows.Forms.Button()
        Me.LinkForgotPassword = New System.Windows.Forms.LinkLabel()
        Me.PanelProxy = New System.Windows.Forms.Panel()
        Me.chkProxy = New System.Windows.Forms.CheckBox()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtIndProxy = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtPorta = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtUsrProxy = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtPwdProxy = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelLogin_Centrale.SuspendLayout()
        Me.PanelProxy.SuspendLayout()
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelHeader
        '
        resources.ApplyResources(Me.PanelHeader, "PanelHeader")
        Me.tbl.SetColumnSpan(Me.PanelHeader, 3)
        Me.PanelHeader.Name = "PanelHeader"
        '
        'PanelLogin_Centrale
        '
        resources.ApplyResources(Me.PanelLogin_Centrale, "PanelLogin_Centrale")
        Me.PanelLogin_Centrale.Controls.Add(Me.txtPwd)
        Me.PanelLogin_Centrale.Controls.Add(Me.txtEmail)
        Me.PanelLogin_Centrale.Controls.Add(Me.chkProxy)
        Me.PanelLogin_Centrale.Controls.Add(Me.LinkLabelTerminiECondizioni)
        Me.PanelLogin_Centrale.Controls.Add(Me.btnAccedi)
        Me.PanelLogin_Centrale.Controls.Add(Me.LinkForgotPassword)
        Me.PanelLogin_Centrale.Name = "PanelLogin_Centrale"
        '
        'txtPwd
        '
        Me.txtPwd.Border.Class = "TextBoxBorder"
        Me.txtPwd.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPwd, "txtPwd")
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtPwd, resources.GetString("txtPwd.ToolTip"))
        Me.txtPwd.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtEmail
        '
        Me.txtEmail.Border.Class = "TextBoxBorder"
        Me.txtEmail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtEmail, resources.GetString("txtEmail.ToolTip"))
        Me.txtEmail.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonMatchingText
        Me.txtEmail.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'LinkLabelTerminiECondizioni
        '
        resources.ApplyResources(Me.LinkLabelTerminiECondizioni, "LinkLabelTerminiECondizioni")
        Me.LinkLabelTerminiECondizioni.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelTerminiECondizioni.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTerminiECondizioni.Name = "LinkLabelTerminiECondizioni"
        Me.LinkLabelTerminiECondizioni.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabelTerminiECondizioni, resources.GetString("LinkLabelTerminiECondizioni.ToolTip"))
        '
        'btnAccedi
        '
        Me.btnAccedi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnAccedi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnAccedi, "btnAccedi")
        Me.btnAccedi.Name = "btnAccedi"
        Me.btnAccedi.UseVisualStyleBackColor = False
        '
        'LinkForgotPassword
        '
        resources.ApplyResources(Me.LinkForgotPassword, "LinkForgotPassword")
        Me.LinkForgotPassword.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkForgotPassword.LinkColor = System.Drawing.Color.Black
        Me.LinkForgotPassword.Name = "LinkForgotPassword"
        Me.LinkForgotPassword.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkForgotPassword, resources.GetString("LinkForgotPassword.ToolTip"))
        '
        'PanelProxy
        '
        resources.ApplyResources(Me.PanelProxy, "PanelProxy")
        Me.PanelProxy.Controls.Add(Me.txtPwdProxy)
        Me.PanelProxy.Controls.Add(Me.txtUsrProxy)
        Me.PanelProxy.Controls.Add(Me.txtPorta)
        Me.PanelProxy.Controls.Add(Me.txtIndProxy)
        Me.PanelProxy.Name = "PanelProxy"
        '
        'chkProxy
        '
        resources.ApplyResources(Me.chkProxy, "chkProxy")
        Me.chkProxy.Name = "chkProxy"
        Me.ToolTip1.SetToolTip(Me.chkProxy, resources.GetString("chkProxy.ToolTip"))
        Me.chkProxy.UseVisualStyleBackColor = True
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.PanelLogin_Centrale, 1, 1)
        Me.tbl.Controls.Add(Me.PanelHeader, 0, 0)
        Me.tbl.Controls.Add(Me.PanelProxy, 1, 3)
        Me.tbl.Name = "tbl"
        '
        'txtIndProxy
        '
        Me.txtIndProxy.Border.Class = "TextBoxBorder"
        Me.txtIndProxy.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtIndProxy, "txtIndProxy")
        Me.txtIndProxy.Name = "txtIndProxy"
        Me.txtIndProxy.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtIndProxy, resources.GetString("txtIndProxy.ToolTip"))
        Me.txtIndProxy.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtPorta
        '
        Me.txtPorta.Border.Class = "TextBoxBorder"
        Me.txtPorta.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPorta, "txtPorta")
        Me.txtPorta.Name = "txtPorta"
        Me.txtPorta.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtPorta, resources.GetString("txtPorta.ToolTip"))
        Me.txtPorta.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtUsrProxy
        '
        Me.txtUsrProxy.Border.Class = "TextBoxBorder"
        Me.txtUsrProxy.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtUsrProxy, "txtUsrProxy")
        Me.txtUsrProxy.Name = "txtUsrProxy"
        Me.txtUsrProxy.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtUsrProxy, resources.GetString("txtUsrProxy.ToolTip"))
        Me.txtUsrProxy.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtPwdProxy
        '
        Me.txtPwdProxy.Border.Class = "TextBoxBorder"
        Me.txtPwdProxy.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPwdProxy, "txtPwdProxy")
        Me.txtPwdProxy.Name = "txtPwdProxy"
        Me.txtPwdProxy.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtPwdProxy, resources.GetString("txtPwdProxy.ToolTip"))
        Me.txtPwdProxy.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'ctrLogIn
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrLogIn"
        Me.PanelLogin_Centrale.ResumeLayout(False)
        Me.PanelLogin_Centrale.PerformLayout()
        Me.PanelProxy.ResumeLayout(False)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PanelHeader As System.Windows.Forms.Panel
    Private WithEvents PanelLogin_Centrale As System.Windows.Forms.Panel
    Private WithEvents LinkLabelTerminiECondizioni As System.Windows.Forms.LinkLabel
    Private WithEvents btnAccedi As System.Windows.Forms.Button
    Private WithEvents LinkForgotPassword As System.Windows.Forms.LinkLabel
    Private WithEvents PanelProxy As System.Windows.Forms.Panel
    Private WithEvents chkProxy As System.Windows.Forms.CheckBox
    Friend WithEvents txtPwd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtEmail As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents txtPwdProxy As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtUsrProxy As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPorta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndProxy As DevComponents.DotNetBar.Controls.TextBoxX
End Class
