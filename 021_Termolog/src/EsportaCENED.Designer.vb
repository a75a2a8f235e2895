<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EsportaCENED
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
        Me.checkCEER = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.checkCENED = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tblPulsanti = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New DevComponents.DotNetBar.ButtonX()
        Me.Cancel_Button = New DevComponents.DotNetBar.ButtonX()
        Me.tblPulsanti.SuspendLayout()
        Me.SuspendLayout()
        '
        'checkCEER
        '
        Me.checkCEER.AutoSize = True
        Me.checkCEER.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.checkCEER.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.checkCEER.Checked = True
        Me.checkCEER.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkCEER.CheckValue = "Y"
        Me.checkCEER.FocusCuesEnabled = False
        Me.checkCEER.Location = New System.Drawing.Point(29, 31)
        Me.checkCEER.Name = "checkCEER"
        Me.checkCEER.Size = New System.Drawing.Size(375, 20)
        Me.checkCEER.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.checkCEER.TabIndex = 2
        Me.checkCEER.Text = "Esporta il file .XML da caricare sul <b>catasto energetico CEER</b>"
        '
        'checkCENED
        '
        Me.checkCENED.AutoSize = True
        Me.checkCENED.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.checkCENED.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.checkCENED.FocusCuesEnabled = False
        Me.checkCENED.Location = New System.Drawing.Point(29, 73)
        Me.checkCENED.Name = "checkCENED"
        Me.checkCENED.Size = New System.Drawing.Size(556, 20)
        Me.checkCENED.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.checkCENED.TabIndex = 3
        Me.checkCENED.Text = "Esporta il file.zip per il <b>software CENED+2</b> (non valido per la consegna de" & _
    "ll'APE in catasto)"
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
        Me.tblPulsanti.Location = New System.Drawing.Point(441, 103)
        Me.tblPulsanti.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tblPulsanti.Name = "tblPulsanti"
        Me.tblPulsanti.RowCount = 1
        Me.tblPulsanti.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPulsanti.Size = New System.Drawing.Size(172, 43)
        Me.tblPulsanti.TabIndex = 4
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
        'EsportaCENED
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(615, 149)
        Me.Controls.Add(Me.tblPulsanti)
        Me.Controls.Add(Me.checkCENED)
        Me.Controls.Add(Me.checkCEER)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MaximumSize = New System.Drawing.Size(627, 185)
        Me.MinimumSize = New System.Drawing.Size(627, 185)
        Me.Name = "EsportaCENED"
        Me.ShowMaximizeBox = False
        Me.ShowMinimizeBox = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Esporta XML"
        Me.tblPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents checkCEER As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents checkCENED As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents tblPulsanti As System.Windows.Forms.TableLayoutPanel
    Private WithEvents OK_Button As DevComponents.DotNetBar.ButtonX
    Private WithEvents Cancel_Button As DevComponents.DotNetBar.ButtonX

End Class
