<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpzioniNotifiche
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrOpzioniNotifiche))
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.lblFormazione = New DevComponents.DotNetBar.LabelX()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelFocus = New System.Windows.Forms.Panel()
        Me.chkTRV = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSCH = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkACU = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTRM = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelFormazione = New System.Windows.Forms.Panel()
        Me.chkSeminari = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWebinar = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblFocus = New DevComponents.DotNetBar.LabelX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbl.SuspendLayout()
        Me.PanelFocus.SuspendLayout()
        Me.PanelFormazione.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Name = "lblTitolo"
        '
        'lblFormazione
        '
        resources.ApplyResources(Me.lblFormazione, "lblFormazione")
        '
        '
        '
        Me.lblFormazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFormazione.Name = "lblFormazione"
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.PanelFocus, 0, 4)
        Me.tbl.Controls.Add(Me.lblTitolo, 0, 0)
        Me.tbl.Controls.Add(Me.lblFormazione, 0, 1)
        Me.tbl.Controls.Add(Me.PanelFormazione, 0, 2)
        Me.tbl.Controls.Add(Me.lblFocus, 0, 3)
        Me.tbl.Name = "tbl"
        '
        'PanelFocus
        '
        Me.PanelFocus.Controls.Add(Me.chkTRV)
        Me.PanelFocus.Controls.Add(Me.chkSCH)
        Me.PanelFocus.Controls.Add(Me.chkACU)
        Me.PanelFocus.Controls.Add(Me.chkTRM)
        resources.ApplyResources(Me.PanelFocus, "PanelFocus")
        Me.PanelFocus.Name = "PanelFocus"
        '
        'chkTRV
        '
        resources.ApplyResources(Me.chkTRV, "chkTRV")
        '
        '
        '
        Me.chkTRV.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTRV.Name = "chkTRV"
        Me.chkTRV.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkSCH
        '
        resources.ApplyResources(Me.chkSCH, "chkSCH")
        '
        '
        '
        Me.chkSCH.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSCH.Name = "chkSCH"
        Me.chkSCH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkACU
        '
        resources.ApplyResources(Me.chkACU, "chkACU")
        '
        '
        '
        Me.chkACU.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkACU.Name = "chkACU"
        Me.chkACU.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkTRM
        '
        resources.ApplyResources(Me.chkTRM, "chkTRM")
        '
        '
        '
        Me.chkTRM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTRM.Name = "chkTRM"
        Me.chkTRM.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelFormazione
        '
        Me.PanelFormazione.Controls.Add(Me.chkSeminari)
        Me.PanelFormazione.Controls.Add(Me.chkWebinar)
        resources.ApplyResources(Me.PanelFormazione, "PanelFormazione")
        Me.PanelFormazione.Name = "PanelFormazione"
        '
        'chkSeminari
        '
        resources.ApplyResources(Me.chkSeminari, "chkSeminari")
        '
        '
        '
        Me.chkSeminari.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSeminari.Name = "chkSeminari"
        Me.chkSeminari.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkWebinar
        '
        resources.ApplyResources(Me.chkWebinar, "chkWebinar")
        '
        '
        '
        Me.chkWebinar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWebinar.Name = "chkWebinar"
        Me.chkWebinar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblFocus
        '
        resources.ApplyResources(Me.lblFocus, "lblFocus")
        '
        '
        '
        Me.lblFocus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFocus.Name = "lblFocus"
        '
        'ctrOpzioniNotifiche
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrOpzioniNotifiche"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.PanelFocus.ResumeLayout(False)
        Me.PanelFocus.PerformLayout()
        Me.PanelFormazione.ResumeLayout(False)
        Me.PanelFormazione.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Private WithEvents lblFormazione As DevComponents.DotNetBar.LabelX
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents PanelFormazione As Panel
    Private WithEvents chkSeminari As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkWebinar As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents PanelFocus As Panel
    Private WithEvents chkTRV As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkSCH As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkACU As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTRM As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents ToolTip1 As ToolTip
    Private WithEvents lblFocus As DevComponents.DotNetBar.LabelX
End Class
