Imports Syncfusion.Windows.Forms
Imports Syncfusion.Tools.Windows
Imports ctrl = RensaTra.Ctrl
Imports RensaTra
Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_BonusFiscali
    Inherits LogicalForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard_BonusFiscali))
        Me.ctrWizard = New Termolog.BonusFiscali.ctrWizard_BonusFiscali()
        Me.SuspendLayout()
        '
        'ctrWizard
        '
        resources.ApplyResources(Me.ctrWizard, "ctrWizard")
        '
        '
        '
        Me.ctrWizard.BackButtonWidth = 100
        Me.ctrWizard.ButtonHeight = 26
        Me.ctrWizard.ButtonStyle = DevComponents.DotNetBar.eWizardStyle.Office2007
        Me.ctrWizard.CancelButtonWidth = 100
        Me.ctrWizard.Cursor = System.Windows.Forms.Cursors.Default
        Me.ctrWizard.FinishButtonTabIndex = 3
        Me.ctrWizard.FinishButtonWidth = 100
        Me.ctrWizard.FooterHeight = 35
        '
        '
        '
        Me.ctrWizard.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.ctrWizard.FooterStyle.BackColorGradientAngle = 90
        Me.ctrWizard.FooterStyle.BorderBottomWidth = 1
        Me.ctrWizard.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.ctrWizard.FooterStyle.BorderLeftWidth = 1
        Me.ctrWizard.FooterStyle.BorderRightWidth = 1
        Me.ctrWizard.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.ctrWizard.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.ctrWizard.FooterStyle.BorderTopWidth = 1
        Me.ctrWizard.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ctrWizard.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ctrWizard.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ctrWizard.FormAcceptButton = DevComponents.DotNetBar.eWizardFormAcceptButton.None
        Me.ctrWizard.FormCancelButton = DevComponents.DotNetBar.eWizardFormCancelButton.None
        Me.ctrWizard.HeaderCaptionFont = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ctrWizard.HeaderDescriptionFont = New System.Drawing.Font("Arial", 10.0!)
        Me.ctrWizard.HeaderDescriptionIndent = 16
        Me.ctrWizard.HeaderHeight = 45
        Me.ctrWizard.HeaderImage = CType(resources.GetObject("ctrWizard.HeaderImage"), System.Drawing.Image)
        '
        '
        '
        Me.ctrWizard.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ctrWizard.HeaderStyle.BackColorGradientAngle = 90
        Me.ctrWizard.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.ctrWizard.HeaderStyle.BorderBottomWidth = 1
        Me.ctrWizard.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.ctrWizard.HeaderStyle.BorderLeftWidth = 1
        Me.ctrWizard.HeaderStyle.BorderRightWidth = 1
        Me.ctrWizard.HeaderStyle.BorderTopWidth = 1
        Me.ctrWizard.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ctrWizard.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ctrWizard.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ctrWizard.HelpButtonWidth = 100
        Me.ctrWizard.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ctrWizard.Name = "ctrWizard"
        Me.ctrWizard.NextButtonWidth = 100
        '
        'frmWizard_BonusFiscali
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ctrWizard)
        Me.KeyPreview = True
        Me.Name = "frmWizard_BonusFiscali"
        Me.ShowInTaskbar = True
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents ctrWizard As ctrWizard_BonusFiscali

End Class
End Namespace
