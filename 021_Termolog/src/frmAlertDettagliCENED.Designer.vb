<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlertDettagliCENED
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlertDettagliCENED))
        Me.lblAvviso = New System.Windows.Forms.Label()
        Me.pnlBottoni = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.LinkAbilita = New System.Windows.Forms.LinkLabel()
        Me.LinkStrutture = New System.Windows.Forms.LinkLabel()
        Me.PicAlert = New System.Windows.Forms.PictureBox()
        Me.pnlBottoni.SuspendLayout()
        CType(Me.PicAlert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAvviso
        '
        resources.ApplyResources(Me.lblAvviso, "lblAvviso")
        Me.lblAvviso.Name = "lblAvviso"
        '
        'pnlBottoni
        '
        Me.pnlBottoni.Controls.Add(Me.btnOK)
        Me.pnlBottoni.Controls.Add(Me.LinkAbilita)
        Me.pnlBottoni.Controls.Add(Me.LinkStrutture)
        resources.ApplyResources(Me.pnlBottoni, "pnlBottoni")
        Me.pnlBottoni.Name = "pnlBottoni"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'LinkAbilita
        '
        resources.ApplyResources(Me.LinkAbilita, "LinkAbilita")
        Me.LinkAbilita.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkAbilita.LinkColor = System.Drawing.Color.Black
        Me.LinkAbilita.Name = "LinkAbilita"
        Me.LinkAbilita.TabStop = True
        '
        'LinkStrutture
        '
        resources.ApplyResources(Me.LinkStrutture, "LinkStrutture")
        Me.LinkStrutture.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkStrutture.LinkColor = System.Drawing.Color.Black
        Me.LinkStrutture.Name = "LinkStrutture"
        Me.LinkStrutture.TabStop = True
        '
        'PicAlert
        '
        Me.PicAlert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PicAlert, "PicAlert")
        Me.PicAlert.Name = "PicAlert"
        Me.PicAlert.TabStop = False
        '
        'frmAlertDettagliCENED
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
        Me.Name = "frmAlertDettagliCENED"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TopMost = True
        Me.pnlBottoni.ResumeLayout(False)
        Me.pnlBottoni.PerformLayout()
        CType(Me.PicAlert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblAvviso As Label
    Friend WithEvents pnlBottoni As Panel
    Private WithEvents btnOK As Button
    Friend WithEvents LinkAbilita As LinkLabel
    Friend WithEvents LinkStrutture As LinkLabel
    Private WithEvents PicAlert As PictureBox
End Class
