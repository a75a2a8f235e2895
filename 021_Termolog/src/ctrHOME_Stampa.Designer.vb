<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrHOME_Stampa
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrHOME_Stampa))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Buttonstyle = New System.Windows.Forms.Button()
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.RulerBar2 = New TXTextControl.RulerBar()
        Me.RulerBar1 = New TXTextControl.RulerBar()
        Me.ButtonBar1 = New TXTextControl.ButtonBar()
        Me.StatusBar1 = New TXTextControl.StatusBar()
        Me.ExpandablePanelDocumenti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel_trv = New System.Windows.Forms.Panel()
        Me.trv = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ElementStyle5 = New DevComponents.DotNetBar.ElementStyle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CompilaDocumentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApprovaRevisioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EsportaDOCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportaPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportaTUTTOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyleNormale = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyleBold = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.pctImmagine = New System.Windows.Forms.PictureBox()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RelazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DettagliDiCalcoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.APEConevevlarixPOSTInterventoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.APEConevnevlarixANTEInterventoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelProgressX = New System.Windows.Forms.Panel()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.lblProgressX = New System.Windows.Forms.Label()
        Me.WebView21 = New Microsoft.Web.WebView2.WinForms.WebView2()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ExpandablePanelDocumenti.SuspendLayout()
        Me.Panel_trv.SuspendLayout()
        CType(Me.trv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelProgress.SuspendLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.PanelProgressX.SuspendLayout()
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1Collapsed = True
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Buttonstyle)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextControl1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.WebView21)
        Me.SplitContainer1.Panel2.Controls.Add(Me.RulerBar2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.RulerBar1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButtonBar1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StatusBar1)
        '
        'Buttonstyle
        '
        Me.Buttonstyle.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Buttonstyle, "Buttonstyle")
        Me.Buttonstyle.Name = "Buttonstyle"
        Me.Buttonstyle.UseVisualStyleBackColor = True
        '
        'TextControl1
        '
        Me.TextControl1.DisplayColors.DesktopColor = System.Drawing.Color.WhiteSmoke
        Me.TextControl1.DisplayColors.LightShadowColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.TextControl1, "TextControl1")
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.UserNames = Nothing
        Me.TextControl1.VerticalRulerBar = Me.RulerBar2
        '
        'RulerBar2
        '
        Me.RulerBar2.Alignment = TXTextControl.RulerBarAlignment.Left
        Me.RulerBar2.BackColor = System.Drawing.Color.White
        Me.RulerBar2.BorderStyle = CType((TXTextControl.RulerBarBorderLeft.None Or TXTextControl.RulerBarBorderTop.None), TXTextControl.RulerBarBorderStyle)
        resources.ApplyResources(Me.RulerBar2, "RulerBar2")
        Me.RulerBar2.Name = "RulerBar2"
        '
        'RulerBar1
        '
        Me.RulerBar1.BackColor = System.Drawing.Color.White
        Me.RulerBar1.BorderStyle = CType((TXTextControl.RulerBarBorderLeft.None Or TXTextControl.RulerBarBorderTop.None), TXTextControl.RulerBarBorderStyle)
        resources.ApplyResources(Me.RulerBar1, "RulerBar1")
        Me.RulerBar1.Name = "RulerBar1"
        '
        'ButtonBar1
        '
        Me.ButtonBar1.BackColor = System.Drawing.Color.White
        Me.ButtonBar1.BorderStyle = CType((TXTextControl.ButtonBarBorderLeft.Top Or TXTextControl.ButtonBarBorderRight.Bottom), TXTextControl.ButtonBarBorderStyle)
        Me.ButtonBar1.ButtonStyle = TXTextControl.ButtonStyle.MaterialFlat
        resources.ApplyResources(Me.ButtonBar1, "ButtonBar1")
        Me.ButtonBar1.Name = "ButtonBar1"
        '
        'StatusBar1
        '
        Me.StatusBar1.BackColor = System.Drawing.Color.White
        Me.StatusBar1.BorderStyle = CType((TXTextControl.StatusBarBorderTop.Top Or TXTextControl.StatusBarBorderRight.Right), TXTextControl.StatusBarBorderStyle)
        resources.ApplyResources(Me.StatusBar1, "StatusBar1")
        Me.StatusBar1.Name = "StatusBar1"
        '
        'ExpandablePanelDocumenti
        '
        Me.ExpandablePanelDocumenti.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDocumenti.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.RightToLeft
        Me.ExpandablePanelDocumenti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelDocumenti.Controls.Add(Me.Panel_trv)
        Me.ExpandablePanelDocumenti.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelDocumenti, "ExpandablePanelDocumenti")
        Me.ExpandablePanelDocumenti.ExpandOnTitleClick = True
        Me.ExpandablePanelDocumenti.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDocumenti.Name = "ExpandablePanelDocumenti"
        Me.ExpandablePanelDocumenti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDocumenti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDocumenti.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.None
        Me.ExpandablePanelDocumenti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDocumenti.Style.GradientAngle = 90
        Me.ExpandablePanelDocumenti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDocumenti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDocumenti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDocumenti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDocumenti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDocumenti.TitleStyle.GradientAngle = 90
        '
        'Panel_trv
        '
        Me.Panel_trv.Controls.Add(Me.trv)
        resources.ApplyResources(Me.Panel_trv, "Panel_trv")
        Me.Panel_trv.Name = "Panel_trv"
        '
        'trv
        '
        Me.trv.AllowDrop = True
        Me.trv.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.trv.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.trv.BackgroundStyle.Class = "TreeBorderKey"
        Me.trv.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.trv.Columns.Add(Me.ColumnHeader1)
        Me.trv.Columns.Add(Me.ColumnHeader2)
        Me.trv.ColumnsBackgroundStyle = Me.ElementStyle5
        Me.trv.ColumnStyleNormal = Me.ElementStyle5
        Me.trv.ColumnsVisible = False
        Me.trv.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.trv, "trv")
        Me.trv.DragDropEnabled = False
        Me.trv.ImageIndex = 0
        Me.trv.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.trv.Name = "trv"
        Me.trv.NodesConnector = Me.NodeConnector1
        Me.trv.NodeSpacing = 6
        Me.trv.NodeStyle = Me.ElementStyleNormale
        Me.trv.PathSeparator = ";"
        Me.trv.ScrollBarAppearance = DevComponents.DotNetBar.eScrollBarAppearance.ApplicationScroll
        Me.trv.Styles.Add(Me.ElementStyleNormale)
        Me.trv.Styles.Add(Me.ElementStyle5)
        Me.trv.Styles.Add(Me.ElementStyleBold)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ElementStyle5
        '
        Me.ElementStyle5.BackColor = System.Drawing.Color.White
        Me.ElementStyle5.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle5.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle5.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyle5.BorderBottomWidth = 1
        Me.ElementStyle5.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle5.MaximumHeight = 20
        Me.ElementStyle5.Name = "ElementStyle5"
        Me.ElementStyle5.PaddingBottom = 5
        Me.ElementStyle5.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ElementStyle5.TextColor = System.Drawing.Color.Black
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CompilaDocumentoToolStripMenuItem, Me.ApprovaRevisioneToolStripMenuItem, Me.ToolStripMenuItem2, Me.EsportaDOCToolStripMenuItem, Me.EsportaPDFToolStripMenuItem, Me.EsportaTUTTOToolStripMenuItem, Me.StampaToolStripMenuItem, Me.ToolStripMenuItem3, Me.ModificaToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.ToolStripMenuItem1, Me.AnnullaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'CompilaDocumentoToolStripMenuItem
        '
        Me.CompilaDocumentoToolStripMenuItem.Name = "CompilaDocumentoToolStripMenuItem"
        resources.ApplyResources(Me.CompilaDocumentoToolStripMenuItem, "CompilaDocumentoToolStripMenuItem")
        '
        'ApprovaRevisioneToolStripMenuItem
        '
        Me.ApprovaRevisioneToolStripMenuItem.Name = "ApprovaRevisioneToolStripMenuItem"
        resources.ApplyResources(Me.ApprovaRevisioneToolStripMenuItem, "ApprovaRevisioneToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'EsportaDOCToolStripMenuItem
        '
        Me.EsportaDOCToolStripMenuItem.Name = "EsportaDOCToolStripMenuItem"
        resources.ApplyResources(Me.EsportaDOCToolStripMenuItem, "EsportaDOCToolStripMenuItem")
        '
        'EsportaPDFToolStripMenuItem
        '
        Me.EsportaPDFToolStripMenuItem.Name = "EsportaPDFToolStripMenuItem"
        resources.ApplyResources(Me.EsportaPDFToolStripMenuItem, "EsportaPDFToolStripMenuItem")
        '
        'EsportaTUTTOToolStripMenuItem
        '
        Me.EsportaTUTTOToolStripMenuItem.Name = "EsportaTUTTOToolStripMenuItem"
        resources.ApplyResources(Me.EsportaTUTTOToolStripMenuItem, "EsportaTUTTOToolStripMenuItem")
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        resources.ApplyResources(Me.StampaToolStripMenuItem, "StampaToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        resources.ApplyResources(Me.ModificaToolStripMenuItem, "ModificaToolStripMenuItem")
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Image = My.Resources.Resources.elimina_16
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        resources.ApplyResources(Me.EliminaToolStripMenuItem, "EliminaToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        resources.ApplyResources(Me.AnnullaToolStripMenuItem, "AnnullaToolStripMenuItem")
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyleNormale
        '
        Me.ElementStyleNormale.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.ElementStyleNormale.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyleNormale.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyleNormale.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyleNormale.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyleNormale.Name = "ElementStyleNormale"
        Me.ElementStyleNormale.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyleBold
        '
        Me.ElementStyleBold.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.ElementStyleBold.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyleBold.BorderBottomColor = System.Drawing.Color.Silver
        Me.ElementStyleBold.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyleBold.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyleBold.Name = "ElementStyleBold"
        Me.ElementStyleBold.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelProgress
        '
        Me.PanelProgress.Controls.Add(Me.pctImmagine)
        Me.PanelProgress.Controls.Add(Me.ProgressBar2)
        Me.PanelProgress.Controls.Add(Me.Label1)
        Me.PanelProgress.Controls.Add(Me.ProgressBar1)
        resources.ApplyResources(Me.PanelProgress, "PanelProgress")
        Me.PanelProgress.Name = "PanelProgress"
        '
        'pctImmagine
        '
        Me.pctImmagine.Image = My.Resources.Resources.riscaldamento_
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.TabStop = False
        '
        'ProgressBar2
        '
        resources.ApplyResources(Me.ProgressBar2, "ProgressBar2")
        Me.ProgressBar2.Name = "ProgressBar2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RelazioneToolStripMenuItem, Me.DettagliDiCalcoloToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        resources.ApplyResources(Me.ContextMenuStrip2, "ContextMenuStrip2")
        '
        'RelazioneToolStripMenuItem
        '
        Me.RelazioneToolStripMenuItem.Name = "RelazioneToolStripMenuItem"
        resources.ApplyResources(Me.RelazioneToolStripMenuItem, "RelazioneToolStripMenuItem")
        '
        'DettagliDiCalcoloToolStripMenuItem
        '
        Me.DettagliDiCalcoloToolStripMenuItem.Name = "DettagliDiCalcoloToolStripMenuItem"
        resources.ApplyResources(Me.DettagliDiCalcoloToolStripMenuItem, "DettagliDiCalcoloToolStripMenuItem")
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.APEConevevlarixPOSTInterventoToolStripMenuItem, Me.APEConevnevlarixANTEInterventoToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        resources.ApplyResources(Me.ContextMenuStrip3, "ContextMenuStrip3")
        '
        'APEConevevlarixPOSTInterventoToolStripMenuItem
        '
        Me.APEConevevlarixPOSTInterventoToolStripMenuItem.Name = "APEConevevlarixPOSTInterventoToolStripMenuItem"
        resources.ApplyResources(Me.APEConevevlarixPOSTInterventoToolStripMenuItem, "APEConevevlarixPOSTInterventoToolStripMenuItem")
        '
        'APEConevnevlarixANTEInterventoToolStripMenuItem
        '
        Me.APEConevnevlarixANTEInterventoToolStripMenuItem.Name = "APEConevnevlarixANTEInterventoToolStripMenuItem"
        resources.ApplyResources(Me.APEConevnevlarixANTEInterventoToolStripMenuItem, "APEConevnevlarixANTEInterventoToolStripMenuItem")
        '
        'PanelProgressX
        '
        Me.PanelProgressX.Controls.Add(Me.ProgressBarX1)
        Me.PanelProgressX.Controls.Add(Me.lblProgressX)
        resources.ApplyResources(Me.PanelProgressX, "PanelProgressX")
        Me.PanelProgressX.Name = "PanelProgressX"
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ProgressBarX1, "ProgressBarX1")
        Me.ProgressBarX1.Name = "ProgressBarX1"
        '
        'lblProgressX
        '
        resources.ApplyResources(Me.lblProgressX, "lblProgressX")
        Me.lblProgressX.Name = "lblProgressX"
        '
        'WebView21
        '
        Me.WebView21.BackColor = System.Drawing.Color.Gray
        Me.WebView21.CreationProperties = Nothing
        Me.WebView21.DefaultBackgroundColor = System.Drawing.Color.White
        resources.ApplyResources(Me.WebView21, "WebView21")
        Me.WebView21.Name = "WebView21"
        Me.WebView21.ZoomFactor = 1.0R
        '
        'ctrHOME_Stampa
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelProgressX)
        Me.Controls.Add(Me.PanelProgress)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ExpandablePanelDocumenti)
        Me.Name = "ctrHOME_Stampa"
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ExpandablePanelDocumenti.ResumeLayout(False)
        Me.Panel_trv.ResumeLayout(False)
        CType(Me.trv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelProgress.ResumeLayout(False)
        Me.PanelProgress.PerformLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.PanelProgressX.ResumeLayout(False)
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents RulerBar1 As TXTextControl.RulerBar
    Friend WithEvents ButtonBar1 As TXTextControl.ButtonBar
    Friend WithEvents StatusBar1 As TXTextControl.StatusBar
    Friend WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents RulerBar2 As TXTextControl.RulerBar
    Friend WithEvents PanelProgress As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents ProgressBar2 As ProgressBar
    Friend WithEvents pctImmagine As PictureBox
    Friend WithEvents ExpandablePanelDocumenti As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel_trv As System.Windows.Forms.Panel
    Friend WithEvents Buttonstyle As System.Windows.Forms.Button
    Private WithEvents trv As DevComponents.AdvTree.AdvTree
    Private WithEvents ElementStyle5 As DevComponents.DotNetBar.ElementStyle
    Private WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Private WithEvents ElementStyleNormale As DevComponents.DotNetBar.ElementStyle
    Private WithEvents ElementStyleBold As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CompilaDocumentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnnullaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApprovaRevisioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EsportaDOCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsportaPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsportaTUTTOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RelazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DettagliDiCalcoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents APEConevevlarixPOSTInterventoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents APEConevnevlarixANTEInterventoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelProgressX As System.Windows.Forms.Panel
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lblProgressX As System.Windows.Forms.Label
    Friend WithEvents WebView21 As Microsoft.Web.WebView2.WinForms.WebView2
End Class
