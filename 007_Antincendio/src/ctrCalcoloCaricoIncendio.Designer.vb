<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCalcoloCaricoIncendio
    Inherits LOGICAL_ControlliBase.Controlli.LogicalWizard

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    Me.SuspendLayout()
    '
    'panelFooter
    '
    Me.panelFooter.Location = New System.Drawing.Point(0, 554)
    Me.panelFooter.Size = New System.Drawing.Size(1200, 46)
    Me.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.panelFooter.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.panelFooter.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'ctrCalcoloCaricoIncendio
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.HeaderStyle.BackColorGradientAngle = 90
    Me.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
    Me.HeaderStyle.BorderBottomWidth = 1
    Me.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
    Me.HeaderStyle.BorderLeftWidth = 1
    Me.HeaderStyle.BorderRightWidth = 1
    Me.HeaderStyle.BorderTopWidth = 1
    Me.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
    Me.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.Name = "ctrCalcoloCaricoIncendio"
    Me.Size = New System.Drawing.Size(1200, 600)
    Me.Controls.SetChildIndex(Me.panelFooter, 0)
    Me.ResumeLayout(False)

    End Sub

End Class
