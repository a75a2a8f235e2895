<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsporta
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelRelXCerx = New System.Windows.Forms.Panel()
        Me.chkAPE = New System.Windows.Forms.RadioButton()
        Me.chkL10 = New System.Windows.Forms.RadioButton()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.btnApri = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelRelXCerx.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelRelXCerx
        '
        Me.PanelRelXCerx.Controls.Add(Me.chkAPE)
        Me.PanelRelXCerx.Controls.Add(Me.chkL10)
        Me.PanelRelXCerx.Location = New System.Drawing.Point(16, 43)
        Me.PanelRelXCerx.Name = "PanelRelXCerx"
        Me.PanelRelXCerx.Size = New System.Drawing.Size(256, 73)
        Me.PanelRelXCerx.TabIndex = 14
        '
        'chkAPE
        '
        Me.chkAPE.AutoSize = True
        Me.chkAPE.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkAPE.Location = New System.Drawing.Point(39, 37)
        Me.chkAPE.Name = "chkAPE"
        Me.chkAPE.Size = New System.Drawing.Size(108, 23)
        Me.chkAPE.TabIndex = 0
        Me.chkAPE.TabStop = True
        Me.chkAPE.Text = "Certificazione"
        Me.chkAPE.UseVisualStyleBackColor = True
        '
        'chkL10
        '
        Me.chkL10.AutoSize = True
        Me.chkL10.Checked = True
        Me.chkL10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkL10.Location = New System.Drawing.Point(39, 7)
        Me.chkL10.Name = "chkL10"
        Me.chkL10.Size = New System.Drawing.Size(81, 23)
        Me.chkL10.TabIndex = 0
        Me.chkL10.TabStop = True
        Me.chkL10.Text = "Progetto"
        Me.chkL10.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAnnulla.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAnnulla.FocusCuesEnabled = False
        Me.btnAnnulla.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAnnulla.Location = New System.Drawing.Point(214, 141)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnAnnulla.Size = New System.Drawing.Size(100, 30)
        Me.btnAnnulla.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnAnnulla.TabIndex = 10
        Me.btnAnnulla.Text = "Annulla"
        '
        'btnApri
        '
        Me.btnApri.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnApri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApri.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnApri.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnApri.FocusCuesEnabled = False
        Me.btnApri.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnApri.Location = New System.Drawing.Point(320, 141)
        Me.btnApri.Name = "btnApri"
        Me.btnApri.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnApri.Size = New System.Drawing.Size(100, 30)
        Me.btnApri.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnApri.TabIndex = 11
        Me.btnApri.Text = "Converti"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(39, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 19)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Quale documento vuoi creare?"
        '
        'frmEsporta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(432, 183)
        Me.Controls.Add(Me.PanelRelXCerx)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnApri)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEsporta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esporta..."
        Me.PanelRelXCerx.ResumeLayout(False)
        Me.PanelRelXCerx.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelRelXCerx As System.Windows.Forms.Panel
    Friend WithEvents chkAPE As System.Windows.Forms.RadioButton
    Friend WithEvents chkL10 As System.Windows.Forms.RadioButton
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnApri As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
