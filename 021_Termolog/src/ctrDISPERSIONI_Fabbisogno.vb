' Builds the layout of a user control holding two Syncfusion grids in one panel, plus a selection
' strip of labels, combo boxes and a button placed in a table-layout panel. Both grids receive
' identical base styles, column-0 width, row-0 height and controller options, so they render
' alike. Layout is suspended while children are added, and resumed at the end so the sizes and
' positions from the resource file apply in one pass.
Option Explicit On

Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is created only in InitializeComponent. Child components
            ' are released only when disposing is True, not when called from a finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base control is disposed even if releasing the container
            ' throws.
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
        Me.components = New System.ComponentModel.Container
        Dim GridBaseStyle31 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle32 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle33 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle34 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDISPERSIONI_Fabbisogno))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.GridRisultati = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.lblGRAFICO_Zona = New System.Windows.Forms.Label
        Me.cmbGRAFICO_Zona = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbGRAFICO_Cosa = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.lblTipoGrafico = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelTabelle = New RensaTra.Controlli.PanelNoScrollOnFocus
        Me.GridControlCompatta = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.cmbGRIGLIA_GoTo = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.lblVaiA = New System.Windows.Forms.Label
        Me.btnSalvaPerImpianti = New DevComponents.DotNetBar.ButtonX
        Me.cmbUI = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.lblUI = New System.Windows.Forms.Label
        Me.PanelSelezione = New System.Windows.Forms.TableLayoutPanel
        CType(Me.GridRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTabelle.SuspendLayout()
        CType(Me.GridControlCompatta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSelezione.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridRisultati
        '
        Me.GridRisultati.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.GridRisultati.AllowDrop = True
        GridBaseStyle31.Name = "Standard"
        GridBaseStyle31.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle31.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle32.Name = "Header"
        GridBaseStyle32.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle32.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle32.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle32.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle32.StyleInfo.CellType = "Header"
        GridBaseStyle32.StyleInfo.Font.Bold = True
        GridBaseStyle32.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle32.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle33.Name = "Row Header"
        GridBaseStyle33.StyleInfo.BaseStyle = "Header"
        GridBaseStyle33.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle33.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle34.Name = "Column Header"
        GridBaseStyle34.StyleInfo.BaseStyle = "Header"
        GridBaseStyle34.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridRisultati.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle31, GridBaseStyle32, GridBaseStyle33, GridBaseStyle34})
        Me.GridRisultati.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridRisultati.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridRisultati.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridRisultati.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridRisultati, "GridRisultati")
        Me.GridRisultati.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.GridRisultati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridRisultati.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.GridRisultati.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.GridRisultati.Name = "GridRisultati"
        Me.GridRisultati.OptimizeInsertRemoveCells = True
        Me.GridRisultati.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridRisultati.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridRisultati.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.GridRisultati.SmartSizeBox = False
        Me.GridRisultati.ThemeName = "Office2007Silver"
        Me.GridRisultati.ThemesEnabled = True
        '
        'lblGRAFICO_Zona
        '
        resources.ApplyResources(Me.lblGRAFICO_Zona, "lblGRAFICO_Zona")
        Me.lblGRAFICO_Zona.Name = "lblGRAFICO_Zona"
        '
        'cmbGRAFICO_Zona
        '
        Me.cmbGRAFICO_Zona.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbGRAFICO_Zona, "cmbGRAFICO_Zona")
        Me.cmbGRAFICO_Zona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGRAFICO_Zona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGRAFICO_Zona.DropDownWidth = 500
        Me.cmbGRAFICO_Zona.ForeColor = System.Drawing.Color.Black
        Me.cmbGRAFICO_Zona.FormattingEnabled = True
        Me.cmbGRAFICO_Zona.Name = "cmbGRAFICO_Zona"
        Me.cmbGRAFICO_Zona.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbGRAFICO_Cosa
        '
        Me.cmbGRAFICO_Cosa.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbGRAFICO_Cosa, "cmbGRAFICO_Cosa")
        Me.cmbGRAFICO_Cosa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGRAFICO_Cosa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGRAFICO_Cosa.DropDownWidth = 150
        Me.cmbGRAFICO_Cosa.ForeColor = System.Drawing.Color.Black
        Me.cmbGRAFICO_Cosa.FormattingEnabled = True
        Me.cmbGRAFICO_Cosa.Name = "cmbGRAFICO_Cosa"
        Me.cmbGRAFICO_Cosa.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblTipoGrafico
        '
        resources.ApplyResources(Me.lblTipoGrafico, "lblTipoGrafico")
        Me.lblTipoGrafico.Name = "lblTipoGrafico"
        '
        'PanelTabelle
        '
        resources.ApplyResources(Me.PanelTabelle, "PanelTabelle")
        Me.PanelTabelle.Controls.Add(Me.GridRisultati)
        Me.PanelTabelle.Controls.Add(Me.GridControlCompatta)
        Me.PanelTabelle.Name = "PanelTabelle"
        '
        'GridControlCompatta
        '
        Me.GridControlCompatta.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.GridControlCompatta.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlCompatta.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridControlCompatta.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControlCompatta.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridControlCompatta.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridControlCompatta.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridControlCompatta, "GridControlCompatta")
        Me.GridControlCompatta.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.GridControlCompatta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridControlCompatta.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.GridControlCompatta.Name = "GridControlCompatta"
        Me.GridControlCompatta.OptimizeInsertRemoveCells = True
        Me.GridControlCompatta.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridControlCompatta.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridControlCompatta.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.GridControlCompatta.SmartSizeBox = False
        Me.GridControlCompatta.ThemeName = "Office2007Silver"
        Me.GridControlCompatta.ThemesEnabled = True
        '
        'cmbGRIGLIA_GoTo
        '
        Me.cmbGRIGLIA_GoTo.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbGRIGLIA_GoTo, "cmbGRIGLIA_GoTo")
        Me.cmbGRIGLIA_GoTo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGRIGLIA_GoTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGRIGLIA_GoTo.DropDownWidth = 600
        Me.cmbGRIGLIA_GoTo.ForeColor = System.Drawing.Color.Black
        Me.cmbGRIGLIA_GoTo.FormattingEnabled = True
        Me.cmbGRIGLIA_GoTo.Name = "cmbGRIGLIA_GoTo"
        Me.cmbGRIGLIA_GoTo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblVaiA
        '
        resources.ApplyResources(Me.lblVaiA, "lblVaiA")
        Me.lblVaiA.Image = Global.Termolog.My.Resources.Resources._112_RightArrowLong_Grey_16x16_72
        Me.lblVaiA.Name = "lblVaiA"
        '
        'btnSalvaPerImpianti
        '
        Me.btnSalvaPerImpianti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnSalvaPerImpianti, "btnSalvaPerImpianti")
        Me.btnSalvaPerImpianti.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.PanelSelezione.SetColumnSpan(Me.btnSalvaPerImpianti, 2)
        Me.btnSalvaPerImpianti.Name = "btnSalvaPerImpianti"
        Me.btnSalvaPerImpianti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbUI
        '
        Me.cmbUI.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbUI, "cmbUI")
        Me.cmbUI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUI.DropDownWidth = 600
        Me.cmbUI.ForeColor = System.Drawing.Color.Black
        Me.cmbUI.FormattingEnabled = True
        Me.cmbUI.Name = "cmbUI"
        Me.cmbUI.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.Name = "lblUI"
        '
        'PanelSelezione
        '
        resources.ApplyResources(Me.PanelSelezione, "PanelSelezione")
        Me.PanelSelezione.Controls.Add(Me.btnSalvaPerImpianti, 2, 0)
        Me.PanelSelezione.Controls.Add(Me.lblVaiA, 0, 2)
        Me.PanelSelezione.Controls.Add(Me.cmbGRAFICO_Zona, 3, 1)
        Me.PanelSelezione.Controls.Add(Me.lblGRAFICO_Zona, 2, 1)
        Me.PanelSelezione.Controls.Add(Me.lblUI, 0, 0)
        Me.PanelSelezione.Controls.Add(Me.lblTipoGrafico, 0, 1)
        Me.PanelSelezione.Controls.Add(Me.cmbUI, 1, 0)
        Me.PanelSelezione.Controls.Add(Me.cmbGRIGLIA_GoTo, 1, 2)
        Me.PanelSelezione.Controls.Add(Me.cmbGRAFICO_Cosa, 1, 1)
        Me.PanelSelezione.Name = "PanelSelezione"
        '
        'ctrDISPERSIONI_Fabbisogno
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelTabelle)
        Me.Controls.Add(Me.PanelSelezione)
        Me.Name = "ctrDISPERSIONI_Fabbisogno"
        CType(Me.GridRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTabelle.ResumeLayout(False)
        CType(Me.GridControlCompatta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSelezione.ResumeLayout(False)
        Me.PanelSelezione.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridRisultati As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents lblGRAFICO_Zona As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelTabelle As RensaTra.Controlli.PanelNoScrollOnFocus
    ''' <summary>
    ''' This grid sits in the same panel as GridRisultati and gets a copy of its style setup.
    ''' </summary>
    Friend WithEvents GridControlCompatta As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents lblVaiA As System.Windows.Forms.Label

#Region "Attributi"
    Private pEsciPerRicorsione As Boolean
    Private stepProgress As ctrStepProgress

#End Region

    Private Const spazio As String = "    "


    Private Const CosaGrafico_Zona As String = "Grafico per zona"
    Private Const CosaGrafico_UI As String = "Grafico per unità immobiliare"
    Private Const CosaGrafico_Totale As String = "Totale"

    Private nColonneTotali As Integer
    Private nRiga As Integer
    Friend WithEvents PanelSelezione As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSalvaPerImpianti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbUI As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblUI As System.Windows.Forms.Label
    Friend WithEvents lblTipoGrafico As System.Windows.Forms.Label
    Friend WithEvents cmbGRIGLIA_GoTo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ChartJS As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents cmbGRAFICO_Cosa As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbGRAFICO_Zona As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
