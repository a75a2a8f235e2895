Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpzioniVerifiche_Relazione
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrOpzioniVerifiche_Relazione))
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.PanelRelazione = New System.Windows.Forms.Panel()
        Me.picIntervento = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Grid_CheckVerificheAggiuntive = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblVerificheAggiuntive = New System.Windows.Forms.Label()
        Me.Grid_CheckVerifiche = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblNorma = New System.Windows.Forms.Label()
        Me.PanelIntervento = New System.Windows.Forms.Panel()
        Me.PanelPiemonte = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbTrasmittanzaPiemonte = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblTrasmittanzaPiemonte = New System.Windows.Forms.Label()
        Me.chkmanutenzionePiemonte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelTipoIntervento = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbIntervento = New RensaTra.Controlli.LogicalHighlighted()
        Me.ChkristrRilevante = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxristrRilevante = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblIntervento = New System.Windows.Forms.Label()
        Me.ChkCoinvolgeImpianto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxCoinvolgeImpianto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkSoloGeneratore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelEdificio = New System.Windows.Forms.Panel()
        Me.PanelCheckEdificio = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBoxNZEB = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblCheckEdificio = New System.Windows.Forms.Label()
        Me.PictureBoxPubblico = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ChkEdificioInCentroStorico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PictureBoxCentroStorico = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkEdificioPubblico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkEdificioEnergiaQuasiZero = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelDIA = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBoxDIA = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblDIA = New System.Windows.Forms.Label()
        Me.txtNDIA = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.DTDataDIA = New System.Windows.Forms.DateTimePicker()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelRelazione.SuspendLayout()
        CType(Me.picIntervento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Grid_CheckVerificheAggiuntive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.Grid_CheckVerifiche, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.PanelIntervento.SuspendLayout()
        Me.PanelPiemonte.SuspendLayout()
        Me.PanelTipoIntervento.SuspendLayout()
        CType(Me.PictureBoxristrRilevante, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCoinvolgeImpianto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEdificio.SuspendLayout()
        Me.PanelCheckEdificio.SuspendLayout()
        CType(Me.PictureBoxNZEB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxPubblico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCentroStorico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDIA.SuspendLayout()
        CType(Me.PictureBoxDIA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelRelazione
        '
        resources.ApplyResources(Me.PanelRelazione, "PanelRelazione")
        Me.PanelRelazione.BackColor = System.Drawing.Color.White
        Me.PanelRelazione.Controls.Add(Me.picIntervento)
        Me.PanelRelazione.Controls.Add(Me.Panel1)
        Me.PanelRelazione.Name = "PanelRelazione"
        '
        'picIntervento
        '
        resources.ApplyResources(Me.picIntervento, "picIntervento")
        Me.picIntervento.Name = "picIntervento"
        Me.picIntervento.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Grid_CheckVerificheAggiuntive)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Grid_CheckVerifiche)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Name = "Panel1"
        '
        'Grid_CheckVerificheAggiuntive
        '
        Me.Grid_CheckVerificheAggiuntive.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.Grid_CheckVerificheAggiuntive.AllowDrop = True
        GridBaseStyle2.Name = "Standard"
        GridBaseStyle2.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle3.Name = "Header"
        GridBaseStyle3.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle3.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle3.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle3.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle3.StyleInfo.CellType = "Header"
        GridBaseStyle3.StyleInfo.Font.Bold = True
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle3.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle5.Name = "Column Header"
        GridBaseStyle5.StyleInfo.BaseStyle = "Header"
        GridBaseStyle5.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_CheckVerificheAggiuntive.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle2, GridBaseStyle3, GridBaseStyle4, GridBaseStyle5})
        Me.Grid_CheckVerificheAggiuntive.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_CheckVerificheAggiuntive.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_CheckVerificheAggiuntive.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.Grid_CheckVerificheAggiuntive.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_CheckVerificheAggiuntive, "Grid_CheckVerificheAggiuntive")
        Me.Grid_CheckVerificheAggiuntive.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.Grid_CheckVerificheAggiuntive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_CheckVerificheAggiuntive.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.Grid_CheckVerificheAggiuntive.HScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        Me.Grid_CheckVerificheAggiuntive.Name = "Grid_CheckVerificheAggiuntive"
        Me.Grid_CheckVerificheAggiuntive.OptimizeInsertRemoveCells = True
        Me.Grid_CheckVerificheAggiuntive.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_CheckVerificheAggiuntive.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.Grid_CheckVerificheAggiuntive.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.Grid_CheckVerificheAggiuntive.SmartSizeBox = False
        Me.Grid_CheckVerificheAggiuntive.ThemeName = "Office2007Silver"
        Me.Grid_CheckVerificheAggiuntive.ThemesEnabled = True
        Me.Grid_CheckVerificheAggiuntive.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.lblVerificheAggiuntive)
        Me.Panel3.Name = "Panel3"
        '
        'lblVerificheAggiuntive
        '
        resources.ApplyResources(Me.lblVerificheAggiuntive, "lblVerificheAggiuntive")
        Me.lblVerificheAggiuntive.Name = "lblVerificheAggiuntive"
        '
        'Grid_CheckVerifiche
        '
        Me.Grid_CheckVerifiche.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.Grid_CheckVerifiche.AllowDrop = True
        GridBaseStyle6.Name = "Standard"
        GridBaseStyle6.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle7.Name = "Header"
        GridBaseStyle7.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle7.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle7.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle7.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle7.StyleInfo.CellType = "Header"
        GridBaseStyle7.StyleInfo.Font.Bold = True
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle7.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle8.Name = "Row Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle9.Name = "Column Header"
        GridBaseStyle9.StyleInfo.BaseStyle = "Header"
        GridBaseStyle9.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_CheckVerifiche.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle6, GridBaseStyle7, GridBaseStyle8, GridBaseStyle9})
        Me.Grid_CheckVerifiche.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_CheckVerifiche.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_CheckVerifiche.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.Grid_CheckVerifiche.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_CheckVerifiche, "Grid_CheckVerifiche")
        Me.Grid_CheckVerifiche.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.Grid_CheckVerifiche.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_CheckVerifiche.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.Grid_CheckVerifiche.HScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        Me.Grid_CheckVerifiche.Name = "Grid_CheckVerifiche"
        Me.Grid_CheckVerifiche.OptimizeInsertRemoveCells = True
        Me.Grid_CheckVerifiche.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_CheckVerifiche.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.Grid_CheckVerifiche.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.Grid_CheckVerifiche.SmartSizeBox = False
        Me.Grid_CheckVerifiche.ThemeName = "Office2007Silver"
        Me.Grid_CheckVerifiche.ThemesEnabled = True
        Me.Grid_CheckVerifiche.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.lblNorma)
        Me.Panel2.Name = "Panel2"
        '
        'lblNorma
        '
        resources.ApplyResources(Me.lblNorma, "lblNorma")
        Me.lblNorma.Name = "lblNorma"
        '
        'PanelIntervento
        '
        resources.ApplyResources(Me.PanelIntervento, "PanelIntervento")
        Me.PanelIntervento.Controls.Add(Me.PanelPiemonte)
        Me.PanelIntervento.Controls.Add(Me.PanelTipoIntervento)
        Me.PanelIntervento.Name = "PanelIntervento"
        '
        'PanelPiemonte
        '
        resources.ApplyResources(Me.PanelPiemonte, "PanelPiemonte")
        Me.PanelPiemonte.Controls.Add(Me.cmbTrasmittanzaPiemonte, 0, 1)
        Me.PanelPiemonte.Controls.Add(Me.lblTrasmittanzaPiemonte, 0, 0)
        Me.PanelPiemonte.Controls.Add(Me.chkmanutenzionePiemonte, 0, 2)
        Me.PanelPiemonte.Name = "PanelPiemonte"
        '
        'cmbTrasmittanzaPiemonte
        '
        resources.ApplyResources(Me.cmbTrasmittanzaPiemonte, "cmbTrasmittanzaPiemonte")
        Me.cmbTrasmittanzaPiemonte.BackColor = System.Drawing.Color.White
        Me.cmbTrasmittanzaPiemonte.ForeColor = System.Drawing.Color.Black
        Me.cmbTrasmittanzaPiemonte.Highlighted = False
        Me.cmbTrasmittanzaPiemonte.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Testo
        Me.cmbTrasmittanzaPiemonte.Name = "cmbTrasmittanzaPiemonte"
        Me.cmbTrasmittanzaPiemonte.TipDistanza = 7
        Me.cmbTrasmittanzaPiemonte.TipVisibile = False
        '
        'lblTrasmittanzaPiemonte
        '
        resources.ApplyResources(Me.lblTrasmittanzaPiemonte, "lblTrasmittanzaPiemonte")
        Me.lblTrasmittanzaPiemonte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTrasmittanzaPiemonte.Name = "lblTrasmittanzaPiemonte"
        '
        'chkmanutenzionePiemonte
        '
        resources.ApplyResources(Me.chkmanutenzionePiemonte, "chkmanutenzionePiemonte")
        '
        '
        '
        Me.chkmanutenzionePiemonte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkmanutenzionePiemonte.CheckSignSize = New System.Drawing.Size(18, 18)
        Me.chkmanutenzionePiemonte.Name = "chkmanutenzionePiemonte"
        Me.chkmanutenzionePiemonte.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkmanutenzionePiemonte.TextColor = System.Drawing.Color.DimGray
        '
        'PanelTipoIntervento
        '
        resources.ApplyResources(Me.PanelTipoIntervento, "PanelTipoIntervento")
        Me.PanelTipoIntervento.Controls.Add(Me.cmbIntervento, 0, 1)
        Me.PanelTipoIntervento.Controls.Add(Me.ChkristrRilevante, 0, 2)
        Me.PanelTipoIntervento.Controls.Add(Me.PictureBoxristrRilevante, 1, 2)
        Me.PanelTipoIntervento.Controls.Add(Me.lblIntervento, 0, 0)
        Me.PanelTipoIntervento.Controls.Add(Me.ChkCoinvolgeImpianto, 0, 3)
        Me.PanelTipoIntervento.Controls.Add(Me.PictureBoxCoinvolgeImpianto, 1, 3)
        Me.PanelTipoIntervento.Controls.Add(Me.ChkSoloGeneratore, 0, 4)
        Me.PanelTipoIntervento.Name = "PanelTipoIntervento"
        '
        'cmbIntervento
        '
        Me.cmbIntervento.BackColor = System.Drawing.Color.White
        Me.PanelTipoIntervento.SetColumnSpan(Me.cmbIntervento, 5)
        resources.ApplyResources(Me.cmbIntervento, "cmbIntervento")
        Me.cmbIntervento.ForeColor = System.Drawing.Color.Black
        Me.cmbIntervento.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Testo
        Me.cmbIntervento.Name = "cmbIntervento"
        Me.cmbIntervento.TipDistanza = 7
        Me.cmbIntervento.TipVisibile = False
        '
        'ChkristrRilevante
        '
        resources.ApplyResources(Me.ChkristrRilevante, "ChkristrRilevante")
        '
        '
        '
        Me.ChkristrRilevante.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkristrRilevante.Checked = True
        Me.ChkristrRilevante.CheckSignSize = New System.Drawing.Size(18, 18)
        Me.ChkristrRilevante.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkristrRilevante.CheckValue = "Y"
        Me.ChkristrRilevante.FocusCuesEnabled = False
        Me.ChkristrRilevante.Name = "ChkristrRilevante"
        Me.ChkristrRilevante.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ChkristrRilevante.TextColor = System.Drawing.Color.DimGray
        '
        'PictureBoxristrRilevante
        '
        resources.ApplyResources(Me.PictureBoxristrRilevante, "PictureBoxristrRilevante")
        Me.PictureBoxristrRilevante.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxristrRilevante.Name = "PictureBoxristrRilevante"
        Me.PictureBoxristrRilevante.TabStop = False
        '
        'lblIntervento
        '
        resources.ApplyResources(Me.lblIntervento, "lblIntervento")
        Me.lblIntervento.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblIntervento.Name = "lblIntervento"
        '
        'ChkCoinvolgeImpianto
        '
        resources.ApplyResources(Me.ChkCoinvolgeImpianto, "ChkCoinvolgeImpianto")
        '
        '
        '
        Me.ChkCoinvolgeImpianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkCoinvolgeImpianto.CheckSignSize = New System.Drawing.Size(18, 18)
        Me.ChkCoinvolgeImpianto.FocusCuesEnabled = False
        Me.ChkCoinvolgeImpianto.Name = "ChkCoinvolgeImpianto"
        Me.ChkCoinvolgeImpianto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ChkCoinvolgeImpianto.TextColor = System.Drawing.Color.DimGray
        '
        'PictureBoxCoinvolgeImpianto
        '
        resources.ApplyResources(Me.PictureBoxCoinvolgeImpianto, "PictureBoxCoinvolgeImpianto")
        Me.PictureBoxCoinvolgeImpianto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCoinvolgeImpianto.Name = "PictureBoxCoinvolgeImpianto"
        Me.PictureBoxCoinvolgeImpianto.TabStop = False
        '
        'ChkSoloGeneratore
        '
        resources.ApplyResources(Me.ChkSoloGeneratore, "ChkSoloGeneratore")
        '
        '
        '
        Me.ChkSoloGeneratore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkSoloGeneratore.CheckSignSize = New System.Drawing.Size(18, 18)
        Me.ChkSoloGeneratore.FocusCuesEnabled = False
        Me.ChkSoloGeneratore.Name = "ChkSoloGeneratore"
        Me.ChkSoloGeneratore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ChkSoloGeneratore.TextColor = System.Drawing.Color.DimGray
        '
        'PanelEdificio
        '
        resources.ApplyResources(Me.PanelEdificio, "PanelEdificio")
        Me.PanelEdificio.Controls.Add(Me.PanelCheckEdificio)
        Me.PanelEdificio.Controls.Add(Me.PanelDIA)
        Me.PanelEdificio.Name = "PanelEdificio"
        '
        'PanelCheckEdificio
        '
        resources.ApplyResources(Me.PanelCheckEdificio, "PanelCheckEdificio")
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxNZEB, 1, 1)
        Me.PanelCheckEdificio.Controls.Add(Me.lblCheckEdificio, 0, 0)
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxPubblico, 1, 2)
        Me.PanelCheckEdificio.Controls.Add(Me.ChkEdificioInCentroStorico, 0, 3)
        Me.PanelCheckEdificio.Controls.Add(Me.PictureBoxCentroStorico, 1, 3)
        Me.PanelCheckEdificio.Controls.Add(Me.chkEdificioPubblico, 0, 2)
        Me.PanelCheckEdificio.Controls.Add(Me.chkEdificioEnergiaQuasiZero, 0, 1)
        Me.PanelCheckEdificio.Name = "PanelCheckEdificio"
        '
        'PictureBoxNZEB
        '
        resources.ApplyResources(Me.PictureBoxNZEB, "PictureBoxNZEB")
        Me.PictureBoxNZEB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxNZEB.Image = My.Resources.Resources.help_16
        Me.PictureBoxNZEB.InitialImage = My.Resources.Resources.help_16
        Me.PictureBoxNZEB.Name = "PictureBoxNZEB"
        Me.PictureBoxNZEB.TabStop = False
        '
        'lblCheckEdificio
        '
        resources.ApplyResources(Me.lblCheckEdificio, "lblCheckEdificio")
        Me.PanelCheckEdificio.SetColumnSpan(Me.lblCheckEdificio, 8)
        Me.lblCheckEdificio.Name = "lblCheckEdificio"
        '
        'PictureBoxPubblico
        '
        resources.ApplyResources(Me.PictureBoxPubblico, "PictureBoxPubblico")
        Me.PictureBoxPubblico.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxPubblico.Name = "PictureBoxPubblico"
        Me.PictureBoxPubblico.TabStop = False
        '
        'ChkEdificioInCentroStorico
        '
        resources.ApplyResources(Me.ChkEdificioInCentroStorico, "ChkEdificioInCentroStorico")
        '
        '
        '
        Me.ChkEdificioInCentroStorico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkEdificioInCentroStorico.CheckSignSize = New System.Drawing.Size(18, 18)
        Me.ChkEdificioInCentroStorico.FocusCuesEnabled = False
        Me.ChkEdificioInCentroStorico.Name = "ChkEdificioInCentroStorico"
        Me.ChkEdificioInCentroStorico.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ChkEdificioInCentroStorico.TextColor = System.Drawing.Color.DimGray
        '
        'PictureBoxCentroStorico
        '
        resources.ApplyResources(Me.PictureBoxCentroStorico, "PictureBoxCentroStorico")
        Me.PictureBoxCentroStorico.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCentroStorico.Name = "PictureBoxCentroStorico"
        Me.PictureBoxCentroStorico.TabStop = False
        '
        'chkEdificioPubblico
        '
        resources.ApplyResources(Me.chkEdificioPubblico, "chkEdificioPubblico")
        '
        '
        '
        Me.chkEdificioPubblico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEdificioPubblico.CheckSignSize = New System.Drawing.Size(18, 18)
        Me.chkEdificioPubblico.FocusCuesEnabled = False
        Me.chkEdificioPubblico.Name = "chkEdificioPubblico"
        Me.chkEdificioPubblico.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkEdificioPubblico.TextColor = System.Drawing.Color.DimGray
        '
        'chkEdificioEnergiaQuasiZero
        '
        resources.ApplyResources(Me.chkEdificioEnergiaQuasiZero, "chkEdificioEnergiaQuasiZero")
        '
        '
        '
        Me.chkEdificioEnergiaQuasiZero.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEdificioEnergiaQuasiZero.CheckSignSize = New System.Drawing.Size(18, 18)
        Me.chkEdificioEnergiaQuasiZero.FocusCuesEnabled = False
        Me.chkEdificioEnergiaQuasiZero.Name = "chkEdificioEnergiaQuasiZero"
        Me.chkEdificioEnergiaQuasiZero.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkEdificioEnergiaQuasiZero.TextColor = System.Drawing.Color.DimGray
        '
        'PanelDIA
        '
        resources.ApplyResources(Me.PanelDIA, "PanelDIA")
        Me.PanelDIA.Controls.Add(Me.PictureBoxDIA, 2, 1)
        Me.PanelDIA.Controls.Add(Me.lblDIA, 0, 0)
        Me.PanelDIA.Controls.Add(Me.txtNDIA, 1, 1)
        Me.PanelDIA.Controls.Add(Me.DTDataDIA, 0, 1)
        Me.PanelDIA.Name = "PanelDIA"
        '
        'PictureBoxDIA
        '
        resources.ApplyResources(Me.PictureBoxDIA, "PictureBoxDIA")
        Me.PictureBoxDIA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxDIA.Name = "PictureBoxDIA"
        Me.PictureBoxDIA.TabStop = False
        '
        'lblDIA
        '
        resources.ApplyResources(Me.lblDIA, "lblDIA")
        Me.PanelDIA.SetColumnSpan(Me.lblDIA, 3)
        Me.lblDIA.Name = "lblDIA"
        '
        'txtNDIA
        '
        resources.ApplyResources(Me.txtNDIA, "txtNDIA")
        Me.txtNDIA.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtNDIA.Border.Class = "TextBoxBorder"
        Me.txtNDIA.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNDIA.DisabledBackColor = System.Drawing.Color.White
        Me.txtNDIA.ForeColor = System.Drawing.Color.Black
        Me.txtNDIA.Name = "txtNDIA"
        Me.txtNDIA.PreventEnterBeep = True
        Me.txtNDIA.WatermarkBehavior = CType(1, DevComponents.DotNetBar.eWatermarkBehavior)
        Me.txtNDIA.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'DTDataDIA
        '
        resources.ApplyResources(Me.DTDataDIA, "DTDataDIA")
        Me.DTDataDIA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTDataDIA.Name = "DTDataDIA"
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.PanelEdificio)
        Me.PanelLeft.Controls.Add(Me.PanelIntervento)
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.Name = "PanelLeft"
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        Me.Line1.VerticalLine = True
        '
        'ctrOpzioniVerifiche_Relazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.PanelRelazione)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.PanelLeft)
        Me.Name = "ctrOpzioniVerifiche_Relazione"
        Me.PanelRelazione.ResumeLayout(False)
        Me.PanelRelazione.PerformLayout()
        CType(Me.picIntervento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Grid_CheckVerificheAggiuntive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.Grid_CheckVerifiche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelIntervento.ResumeLayout(False)
        Me.PanelIntervento.PerformLayout()
        Me.PanelPiemonte.ResumeLayout(False)
        Me.PanelPiemonte.PerformLayout()
        Me.PanelTipoIntervento.ResumeLayout(False)
        Me.PanelTipoIntervento.PerformLayout()
        CType(Me.PictureBoxristrRilevante, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCoinvolgeImpianto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEdificio.ResumeLayout(False)
        Me.PanelEdificio.PerformLayout()
        Me.PanelCheckEdificio.ResumeLayout(False)
        Me.PanelCheckEdificio.PerformLayout()
        CType(Me.PictureBoxNZEB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxPubblico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCentroStorico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDIA.ResumeLayout(False)
        Me.PanelDIA.PerformLayout()
        CType(Me.PictureBoxDIA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLeft.ResumeLayout(False)
        Me.PanelLeft.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents PanelRelazione As System.Windows.Forms.Panel
    Private WithEvents Grid_CheckVerifiche As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents lblVerificheAggiuntive As System.Windows.Forms.Label
    Private WithEvents Grid_CheckVerificheAggiuntive As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents lblNorma As System.Windows.Forms.Label
    Private WithEvents PanelIntervento As System.Windows.Forms.Panel
    Private WithEvents PanelPiemonte As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkmanutenzionePiemonte As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents cmbTrasmittanzaPiemonte As RensaTra.Controlli.LogicalHighlighted
    Private WithEvents lblTrasmittanzaPiemonte As System.Windows.Forms.Label
    Private WithEvents PanelTipoIntervento As System.Windows.Forms.TableLayoutPanel
    Private WithEvents cmbIntervento As RensaTra.Controlli.LogicalHighlighted
    Private WithEvents ChkristrRilevante As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PictureBoxristrRilevante As RensaTra.Controlli.LogicalTipBox
    Private WithEvents lblIntervento As System.Windows.Forms.Label
    Friend WithEvents PictureBoxCoinvolgeImpianto As RensaTra.Controlli.LogicalTipBox
    Private WithEvents ChkCoinvolgeImpianto As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents ChkSoloGeneratore As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents PanelEdificio As System.Windows.Forms.Panel
    Private WithEvents PanelCheckEdificio As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PictureBoxNZEB As RensaTra.Controlli.LogicalTipBox
    Private WithEvents chkEdificioEnergiaQuasiZero As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents lblCheckEdificio As System.Windows.Forms.Label
    Private WithEvents PictureBoxCentroStorico As RensaTra.Controlli.LogicalTipBox
    Private WithEvents ChkEdificioInCentroStorico As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents PictureBoxPubblico As RensaTra.Controlli.LogicalTipBox
    Private WithEvents chkEdificioPubblico As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents PanelDIA As System.Windows.Forms.TableLayoutPanel
    Private WithEvents PictureBoxDIA As RensaTra.Controlli.LogicalTipBox
    Private WithEvents lblDIA As System.Windows.Forms.Label
    Private WithEvents txtNDIA As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents DTDataDIA As System.Windows.Forms.DateTimePicker
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Private WithEvents picIntervento As System.Windows.Forms.PictureBox
End Class
End Namespace
