<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDownloadAutoupdate
    Inherits System.Windows.Forms.UserControl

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDownloadAutoupdate))
        Me.Progress = New RensaTra.Controlli.LogicalProgress(Me.components)
        Me.lblAutoupdate = New System.Windows.Forms.Label()
        Me.btnAzione = New DevComponents.DotNetBar.ButtonX()
        Me.LinkNovità = New System.Windows.Forms.LinkLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkProblemi = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Progress
        '
        resources.ApplyResources(Me.Progress, "Progress")
        Me.Progress.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Progress.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Progress.ChunkColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Progress.ChunkColor2 = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Progress.LimiteTimer = CType(0UL, ULong)
        Me.Progress.ModalitaTesto = RensaTra.Controlli.LogicalProgress.TipoModalitaTesto.SoloPercentuale
        Me.Progress.Name = "Progress"
        Me.Progress.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Progress.UseWaitCursor = True
        Me.Progress.Value = 50
        '
        'lblAutoupdate
        '
        resources.ApplyResources(Me.lblAutoupdate, "lblAutoupdate")
        Me.lblAutoupdate.Name = "lblAutoupdate"
        '
        'btnAzione
        '
        Me.btnAzione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAzione, "btnAzione")
        Me.btnAzione.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnAzione.Name = "btnAzione"
        Me.btnAzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'LinkNovità
        '
        Me.LinkNovità.ActiveLinkColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.LinkNovità, "LinkNovità")
        Me.LinkNovità.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkNovità.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkNovità.Name = "LinkNovità"
        Me.LinkNovità.TabStop = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LinkNovità)
        Me.Panel1.Controls.Add(Me.btnAzione)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'LinkProblemi
        '
        Me.LinkProblemi.ActiveLinkColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.LinkProblemi, "LinkProblemi")
        Me.LinkProblemi.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkProblemi.Name = "LinkProblemi"
        Me.LinkProblemi.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkProblemi, resources.GetString("LinkProblemi.ToolTip"))
        '
        'ctrDownloadAutoupdate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LinkProblemi)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblAutoupdate)
        Me.Controls.Add(Me.Progress)
        Me.Name = "ctrDownloadAutoupdate"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Progress As RensaTra.Controlli.LogicalProgress
    Private WithEvents lblAutoupdate As System.Windows.Forms.Label
    Friend WithEvents btnAzione As DevComponents.DotNetBar.ButtonX
    Private WithEvents LinkNovità As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents LinkProblemi As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
