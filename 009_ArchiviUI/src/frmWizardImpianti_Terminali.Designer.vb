<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardImpianti_Terminali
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
        Me.OK_Button = New DevComponents.DotNetBar.ButtonX
        Me.Cancel_Button = New DevComponents.DotNetBar.ButtonX
        Me.CtrWizardImpianti_Terminali1 = New ArchiviUI.ctrWizardImpianti_Terminali
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OK_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.OK_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.OK_Button.FocusCuesEnabled = False
        Me.OK_Button.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.OK_Button.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.OK_Button.Location = New System.Drawing.Point(436, 472)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(69, 24)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.TextColor = System.Drawing.Color.White
        '
        'Cancel_Button
        '
        Me.Cancel_Button.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Cancel_Button.BackColor = System.Drawing.Color.White
        Me.Cancel_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FocusCuesEnabled = False
        Me.Cancel_Button.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Cancel_Button.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.Cancel_Button.Location = New System.Drawing.Point(352, 472)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(69, 24)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annulla"
        Me.Cancel_Button.TextColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        '
        'CtrWizardImpianti_Terminali1
        '
        Me.CtrWizardImpianti_Terminali1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtrWizardImpianti_Terminali1.BackColor = System.Drawing.Color.White
        Me.CtrWizardImpianti_Terminali1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrWizardImpianti_Terminali1.Location = New System.Drawing.Point(12, -4)
        Me.CtrWizardImpianti_Terminali1.Name = "CtrWizardImpianti_Terminali1"
        Me.CtrWizardImpianti_Terminali1.Size = New System.Drawing.Size(831, 465)
        Me.CtrWizardImpianti_Terminali1.TabIndex = 1
        '
        'frmWizardImpianti_Terminali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.BorderColor = System.Drawing.Color.Silver
        Me.BorderThickness = 1
        Me.CancelButton = Me.Cancel_Button
        Me.CaptionBarColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(858, 506)
        Me.ControlBox = False
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.CtrWizardImpianti_Terminali1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.DropShadow = True
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizardImpianti_Terminali"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Cancel_Button As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CtrWizardImpianti_Terminali1 As ArchiviUI.ctrWizardImpianti_Terminali
End Class
