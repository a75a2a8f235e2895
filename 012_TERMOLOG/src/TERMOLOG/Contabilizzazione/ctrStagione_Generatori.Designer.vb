Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStagione_Generatori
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

    'Richiesto da Progettazione di Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStagione_Generatori))
        Me.gridGeneratori = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkCopia = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.PanelComandi = New System.Windows.Forms.Panel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.ExpandablePanelConsumi = New DevComponents.DotNetBar.ExpandablePanel
        CType(Me.gridGeneratori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelComandi.SuspendLayout()
        Me.ExpandablePanelConsumi.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridGeneratori
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.gridGeneratori, 2)
        resources.ApplyResources(Me.gridGeneratori, "gridGeneratori")
        Me.gridGeneratori.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridGeneratori.Name = "gridGeneratori"
        Me.gridGeneratori.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeDisplayText
        Me.gridGeneratori.ShowDisabledGridAsGray = True
        Me.gridGeneratori.SmartSizeBox = False
        Me.gridGeneratori.UseRightToLeftCompatibleTextBox = True
        Me.gridGeneratori.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Name = "Label1"
        '
        'LinkCopia
        '
        resources.ApplyResources(Me.LinkCopia, "LinkCopia")
        Me.LinkCopia.LinkColor = System.Drawing.Color.Black
        Me.LinkCopia.Name = "LinkCopia"
        Me.LinkCopia.TabStop = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Name = "Panel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gridGeneratori, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelComandi, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'PanelComandi
        '
        Me.PanelComandi.Controls.Add(Me.LinkCopia)
        Me.PanelComandi.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.PanelComandi, "PanelComandi")
        Me.PanelComandi.Name = "PanelComandi"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'ExpandablePanelConsumi
        '
        resources.ApplyResources(Me.ExpandablePanelConsumi, "ExpandablePanelConsumi")
        Me.ExpandablePanelConsumi.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelConsumi.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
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
        'ctrStagione_Generatori
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanelConsumi)
        Me.Name = "ctrStagione_Generatori"
        CType(Me.gridGeneratori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelComandi.ResumeLayout(False)
        Me.PanelComandi.PerformLayout()
        Me.ExpandablePanelConsumi.ResumeLayout(False)
        Me.ExpandablePanelConsumi.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridGeneratori As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkCopia As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelConsumi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelComandi As System.Windows.Forms.Panel

End Class
End Namespace
