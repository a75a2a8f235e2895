Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrRisultatiVerificheEDetrazioni
    Inherits System.Windows.Forms.UserControl

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultatiVerificheEDetrazioni))
        Me.SplitContainerRisultati = New System.Windows.Forms.SplitContainer()
        Me.PanelVerifiche = New DevComponents.DotNetBar.ItemPanel()
        Me.PanelCalcola = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.lblCalcola = New System.Windows.Forms.Label()
        Me.PanelNoRisultati = New System.Windows.Forms.Panel()
        Me.lblNoVerifiche = New System.Windows.Forms.Label()
        CType(Me.SplitContainerRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRisultati.Panel1.SuspendLayout()
        Me.SplitContainerRisultati.Panel2.SuspendLayout()
        Me.SplitContainerRisultati.SuspendLayout()
        Me.PanelCalcola.SuspendLayout()
        Me.PanelNoRisultati.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerRisultati
        '
        resources.ApplyResources(Me.SplitContainerRisultati, "SplitContainerRisultati")
        Me.SplitContainerRisultati.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerRisultati.Name = "SplitContainerRisultati"
        '
        'SplitContainerRisultati.Panel1
        '
        Me.SplitContainerRisultati.Panel1.Controls.Add(Me.PanelVerifiche)
        '
        'SplitContainerRisultati.Panel2
        '
        Me.SplitContainerRisultati.Panel2.Controls.Add(Me.PanelCalcola)
        resources.ApplyResources(Me.SplitContainerRisultati.Panel2, "SplitContainerRisultati.Panel2")
        '
        'PanelVerifiche
        '
        Me.PanelVerifiche.BackgroundStyle.Class = "ItemPanel"
        Me.PanelVerifiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PanelVerifiche.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.PanelVerifiche, "PanelVerifiche")
        Me.PanelVerifiche.DragDropSupport = True
        Me.PanelVerifiche.ItemSpacing = 0
        Me.PanelVerifiche.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.PanelVerifiche.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.PanelVerifiche.Name = "PanelVerifiche"
        '
        'PanelCalcola
        '
        resources.ApplyResources(Me.PanelCalcola, "PanelCalcola")
        Me.PanelCalcola.Controls.Add(Me.lblCalcola)
        Me.PanelCalcola.Name = "PanelCalcola"
        '
        'lblCalcola
        '
        resources.ApplyResources(Me.lblCalcola, "lblCalcola")
        Me.lblCalcola.Name = "lblCalcola"
        '
        'PanelNoRisultati
        '
        Me.PanelNoRisultati.Controls.Add(Me.lblNoVerifiche)
        resources.ApplyResources(Me.PanelNoRisultati, "PanelNoRisultati")
        Me.PanelNoRisultati.Name = "PanelNoRisultati"
        '
        'lblNoVerifiche
        '
        resources.ApplyResources(Me.lblNoVerifiche, "lblNoVerifiche")
        Me.lblNoVerifiche.Name = "lblNoVerifiche"
        '
        'ctrRisultatiVerificheEDetrazioni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelNoRisultati)
        Me.Controls.Add(Me.SplitContainerRisultati)
        Me.Name = "ctrRisultatiVerificheEDetrazioni"
        Me.SplitContainerRisultati.Panel1.ResumeLayout(False)
        Me.SplitContainerRisultati.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRisultati.ResumeLayout(False)
        Me.PanelCalcola.ResumeLayout(False)
        Me.PanelCalcola.PerformLayout()
        Me.PanelNoRisultati.ResumeLayout(False)
        Me.PanelNoRisultati.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents SplitContainerRisultati As Windows.Forms.SplitContainer
    Private WithEvents PanelVerifiche As DevComponents.DotNetBar.ItemPanel
    Private WithEvents PanelCalcola As RensaTra.Controlli.PanelNoScrollOnFocus
    Private WithEvents lblCalcola As Windows.Forms.Label
    Friend WithEvents PanelNoRisultati As Windows.Forms.Panel
    Friend WithEvents lblNoVerifiche As Windows.Forms.Label
End Class
End Namespace
