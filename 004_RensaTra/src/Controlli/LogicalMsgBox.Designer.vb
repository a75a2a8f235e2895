Namespace Controlli
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class LogicalMsgBox
        Inherits LogicalForm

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
            Me.tblMsg = New System.Windows.Forms.TableLayoutPanel()
            Me.lblMsg = New DevComponents.DotNetBar.LabelX()
            Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
            Me.OK_Button = New DevComponents.DotNetBar.ButtonX()
            Me.Cancel_Button = New DevComponents.DotNetBar.ButtonX()
            Me.tblMsg.SuspendLayout()
            Me.tblPulsanti.SuspendLayout()
            Me.SuspendLayout()
            '
            'tblMsg
            '
            Me.tblMsg.AutoSize = True
            Me.tblMsg.ColumnCount = 1
            Me.tblMsg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
            Me.tblMsg.Controls.Add(Me.lblMsg, 0, 0)
            Me.tblMsg.Controls.Add(Me.tblPulsanti, 0, 1)
            Me.tblMsg.Dock = System.Windows.Forms.DockStyle.Top
            Me.tblMsg.Location = New System.Drawing.Point(0, 0)
            Me.tblMsg.Name = "tblMsg"
            Me.tblMsg.Padding = New System.Windows.Forms.Padding(5, 10, 5, 5)
            Me.tblMsg.RowCount = 2
            Me.tblMsg.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.tblMsg.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.tblMsg.Size = New System.Drawing.Size(488, 154)
            Me.tblMsg.TabIndex = 0
            '
            'lblMsg
            '
            '
            '
            '
            Me.lblMsg.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
            Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Top
            Me.lblMsg.Font = New System.Drawing.Font("Segoe UI", 12.0!)
            Me.lblMsg.Location = New System.Drawing.Point(8, 14)
            Me.lblMsg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
            Me.lblMsg.Name = "lblMsg"
            Me.lblMsg.Size = New System.Drawing.Size(472, 80)
            Me.lblMsg.TabIndex = 2
            Me.lblMsg.Text = "Ho importato il ponte agli elementi finiti." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ricordati di riaprirlo e ricalcolarlo per aggiornare le" & _
        " condizioni al contorno"
            Me.lblMsg.WordWrap = True
            '
            'tblPulsanti
            '
            Me.tblPulsanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.tblPulsanti.AutoSize = True
            Me.tblPulsanti.ColumnCount = 2
            Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.tblPulsanti.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.tblPulsanti.Controls.Add(Me.OK_Button, 0, 0)
            Me.tblPulsanti.Controls.Add(Me.Cancel_Button, 1, 0)
            Me.tblPulsanti.Location = New System.Drawing.Point(308, 102)
            Me.tblPulsanti.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
            Me.tblPulsanti.Name = "tblPulsanti"
            Me.tblPulsanti.RowCount = 1
            Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
            Me.tblPulsanti.Size = New System.Drawing.Size(172, 43)
            Me.tblPulsanti.TabIndex = 1
            '
            'OK_Button
            '
            Me.OK_Button.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
            Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.OK_Button.FocusCuesEnabled = False
            Me.OK_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.OK_Button.Location = New System.Drawing.Point(3, 4)
            Me.OK_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
            Me.OK_Button.Name = "OK_Button"
            Me.OK_Button.Size = New System.Drawing.Size(80, 35)
            Me.OK_Button.TabIndex = 0
            Me.OK_Button.Text = "OK"
            '
            'Cancel_Button
            '
            Me.Cancel_Button.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
            Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
            Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Cancel_Button.FocusCuesEnabled = False
            Me.Cancel_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.Cancel_Button.Location = New System.Drawing.Point(89, 4)
            Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
            Me.Cancel_Button.Name = "Cancel_Button"
            Me.Cancel_Button.Size = New System.Drawing.Size(80, 35)
            Me.Cancel_Button.TabIndex = 1
            Me.Cancel_Button.Text = "Annulla"
            '
            'LogicalMsgBox
            '
            Me.AcceptButton = Me.OK_Button
            Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.Cancel_Button
            Me.ClientSize = New System.Drawing.Size(488, 154)
            Me.Controls.Add(Me.tblMsg)
            Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "LogicalMsgBox"
            Me.Text = "Attenzione"
            Me.tblMsg.ResumeLayout(False)
            Me.tblMsg.PerformLayout()
            Me.tblPulsanti.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Private WithEvents tblMsg As System.Windows.Forms.TableLayoutPanel
        Private WithEvents tblPulsanti As System.Windows.Forms.TableLayoutPanel
        Private WithEvents OK_Button As DevComponents.DotNetBar.ButtonX
        Private WithEvents Cancel_Button As DevComponents.DotNetBar.ButtonX
        Private WithEvents lblMsg As DevComponents.DotNetBar.LabelX
    End Class
End Namespace
