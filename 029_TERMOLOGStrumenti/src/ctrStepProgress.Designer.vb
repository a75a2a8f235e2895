<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStepProgress
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStepProgress))
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.ProgressBar = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.panelStep = New System.Windows.Forms.Panel()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'lblProgress
        '
        resources.ApplyResources(Me.lblProgress, "lblProgress")
        Me.lblProgress.Name = "lblProgress"
        '
        'ProgressBar
        '
        Me.ProgressBar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar.ChunkColor = System.Drawing.Color.Silver
        Me.ProgressBar.ChunkColor2 = System.Drawing.Color.Silver
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.ProgressBar.TextVisible = True
        Me.ProgressBar.Value = 50
        '
        'panelStep
        '
        resources.ApplyResources(Me.panelStep, "panelStep")
        Me.panelStep.Name = "panelStep"
        Me.panelStep.Tag = "1"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAnnulla.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAnnulla.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAnnulla.Symbol = "    "
        Me.btnAnnulla.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'ctrStepProgress
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.panelStep)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblProgress)
        Me.Name = "ctrStepProgress"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents lblProgress As Label
    Private WithEvents ProgressBar As DevComponents.DotNetBar.Controls.ProgressBarX
    Private WithEvents panelStep As Windows.Forms.Panel
    Private WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
End Class
