Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStagione_Vettori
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
    'Può venir modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStagione_Vettori))
        Me.gridContVettori = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkCopia = New System.Windows.Forms.LinkLabel()
        Me.ExpandablePanelConsumi = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        CType(Me.gridContVettori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelConsumi.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridContVettori
        '
        Me.gridContVettori.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        resources.ApplyResources(Me.gridContVettori, "gridContVettori")
        Me.gridContVettori.Name = "gridContVettori"
        Me.gridContVettori.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeDataModel
        Me.gridContVettori.ShowDisabledGridAsGray = True
        Me.gridContVettori.SmartSizeBox = False
        Me.gridContVettori.UseRightToLeftCompatibleTextBox = True
        Me.gridContVettori.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'LinkCopia
        '
        resources.ApplyResources(Me.LinkCopia, "LinkCopia")
        Me.LinkCopia.LinkColor = System.Drawing.Color.Black
        Me.LinkCopia.Name = "LinkCopia"
        Me.LinkCopia.TabStop = True
        '
        'ExpandablePanelConsumi
        '
        resources.ApplyResources(Me.ExpandablePanelConsumi, "ExpandablePanelConsumi")
        Me.ExpandablePanelConsumi.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelConsumi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelConsumi.Controls.Add(Me.Panel1)
        Me.ExpandablePanelConsumi.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelConsumi.HideControlsWhenCollapsed = True
        Me.ExpandablePanelConsumi.Name = "ExpandablePanelConsumi"
        Me.ExpandablePanelConsumi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelConsumi.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelConsumi.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelConsumi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelConsumi.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelConsumi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelConsumi.Style.GradientAngle = 90
        Me.ExpandablePanelConsumi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelConsumi.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelConsumi.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelConsumi.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelConsumi.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelConsumi.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelConsumi.TitleStyle.GradientAngle = 90
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.LinkCopia)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.gridContVettori)
        Me.Panel1.Name = "Panel1"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'ctrStagione_Vettori
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanelConsumi)
        Me.Name = "ctrStagione_Vettori"
        CType(Me.gridContVettori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelConsumi.ResumeLayout(False)
        Me.ExpandablePanelConsumi.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gridContVettori As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkCopia As System.Windows.Forms.LinkLabel
    Friend WithEvents ExpandablePanelConsumi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
End Namespace
