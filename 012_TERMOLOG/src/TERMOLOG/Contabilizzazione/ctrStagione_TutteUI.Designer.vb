Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStagione_TutteUI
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
    'può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante progettazione del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStagione_TutteUI))
        Me.LinkImportaCont = New System.Windows.Forms.LinkLabel()
        Me.LinkImportaUR = New System.Windows.Forms.LinkLabel()
        Me.gridUR = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridContatoriAppartamenti = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelContAppartamenti = New System.Windows.Forms.Panel()
        Me.LinkEsportaCont = New System.Windows.Forms.LinkLabel()
        Me.LinkCopiaCont = New System.Windows.Forms.LinkLabel()
        Me.PanelURAppartamenti = New System.Windows.Forms.Panel()
        Me.LinkEsportaUR = New System.Windows.Forms.LinkLabel()
        Me.LinkCopiaUR = New System.Windows.Forms.LinkLabel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ServizioHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServizioWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServizioCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpandablePanelEdificio = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelEdi = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.gridContatoriEdifici = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ExpandablePanelAppartamenti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelAppartamentiUR = New DevComponents.DotNetBar.ExpandablePanel()
        CType(Me.gridUR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridContatoriAppartamenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelContAppartamenti.SuspendLayout()
        Me.PanelURAppartamenti.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ExpandablePanelEdificio.SuspendLayout()
        Me.PanelEdi.SuspendLayout()
        CType(Me.gridContatoriEdifici, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelAppartamenti.SuspendLayout()
        Me.ExpandablePanelAppartamentiUR.SuspendLayout()
        Me.SuspendLayout()
        '
        'LinkImportaCont
        '
        resources.ApplyResources(Me.LinkImportaCont, "LinkImportaCont")
        Me.LinkImportaCont.LinkColor = System.Drawing.Color.Black
        Me.LinkImportaCont.Name = "LinkImportaCont"
        Me.LinkImportaCont.TabStop = True
        '
        'LinkImportaUR
        '
        resources.ApplyResources(Me.LinkImportaUR, "LinkImportaUR")
        Me.LinkImportaUR.LinkColor = System.Drawing.Color.Black
        Me.LinkImportaUR.Name = "LinkImportaUR"
        Me.LinkImportaUR.TabStop = True
        '
        'gridUR
        '
        Me.gridUR.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        resources.ApplyResources(Me.gridUR, "gridUR")
        Me.gridUR.Name = "gridUR"
        Me.gridUR.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeText
        Me.gridUR.SmartSizeBox = False
        Me.gridUR.UseRightToLeftCompatibleTextBox = True
        Me.gridUR.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'gridContatoriAppartamenti
        '
        Me.gridContatoriAppartamenti.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        resources.ApplyResources(Me.gridContatoriAppartamenti, "gridContatoriAppartamenti")
        Me.gridContatoriAppartamenti.Name = "gridContatoriAppartamenti"
        Me.gridContatoriAppartamenti.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeText
        Me.gridContatoriAppartamenti.SmartSizeBox = False
        Me.gridContatoriAppartamenti.UseRightToLeftCompatibleTextBox = True
        Me.gridContatoriAppartamenti.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'PanelContAppartamenti
        '
        resources.ApplyResources(Me.PanelContAppartamenti, "PanelContAppartamenti")
        Me.PanelContAppartamenti.BackColor = System.Drawing.Color.White
        Me.PanelContAppartamenti.Controls.Add(Me.LinkEsportaCont)
        Me.PanelContAppartamenti.Controls.Add(Me.LinkCopiaCont)
        Me.PanelContAppartamenti.Controls.Add(Me.LinkImportaCont)
        Me.PanelContAppartamenti.Controls.Add(Me.gridContatoriAppartamenti)
        Me.PanelContAppartamenti.Name = "PanelContAppartamenti"
        '
        'LinkEsportaCont
        '
        resources.ApplyResources(Me.LinkEsportaCont, "LinkEsportaCont")
        Me.LinkEsportaCont.LinkColor = System.Drawing.Color.Black
        Me.LinkEsportaCont.Name = "LinkEsportaCont"
        Me.LinkEsportaCont.TabStop = True
        '
        'LinkCopiaCont
        '
        resources.ApplyResources(Me.LinkCopiaCont, "LinkCopiaCont")
        Me.LinkCopiaCont.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaCont.Name = "LinkCopiaCont"
        Me.LinkCopiaCont.TabStop = True
        '
        'PanelURAppartamenti
        '
        resources.ApplyResources(Me.PanelURAppartamenti, "PanelURAppartamenti")
        Me.PanelURAppartamenti.BackColor = System.Drawing.Color.White
        Me.PanelURAppartamenti.Controls.Add(Me.LinkEsportaUR)
        Me.PanelURAppartamenti.Controls.Add(Me.LinkCopiaUR)
        Me.PanelURAppartamenti.Controls.Add(Me.gridUR)
        Me.PanelURAppartamenti.Controls.Add(Me.LinkImportaUR)
        Me.PanelURAppartamenti.Name = "PanelURAppartamenti"
        '
        'LinkEsportaUR
        '
        resources.ApplyResources(Me.LinkEsportaUR, "LinkEsportaUR")
        Me.LinkEsportaUR.LinkColor = System.Drawing.Color.Black
        Me.LinkEsportaUR.Name = "LinkEsportaUR"
        Me.LinkEsportaUR.TabStop = True
        '
        'LinkCopiaUR
        '
        resources.ApplyResources(Me.LinkCopiaUR, "LinkCopiaUR")
        Me.LinkCopiaUR.LinkColor = System.Drawing.Color.Black
        Me.LinkCopiaUR.Name = "LinkCopiaUR"
        Me.LinkCopiaUR.TabStop = True
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ServizioHToolStripMenuItem, Me.ServizioWToolStripMenuItem, Me.ServizioCToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'ServizioHToolStripMenuItem
        '
        Me.ServizioHToolStripMenuItem.Name = "ServizioHToolStripMenuItem"
        resources.ApplyResources(Me.ServizioHToolStripMenuItem, "ServizioHToolStripMenuItem")
        '
        'ServizioWToolStripMenuItem
        '
        Me.ServizioWToolStripMenuItem.Name = "ServizioWToolStripMenuItem"
        resources.ApplyResources(Me.ServizioWToolStripMenuItem, "ServizioWToolStripMenuItem")
        '
        'ServizioCToolStripMenuItem
        '
        Me.ServizioCToolStripMenuItem.Name = "ServizioCToolStripMenuItem"
        resources.ApplyResources(Me.ServizioCToolStripMenuItem, "ServizioCToolStripMenuItem")
        '
        'ExpandablePanelEdificio
        '
        resources.ApplyResources(Me.ExpandablePanelEdificio, "ExpandablePanelEdificio")
        Me.ExpandablePanelEdificio.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelEdificio.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelEdificio.Controls.Add(Me.PanelEdi)
        Me.ExpandablePanelEdificio.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelEdificio.HideControlsWhenCollapsed = True
        Me.ExpandablePanelEdificio.Name = "ExpandablePanelEdificio"
        '
        '
        '
        Me.ExpandablePanelEdificio.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelEdificio.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelEdificio.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelEdificio.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelEdificio.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelEdificio.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelEdificio.Style.GradientAngle = 90
        Me.ExpandablePanelEdificio.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelEdificio.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelEdificio.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelEdificio.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RoundedRectangle
        Me.ExpandablePanelEdificio.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelEdificio.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelEdificio.TitleStyle.GradientAngle = 90
        '
        'PanelEdi
        '
        resources.ApplyResources(Me.PanelEdi, "PanelEdi")
        Me.PanelEdi.BackColor = System.Drawing.Color.White
        Me.PanelEdi.Controls.Add(Me.Label12)
        Me.PanelEdi.Controls.Add(Me.gridContatoriEdifici)
        Me.PanelEdi.Name = "PanelEdi"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'gridContatoriEdifici
        '
        resources.ApplyResources(Me.gridContatoriEdifici, "gridContatoriEdifici")
        Me.gridContatoriEdifici.Name = "gridContatoriEdifici"
        Me.gridContatoriEdifici.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeText
        Me.gridContatoriEdifici.ShowDisabledGridAsGray = True
        Me.gridContatoriEdifici.SmartSizeBox = False
        Me.gridContatoriEdifici.UseRightToLeftCompatibleTextBox = True
        Me.gridContatoriEdifici.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ExpandablePanelAppartamenti
        '
        resources.ApplyResources(Me.ExpandablePanelAppartamenti, "ExpandablePanelAppartamenti")
        Me.ExpandablePanelAppartamenti.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelAppartamenti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelAppartamenti.Controls.Add(Me.PanelContAppartamenti)
        Me.ExpandablePanelAppartamenti.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAppartamenti.HideControlsWhenCollapsed = True
        Me.ExpandablePanelAppartamenti.Name = "ExpandablePanelAppartamenti"
        '
        '
        '
        Me.ExpandablePanelAppartamenti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAppartamenti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAppartamenti.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelAppartamenti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAppartamenti.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelAppartamenti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAppartamenti.Style.GradientAngle = 90
        Me.ExpandablePanelAppartamenti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAppartamenti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAppartamenti.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelAppartamenti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RoundedRectangle
        Me.ExpandablePanelAppartamenti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAppartamenti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAppartamenti.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelAppartamentiUR
        '
        resources.ApplyResources(Me.ExpandablePanelAppartamentiUR, "ExpandablePanelAppartamentiUR")
        Me.ExpandablePanelAppartamentiUR.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelAppartamentiUR.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelAppartamentiUR.Controls.Add(Me.PanelURAppartamenti)
        Me.ExpandablePanelAppartamentiUR.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAppartamentiUR.HideControlsWhenCollapsed = True
        Me.ExpandablePanelAppartamentiUR.Name = "ExpandablePanelAppartamentiUR"
        '
        '
        '
        Me.ExpandablePanelAppartamentiUR.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAppartamentiUR.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAppartamentiUR.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelAppartamentiUR.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAppartamentiUR.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelAppartamentiUR.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAppartamentiUR.Style.GradientAngle = 90
        Me.ExpandablePanelAppartamentiUR.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAppartamentiUR.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAppartamentiUR.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelAppartamentiUR.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RoundedRectangle
        Me.ExpandablePanelAppartamentiUR.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAppartamentiUR.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAppartamentiUR.TitleStyle.GradientAngle = 90
        '
        'ctrStagione_TutteUI
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelAppartamentiUR)
        Me.Controls.Add(Me.ExpandablePanelAppartamenti)
        Me.Controls.Add(Me.ExpandablePanelEdificio)
        Me.Name = "ctrStagione_TutteUI"
        CType(Me.gridUR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridContatoriAppartamenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelContAppartamenti.ResumeLayout(False)
        Me.PanelContAppartamenti.PerformLayout()
        Me.PanelURAppartamenti.ResumeLayout(False)
        Me.PanelURAppartamenti.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ExpandablePanelEdificio.ResumeLayout(False)
        Me.ExpandablePanelEdificio.PerformLayout()
        Me.PanelEdi.ResumeLayout(False)
        Me.PanelEdi.PerformLayout()
        CType(Me.gridContatoriEdifici, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelAppartamenti.ResumeLayout(False)
        Me.ExpandablePanelAppartamenti.PerformLayout()
        Me.ExpandablePanelAppartamentiUR.ResumeLayout(False)
        Me.ExpandablePanelAppartamentiUR.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ServizioHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServizioWToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServizioCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PanelContAppartamenti As System.Windows.Forms.Panel
    Private WithEvents LinkImportaCont As System.Windows.Forms.LinkLabel
    Private WithEvents LinkImportaUR As System.Windows.Forms.LinkLabel
    Private WithEvents gridUR As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents gridContatoriAppartamenti As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents PanelURAppartamenti As System.Windows.Forms.Panel
    Private WithEvents LinkCopiaCont As System.Windows.Forms.LinkLabel
    Private WithEvents LinkCopiaUR As System.Windows.Forms.LinkLabel
    Private WithEvents LinkEsportaCont As System.Windows.Forms.LinkLabel
    Private WithEvents LinkEsportaUR As System.Windows.Forms.LinkLabel
    Friend WithEvents ExpandablePanelEdificio As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelAppartamenti As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelAppartamentiUR As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelEdi As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents gridContatoriEdifici As Syncfusion.Windows.Forms.Grid.GridControl

End Class
End Namespace
