Option Strict Off
Option Explicit On
Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLetturaContatore
    Inherits System.Windows.Forms.UserControl

    'Component overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLetturaContatore))
        Me.txtL2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtL1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtConsumo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDelta = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblUm1 = New System.Windows.Forms.Label()
        Me.lblUm2 = New System.Windows.Forms.Label()
        Me.lblUm3 = New System.Windows.Forms.Label()
        Me.lblUm4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtL2
        '
        resources.ApplyResources(Me.txtL2, "txtL2")
        Me.txtL2.Name = "txtL2"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'txtL1
        '
        resources.ApplyResources(Me.txtL1, "txtL1")
        Me.txtL1.Name = "txtL1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtConsumo
        '
        resources.ApplyResources(Me.txtConsumo, "txtConsumo")
        Me.txtConsumo.Name = "txtConsumo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtDelta
        '
        resources.ApplyResources(Me.txtDelta, "txtDelta")
        Me.txtDelta.Name = "txtDelta"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblUm1
        '
        resources.ApplyResources(Me.lblUm1, "lblUm1")
        Me.lblUm1.BackColor = System.Drawing.Color.Transparent
        Me.lblUm1.Name = "lblUm1"
        '
        'lblUm2
        '
        resources.ApplyResources(Me.lblUm2, "lblUm2")
        Me.lblUm2.BackColor = System.Drawing.Color.Transparent
        Me.lblUm2.Name = "lblUm2"
        '
        'lblUm3
        '
        resources.ApplyResources(Me.lblUm3, "lblUm3")
        Me.lblUm3.BackColor = System.Drawing.Color.Transparent
        Me.lblUm3.Name = "lblUm3"
        '
        'lblUm4
        '
        resources.ApplyResources(Me.lblUm4, "lblUm4")
        Me.lblUm4.BackColor = System.Drawing.Color.Transparent
        Me.lblUm4.Name = "lblUm4"
        '
        'ctrLetturaContatore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblUm4)
        Me.Controls.Add(Me.lblUm3)
        Me.Controls.Add(Me.lblUm2)
        Me.Controls.Add(Me.lblUm1)
        Me.Controls.Add(Me.txtDelta)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtConsumo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtL2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtL1)
        Me.Controls.Add(Me.Label4)
        Me.Name = "ctrLetturaContatore"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtL2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtL1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtConsumo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDelta As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblUm1 As System.Windows.Forms.Label
    Friend WithEvents lblUm2 As System.Windows.Forms.Label
    Friend WithEvents lblUm3 As System.Windows.Forms.Label
    Friend WithEvents lblUm4 As System.Windows.Forms.Label

End Class
End Namespace
