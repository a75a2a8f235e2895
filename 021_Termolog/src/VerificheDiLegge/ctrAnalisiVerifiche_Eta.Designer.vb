Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAnalisiVerifiche_Eta
    Inherits ctrAnalisiVerifiche_Base

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione form Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAnalisiVerifiche_Eta))
        Dim gridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim gridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim gridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim gridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim gridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnalisi = New DevComponents.DotNetBar.LabelX()
        Me.Grid_Dati = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblDati = New DevComponents.DotNetBar.LabelX()
        Me.PanelTipo = New System.Windows.Forms.Panel()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblSeleziona = New System.Windows.Forms.Label()
        Me.LinkFAQ = New System.Windows.Forms.LinkLabel()
        Me.PanelUI = New System.Windows.Forms.Panel()
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTestoSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblSoluzione = New DevComponents.DotNetBar.LabelX()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.tbl.SuspendLayout()
        CType(Me.Grid_Dati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTipo.SuspendLayout()
        Me.PanelUI.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.lblAnalisi, 0, 4)
        Me.tbl.Controls.Add(Me.Grid_Dati, 0, 7)
        Me.tbl.Controls.Add(Me.Line2, 0, 3)
        Me.tbl.Controls.Add(Me.lblDati, 0, 6)
        Me.tbl.Controls.Add(Me.PanelTipo, 0, 2)
        Me.tbl.Controls.Add(Me.lblSeleziona, 0, 0)
        Me.tbl.Controls.Add(Me.LinkFAQ, 0, 13)
        Me.tbl.Controls.Add(Me.PanelUI, 0, 1)
        Me.tbl.Controls.Add(Me.lblTestoSoluzione, 0, 11)
        Me.tbl.Controls.Add(Me.lblSoluzione, 0, 9)
        Me.tbl.Controls.Add(Me.lblDescrizione, 0, 5)
        Me.tbl.Name = "tbl"
        '
        'lblAnalisi
        '
        Me.lblAnalisi.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lblAnalisi.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblAnalisi.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblAnalisi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        resources.ApplyResources(Me.lblAnalisi, "lblAnalisi")
        Me.lblAnalisi.ForeColor = System.Drawing.Color.White
        Me.lblAnalisi.Name = "lblAnalisi"
        Me.lblAnalisi.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Grid_Dati
        '
        Me.Grid_Dati.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_Dati.AllowDrop = True
        gridBaseStyle1.Name = "Standard"
        gridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        gridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        gridBaseStyle2.Name = "Header"
        gridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        gridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        gridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        gridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        gridBaseStyle2.StyleInfo.CellType = "Header"
        gridBaseStyle2.StyleInfo.Font.Bold = True
        gridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        gridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        gridBaseStyle3.Name = "Row Header"
        gridBaseStyle3.StyleInfo.BaseStyle = "Header"
        gridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        gridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        gridBaseStyle4.Name = "Column Header"
        gridBaseStyle4.StyleInfo.BaseStyle = "Header"
        gridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_Dati.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {gridBaseStyle1, gridBaseStyle2, gridBaseStyle3, gridBaseStyle4})
        Me.Grid_Dati.ColCount = 2
        Me.Grid_Dati.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Dati.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Dati.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Grid_Dati.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_Dati, "Grid_Dati")
        Me.Grid_Dati.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.Grid_Dati.ForeColor = System.Drawing.SystemColors.ControlText
        gridCellInfo1.Col = -1
        gridCellInfo1.Row = -1
        gridCellInfo1.StyleInfo.CellType = "Static"
        Me.Grid_Dati.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {gridCellInfo1})
        Me.Grid_Dati.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_Dati.Name = "Grid_Dati"
        Me.Grid_Dati.OptimizeInsertRemoveCells = True
        Me.Grid_Dati.RowCount = 5
        Me.Grid_Dati.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Dati.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.Grid_Dati.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid_Dati.SmartSizeBox = False
        Me.Grid_Dati.ThemeName = "Office2007Silver"
        Me.Grid_Dati.ThemesEnabled = True
        Me.Grid_Dati.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'lblDati
        '
        resources.ApplyResources(Me.lblDati, "lblDati")
        '
        '
        '
        Me.lblDati.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDati.Name = "lblDati"
        Me.lblDati.PaddingLeft = 10
        '
        'PanelTipo
        '
        resources.ApplyResources(Me.PanelTipo, "PanelTipo")
        Me.PanelTipo.Controls.Add(Me.cmbTipo)
        Me.PanelTipo.Name = "PanelTipo"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblSeleziona
        '
        resources.ApplyResources(Me.lblSeleziona, "lblSeleziona")
        Me.lblSeleziona.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSeleziona.Name = "lblSeleziona"
        '
        'LinkFAQ
        '
        Me.LinkFAQ.ActiveLinkColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LinkFAQ, "LinkFAQ")
        Me.LinkFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkFAQ.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkFAQ.Name = "LinkFAQ"
        Me.LinkFAQ.TabStop = True
        Me.LinkFAQ.VisitedLinkColor = System.Drawing.Color.Black
        '
        'PanelUI
        '
        resources.ApplyResources(Me.PanelUI, "PanelUI")
        Me.PanelUI.Controls.Add(Me.cmbUI)
        Me.PanelUI.Name = "PanelUI"
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'lblTestoSoluzione
        '
        resources.ApplyResources(Me.lblTestoSoluzione, "lblTestoSoluzione")
        '
        '
        '
        Me.lblTestoSoluzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTestoSoluzione.Name = "lblTestoSoluzione"
        Me.lblTestoSoluzione.PaddingLeft = 10
        Me.lblTestoSoluzione.WordWrap = True
        '
        'lblSoluzione
        '
        Me.lblSoluzione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.lblSoluzione.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblSoluzione.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblSoluzione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        resources.ApplyResources(Me.lblSoluzione, "lblSoluzione")
        Me.lblSoluzione.ForeColor = System.Drawing.Color.White
        Me.lblSoluzione.Name = "lblSoluzione"
        Me.lblSoluzione.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblDescrizione
        '
        resources.ApplyResources(Me.lblDescrizione, "lblDescrizione")
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.PaddingLeft = 10
        Me.lblDescrizione.WordWrap = True
        '
        'ctrAnalisiVerifiche_Eta
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrAnalisiVerifiche_Eta"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        CType(Me.Grid_Dati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTipo.ResumeLayout(False)
        Me.PanelUI.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents PanelTipo As Panel
    Private WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents lblSeleziona As Label
    Private WithEvents LinkFAQ As LinkLabel
    Private WithEvents PanelUI As Panel
    Private WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblTestoSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSoluzione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblDati As DevComponents.DotNetBar.LabelX
    Private WithEvents Grid_Dati As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents lblAnalisi As DevComponents.DotNetBar.LabelX
End Class
End Namespace
