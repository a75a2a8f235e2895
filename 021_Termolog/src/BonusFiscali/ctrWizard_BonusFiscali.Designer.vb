Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_BonusFiscali
    Inherits RensaTra.Controlli.LogicalWizard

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_BonusFiscali))
        Me.chkWizard = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.panelFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelFooter
        '
        Me.panelFooter.Controls.Add(Me.chkWizard)
        Me.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelFooter.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelFooter.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelFooter.Controls.SetChildIndex(Me.chkWizard, 0)
        '
        'chkWizard
        '
        resources.ApplyResources(Me.chkWizard, "chkWizard")
        '
        '
        '
        Me.chkWizard.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkWizard.Name = "chkWizard"
        Me.chkWizard.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ctrWizard_BonusFiscali
        '
        resources.ApplyResources(Me, "$this")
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
        Me.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.LabelText
        Me.Name = "ctrWizard_BonusFiscali"
        Me.Controls.SetChildIndex(Me.panelFooter, 0)
        Me.panelFooter.ResumeLayout(False)
        Me.panelFooter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents chkWizard As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
End Namespace
