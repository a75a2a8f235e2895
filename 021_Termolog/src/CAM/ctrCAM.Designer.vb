Namespace CAM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCAM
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
    'Può essere modificata nella finestra Progettazione.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCAM))
        Me.TabVerifiche = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabControlCAM = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.StepProgress = New TERMOLOG.Strumenti.ctrStepProgress()
        Me.TabRiciclabilita = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabOpzioni = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        CType(Me.TabControlCAM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlCAM.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabVerifiche
        '
        Me.TabVerifiche.Image = Nothing
        Me.TabVerifiche.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabVerifiche, "TabVerifiche")
        Me.TabVerifiche.Name = "TabVerifiche"
        Me.TabVerifiche.ShowCloseButton = False
        Me.TabVerifiche.ThemesEnabled = False
        '
        'TabControlCAM
        '
        Me.TabControlCAM.ActiveTabColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.TabControlCAM, "TabControlCAM")
        Me.TabControlCAM.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlCAM.AdjustTopGap = 1
        Me.TabControlCAM.BeforeTouchSize = New System.Drawing.Size(695, 488)
        Me.TabControlCAM.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlCAM.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlCAM.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlCAM.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlCAM.CloseTabOnMiddleClick = False
        Me.TabControlCAM.Controls.Add(Me.TabVerifiche)
        Me.TabControlCAM.Controls.Add(Me.TabRiciclabilita)
        Me.TabControlCAM.Controls.Add(Me.TabOpzioni)
        Me.TabControlCAM.FocusOnTabClick = False
        Me.TabControlCAM.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlCAM.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlCAM.Name = "TabControlCAM"
        Me.TabControlCAM.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlCAM.ShowSeparator = True
        Me.TabControlCAM.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlCAM.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlCAM.ThemeName = "TabRendererMetro"
        Me.TabControlCAM.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        Me.TabControlCAM.ThemeStyle.PrimitiveButtonStyle.PressedBackColor = System.Drawing.Color.White
        Me.TabControlCAM.ThemeStyle.TabStyle.DisabledActiveForeColor = System.Drawing.Color.White
        '
        'StepProgress
        '
        Me.StepProgress.BackColor = System.Drawing.Color.White
        Me.StepProgress.CurrentStep = 0
        resources.ApplyResources(Me.StepProgress, "StepProgress")
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.Name = "StepProgress"
        Me.StepProgress.StepVisibile = True
        '
        'TabRiciclabilita
        '
        Me.TabRiciclabilita.Image = Nothing
        Me.TabRiciclabilita.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabRiciclabilita, "TabRiciclabilita")
        Me.TabRiciclabilita.Name = "TabRiciclabilita"
        Me.TabRiciclabilita.ShowCloseButton = False
        Me.TabRiciclabilita.ThemesEnabled = False
        '
        'TabOpzioni
        '
        Me.TabOpzioni.Image = Nothing
        Me.TabOpzioni.ImageSize = New System.Drawing.Size(24, 24)
        resources.ApplyResources(Me.TabOpzioni, "TabOpzioni")
        Me.TabOpzioni.Name = "TabOpzioni"
        Me.TabOpzioni.ShowCloseButton = False
        Me.TabOpzioni.ThemesEnabled = False
        '
        'ctrCAM
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.StepProgress)
        Me.Controls.Add(Me.TabControlCAM)
        Me.Name = "ctrCAM"
        CType(Me.TabControlCAM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlCAM.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TabVerifiche As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Private WithEvents TabControlCAM As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Private WithEvents StepProgress As TERMOLOG.Strumenti.ctrStepProgress
    Private WithEvents TabOpzioni As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Private WithEvents TabRiciclabilita As Syncfusion.Windows.Forms.Tools.TabPageAdv

End Class
End Namespace
