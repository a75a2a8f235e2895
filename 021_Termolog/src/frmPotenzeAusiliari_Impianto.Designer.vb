<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPotenzeAusiliari_Impianto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPotenzeAusiliari_Impianto))
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelFiIdr = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFiIdr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblW = New System.Windows.Forms.Label()
        Me.lblEta_prima = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.lblEta = New System.Windows.Forms.Label()
        Me.txtEta = New System.Windows.Forms.TextBox()
        Me.lblIDR = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblH = New System.Windows.Forms.Label()
        Me.lblUM_H = New System.Windows.Forms.Label()
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.lblV = New System.Windows.Forms.Label()
        Me.lblUM_V = New System.Windows.Forms.Label()
        Me.txtV = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GradientPanel1 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.lblWvalore = New System.Windows.Forms.Label()
        Me.PanelFiIdr.SuspendLayout()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'PanelFiIdr
        '
        Me.PanelFiIdr.Controls.Add(Me.Label7)
        Me.PanelFiIdr.Controls.Add(Me.Label2)
        Me.PanelFiIdr.Controls.Add(Me.Label5)
        Me.PanelFiIdr.Controls.Add(Me.Label6)
        Me.PanelFiIdr.Controls.Add(Me.txtFiIdr)
        resources.ApplyResources(Me.PanelFiIdr, "PanelFiIdr")
        Me.PanelFiIdr.Name = "PanelFiIdr"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'txtFiIdr
        '
        Me.txtFiIdr.AcceptsReturn = True
        Me.txtFiIdr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFiIdr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiIdr.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtFiIdr, "txtFiIdr")
        Me.txtFiIdr.Name = "txtFiIdr"
        Me.txtFiIdr.ReadOnly = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'lblW
        '
        resources.ApplyResources(Me.lblW, "lblW")
        Me.lblW.BackColor = System.Drawing.Color.Transparent
        Me.lblW.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblW.ForeColor = System.Drawing.Color.Black
        Me.lblW.Name = "lblW"
        '
        'lblEta_prima
        '
        resources.ApplyResources(Me.lblEta_prima, "lblEta_prima")
        Me.lblEta_prima.BackColor = System.Drawing.Color.Transparent
        Me.lblEta_prima.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEta_prima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEta_prima.Name = "lblEta_prima"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Name = "Label52"
        '
        'lblEta
        '
        resources.ApplyResources(Me.lblEta, "lblEta")
        Me.lblEta.BackColor = System.Drawing.Color.Transparent
        Me.lblEta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEta.Name = "lblEta"
        '
        'txtEta
        '
        Me.txtEta.AcceptsReturn = True
        Me.txtEta.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEta.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtEta, "txtEta")
        Me.txtEta.Name = "txtEta"
        Me.txtEta.ReadOnly = True
        '
        'lblIDR
        '
        resources.ApplyResources(Me.lblIDR, "lblIDR")
        Me.lblIDR.BackColor = System.Drawing.Color.Transparent
        Me.lblIDR.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIDR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIDR.Name = "lblIDR"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'lblH
        '
        resources.ApplyResources(Me.lblH, "lblH")
        Me.lblH.BackColor = System.Drawing.Color.Transparent
        Me.lblH.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblH.Name = "lblH"
        '
        'lblUM_H
        '
        resources.ApplyResources(Me.lblUM_H, "lblUM_H")
        Me.lblUM_H.BackColor = System.Drawing.Color.Transparent
        Me.lblUM_H.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUM_H.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUM_H.Name = "lblUM_H"
        '
        'txtH
        '
        Me.txtH.AcceptsReturn = True
        Me.txtH.BackColor = System.Drawing.SystemColors.Window
        Me.txtH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtH.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        '
        'lblV
        '
        resources.ApplyResources(Me.lblV, "lblV")
        Me.lblV.BackColor = System.Drawing.Color.Transparent
        Me.lblV.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblV.Name = "lblV"
        '
        'lblUM_V
        '
        resources.ApplyResources(Me.lblUM_V, "lblUM_V")
        Me.lblUM_V.BackColor = System.Drawing.Color.Transparent
        Me.lblUM_V.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUM_V.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUM_V.Name = "lblUM_V"
        '
        'txtV
        '
        Me.txtV.AcceptsReturn = True
        Me.txtV.BackColor = System.Drawing.SystemColors.Window
        Me.txtV.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtV.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtV, "txtV")
        Me.txtV.Name = "txtV"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'GradientPanel1
        '
        Me.GradientPanel1.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.GradientPanel1.Controls.Add(Me.lblWvalore)
        Me.GradientPanel1.Controls.Add(Me.Label9)
        Me.GradientPanel1.Controls.Add(Me.lblV)
        Me.GradientPanel1.Controls.Add(Me.Label8)
        Me.GradientPanel1.Controls.Add(Me.txtV)
        Me.GradientPanel1.Controls.Add(Me.PanelFiIdr)
        Me.GradientPanel1.Controls.Add(Me.lblUM_V)
        Me.GradientPanel1.Controls.Add(Me.Label1)
        Me.GradientPanel1.Controls.Add(Me.txtH)
        Me.GradientPanel1.Controls.Add(Me.lblW)
        Me.GradientPanel1.Controls.Add(Me.lblUM_H)
        Me.GradientPanel1.Controls.Add(Me.lblH)
        Me.GradientPanel1.Controls.Add(Me.lblEta_prima)
        Me.GradientPanel1.Controls.Add(Me.Label3)
        Me.GradientPanel1.Controls.Add(Me.Label52)
        Me.GradientPanel1.Controls.Add(Me.Label4)
        Me.GradientPanel1.Controls.Add(Me.lblEta)
        Me.GradientPanel1.Controls.Add(Me.lblIDR)
        Me.GradientPanel1.Controls.Add(Me.txtEta)
        resources.ApplyResources(Me.GradientPanel1, "GradientPanel1")
        Me.GradientPanel1.Name = "GradientPanel1"
        '
        'lblWvalore
        '
        Me.lblWvalore.BackColor = System.Drawing.Color.Transparent
        Me.lblWvalore.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblWvalore, "lblWvalore")
        Me.lblWvalore.ForeColor = System.Drawing.Color.Black
        Me.lblWvalore.Name = "lblWvalore"
        '
        'frmPotenzeAusiliari_Impianto
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.GradientPanel1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPotenzeAusiliari_Impianto"
        Me.PanelFiIdr.ResumeLayout(False)
        Me.PanelFiIdr.PerformLayout()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GradientPanel1.ResumeLayout(False)
        Me.GradientPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblH As System.Windows.Forms.Label
    Public WithEvents lblUM_H As System.Windows.Forms.Label
    Public WithEvents txtH As System.Windows.Forms.TextBox
    Public WithEvents lblV As System.Windows.Forms.Label
    Public WithEvents lblUM_V As System.Windows.Forms.Label
    Public WithEvents txtV As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents lblIDR As System.Windows.Forms.Label
    Public WithEvents lblEta As System.Windows.Forms.Label
    Public WithEvents txtEta As System.Windows.Forms.TextBox
    Public WithEvents Label52 As System.Windows.Forms.Label
    Public WithEvents lblEta_prima As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblW As System.Windows.Forms.Label
    Friend WithEvents PanelFiIdr As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtFiIdr As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GradientPanel1 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Public WithEvents lblWvalore As System.Windows.Forms.Label

End Class
