<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScenario
    Inherits Syncfusion.WinForms.Controls.SfForm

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
        Me.txtCommento = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnSalva = New DevComponents.DotNetBar.ButtonX()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'txtCommento
        '
        Me.txtCommento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtCommento.AutoSelectAll = True
        Me.txtCommento.BackColor = System.Drawing.Color.White
        Me.txtCommento.Border.Class = "TextBoxBorder"
        Me.txtCommento.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCommento.DisabledBackColor = System.Drawing.Color.White
        Me.txtCommento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCommento.ForeColor = System.Drawing.Color.Black
        Me.txtCommento.Location = New System.Drawing.Point(16, 21)
        Me.txtCommento.Name = "txtCommento"
        Me.txtCommento.PreventEnterBeep = True
        Me.txtCommento.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCommento.Size = New System.Drawing.Size(559, 29)
        Me.txtCommento.TabIndex = 13
        Me.txtCommento.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCommento.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtCommento.WatermarkText = "Una breve descrizione dello scenario"
        '
        'btnSalva
        '
        Me.btnSalva.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSalva.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSalva.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalva.FocusCuesEnabled = False
        Me.btnSalva.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSalva.Location = New System.Drawing.Point(425, 71)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnSalva.Size = New System.Drawing.Size(72, 30)
        Me.btnSalva.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSalva.TabIndex = 14
        Me.btnSalva.Text = "Salva"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnAnnulla.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.FocusCuesEnabled = False
        Me.btnAnnulla.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAnnulla.Location = New System.Drawing.Point(503, 71)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(3)
        Me.btnAnnulla.Size = New System.Drawing.Size(72, 30)
        Me.btnAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAnnulla.TabIndex = 14
        Me.btnAnnulla.Text = "Annulla"
        '
        'frmScenario
        '
        Me.AcceptButton = Me.btnSalva
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnulla
        Me.ClientSize = New System.Drawing.Size(587, 120)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.txtCommento)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScenario"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Style.TitleBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Style.TitleBar.CloseButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.CloseButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Style.TitleBar.ForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.Height = 30
        Me.Style.TitleBar.MaximizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MaximizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MaximizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MinimizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.TextHorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text = "Scenario"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCommento As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnSalva As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX

End Class
