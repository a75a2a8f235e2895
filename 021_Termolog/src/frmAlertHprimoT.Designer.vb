<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlertHprimoT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlertHprimoT))
        Me.lblAvviso = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.PicAlert = New System.Windows.Forms.PictureBox()
        Me.LinkStrutture = New System.Windows.Forms.LinkLabel()
        Me.LinkAbilita = New System.Windows.Forms.LinkLabel()
        Me.pnlBottoni = New System.Windows.Forms.Panel()
        CType(Me.PicAlert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottoni.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAvviso
        '
        resources.ApplyResources(Me.lblAvviso, "lblAvviso")
        Me.lblAvviso.Name = "lblAvviso"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'PicAlert
        '
        resources.ApplyResources(Me.PicAlert, "PicAlert")
        Me.PicAlert.Image = My.Resources.Resources.AlertHprimoT
        Me.PicAlert.Name = "PicAlert"
        Me.PicAlert.TabStop = False
        '
        'LinkStrutture
        '
        resources.ApplyResources(Me.LinkStrutture, "LinkStrutture")
        Me.LinkStrutture.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkStrutture.LinkColor = System.Drawing.Color.Black
        Me.LinkStrutture.Name = "LinkStrutture"
        Me.LinkStrutture.TabStop = True
        '
        'LinkAbilita
        '
        resources.ApplyResources(Me.LinkAbilita, "LinkAbilita")
        Me.LinkAbilita.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkAbilita.LinkColor = System.Drawing.Color.Black
        Me.LinkAbilita.Name = "LinkAbilita"
        Me.LinkAbilita.TabStop = True
        '
        'pnlBottoni
        '
        Me.pnlBottoni.Controls.Add(Me.btnOK)
        Me.pnlBottoni.Controls.Add(Me.LinkAbilita)
        Me.pnlBottoni.Controls.Add(Me.LinkStrutture)
        resources.ApplyResources(Me.pnlBottoni, "pnlBottoni")
        Me.pnlBottoni.Name = "pnlBottoni"
        '
        'frmAlertHprimoT
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PicAlert)
        Me.Controls.Add(Me.pnlBottoni)
        Me.Controls.Add(Me.lblAvviso)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlertHprimoT"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TopMost = True
        CType(Me.PicAlert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottoni.ResumeLayout(False)
        Me.pnlBottoni.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents lblAvviso As Label
    Private WithEvents btnOK As Button
    Private WithEvents PicAlert As PictureBox
    Friend WithEvents LinkStrutture As LinkLabel
    Friend WithEvents LinkAbilita As LinkLabel
    Friend WithEvents pnlBottoni As Panel
End Class
