Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrContabilizzazione_DatiGenerali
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
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrContabilizzazione_DatiGenerali))
        Me.chkServizio_H = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbServizio_H = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbServizio_W = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkServizio_W = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbServizio_C = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkServizio_C = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbServizio_V = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkServizio_V = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSpese_Conduzione = New RensaTra.Controlli.LogicalTextBox()
        Me.txtSpese_Contab = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gridK = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkKAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtTc = New RensaTra.Controlli.LogicalTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTf = New RensaTra.Controlli.LogicalTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtSpese_Altre = New RensaTra.Controlli.LogicalTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbTipoC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoW = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtPrelievi = New RensaTra.Controlli.LogicalTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbRipartizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PanelACS = New System.Windows.Forms.Panel()
        Me.chkTfComune = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelRipartizione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanelRipartizioneBottom = New System.Windows.Forms.Panel()
        Me.PanelRipartizione = New System.Windows.Forms.Panel()
        Me.cmbComeRipartisco = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ExpandablePanelEnergia = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelSpese = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelSpese = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ExpandablePanelServizi = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelServiziBottom = New System.Windows.Forms.Panel()
        Me.PanelServizi = New System.Windows.Forms.Panel()
        Me.ExpandablePanelFabbisogni = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelFabbisogni = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.gridK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelACS.SuspendLayout()
        Me.ExpandablePanelRipartizione.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRipartizioneBottom.SuspendLayout()
        Me.PanelRipartizione.SuspendLayout()
        Me.ExpandablePanelEnergia.SuspendLayout()
        Me.ExpandablePanelSpese.SuspendLayout()
        Me.PanelSpese.SuspendLayout()
        Me.ExpandablePanelServizi.SuspendLayout()
        Me.PanelServizi.SuspendLayout()
        Me.ExpandablePanelFabbisogni.SuspendLayout()
        Me.PanelFabbisogni.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkServizio_H
        '
        Me.chkServizio_H.AutoSize = True
        Me.chkServizio_H.BackColor = System.Drawing.Color.White
        Me.chkServizio_H.BackgroundStyle.CornerType = CType(1, DevComponents.DotNetBar.eCornerType)
        Me.chkServizio_H.Location = New System.Drawing.Point(26, 19)
        Me.chkServizio_H.Name = "chkServizio_H"
        Me.chkServizio_H.Size = New System.Drawing.Size(273, 16)
        Me.chkServizio_H.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkServizio_H.TabIndex = 0
        Me.chkServizio_H.Text = "Climatizzazione invernale: ripartizione in funzione di"
        '
        'cmbServizio_H
        '
        Me.cmbServizio_H.DisplayMember = "Text"
        Me.cmbServizio_H.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_H.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio_H.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_H.FormattingEnabled = True
        Me.cmbServizio_H.ItemHeight = 15
        Me.cmbServizio_H.Location = New System.Drawing.Point(318, 15)
        Me.cmbServizio_H.Name = "cmbServizio_H"
        Me.cmbServizio_H.Size = New System.Drawing.Size(327, 21)
        Me.cmbServizio_H.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbServizio_H.TabIndex = 1
        Me.cmbServizio_H.Visible = False
        '
        'cmbServizio_W
        '
        Me.cmbServizio_W.DisplayMember = "Text"
        Me.cmbServizio_W.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_W.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio_W.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_W.FormattingEnabled = True
        Me.cmbServizio_W.ItemHeight = 15
        Me.cmbServizio_W.Location = New System.Drawing.Point(318, 42)
        Me.cmbServizio_W.Name = "cmbServizio_W"
        Me.cmbServizio_W.Size = New System.Drawing.Size(327, 21)
        Me.cmbServizio_W.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbServizio_W.TabIndex = 3
        Me.cmbServizio_W.Visible = False
        '
        'chkServizio_W
        '
        Me.chkServizio_W.AutoSize = True
        Me.chkServizio_W.BackColor = System.Drawing.Color.White
        Me.chkServizio_W.BackgroundStyle.CornerType = CType(1, DevComponents.DotNetBar.eCornerType)
        Me.chkServizio_W.Location = New System.Drawing.Point(26, 46)
        Me.chkServizio_W.Name = "chkServizio_W"
        Me.chkServizio_W.Size = New System.Drawing.Size(286, 16)
        Me.chkServizio_W.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkServizio_W.TabIndex = 2
        Me.chkServizio_W.Text = "Acqua calda sanitaria (ACS): ripartizione in funzione di"
        '
        'cmbServizio_C
        '
        Me.cmbServizio_C.DisplayMember = "Text"
        Me.cmbServizio_C.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_C.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio_C.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_C.FormattingEnabled = True
        Me.cmbServizio_C.ItemHeight = 15
        Me.cmbServizio_C.Location = New System.Drawing.Point(318, 69)
        Me.cmbServizio_C.Name = "cmbServizio_C"
        Me.cmbServizio_C.Size = New System.Drawing.Size(327, 21)
        Me.cmbServizio_C.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbServizio_C.TabIndex = 5
        Me.cmbServizio_C.Visible = False
        '
        'chkServizio_C
        '
        Me.chkServizio_C.AutoSize = True
        Me.chkServizio_C.BackColor = System.Drawing.Color.White
        Me.chkServizio_C.BackgroundStyle.CornerType = CType(1, DevComponents.DotNetBar.eCornerType)
        Me.chkServizio_C.Location = New System.Drawing.Point(26, 73)
        Me.chkServizio_C.Name = "chkServizio_C"
        Me.chkServizio_C.Size = New System.Drawing.Size(258, 16)
        Me.chkServizio_C.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkServizio_C.TabIndex = 4
        Me.chkServizio_C.Text = "Climatizzazione estiva: ripartizione in funzione di"
        '
        'cmbServizio_V
        '
        Me.cmbServizio_V.DisplayMember = "Text"
        Me.cmbServizio_V.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio_V.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_V.FormattingEnabled = True
        Me.cmbServizio_V.ItemHeight = 15
        Me.cmbServizio_V.Location = New System.Drawing.Point(318, 96)
        Me.cmbServizio_V.Name = "cmbServizio_V"
        Me.cmbServizio_V.Size = New System.Drawing.Size(327, 21)
        Me.cmbServizio_V.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbServizio_V.TabIndex = 7
        Me.cmbServizio_V.Visible = False
        '
        'chkServizio_V
        '
        Me.chkServizio_V.AutoSize = True
        Me.chkServizio_V.BackColor = System.Drawing.Color.White
        Me.chkServizio_V.BackgroundStyle.CornerType = CType(1, DevComponents.DotNetBar.eCornerType)
        Me.chkServizio_V.Location = New System.Drawing.Point(26, 100)
        Me.chkServizio_V.Name = "chkServizio_V"
        Me.chkServizio_V.Size = New System.Drawing.Size(210, 16)
        Me.chkServizio_V.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkServizio_V.TabIndex = 6
        Me.chkServizio_V.Text = "Ventilazione: ripartizione in funzione di"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(23, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Contabilizzazione"
        '
        'txtSpese_Conduzione
        '
        Me.txtSpese_Conduzione.Location = New System.Drawing.Point(237, 14)
        Me.txtSpese_Conduzione.Name = "txtSpese_Conduzione"
        Me.txtSpese_Conduzione.Size = New System.Drawing.Size(65, 21)
        Me.txtSpese_Conduzione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NessunoStile
        Me.txtSpese_Conduzione.TabIndex = 16
        Me.txtSpese_Conduzione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSpese_Conduzione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PadLeft
        Me.txtSpese_Conduzione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NumericoDecimale_Illimitato
        Me.txtSpese_Conduzione.ValoreMaxValidazione = 0.0R
        Me.txtSpese_Conduzione.ValoreMinValidazione = 0.0R
        '
        'txtSpese_Contab
        '
        Me.txtSpese_Contab.Location = New System.Drawing.Point(237, 41)
        Me.txtSpese_Contab.Name = "txtSpese_Contab"
        Me.txtSpese_Contab.Size = New System.Drawing.Size(65, 21)
        Me.txtSpese_Contab.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NessunoStile
        Me.txtSpese_Contab.TabIndex = 17
        Me.txtSpese_Contab.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSpese_Contab.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PadLeft
        Me.txtSpese_Contab.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NumericoDecimale_Illimitato
        Me.txtSpese_Contab.ValoreMaxValidazione = 0.0R
        Me.txtSpese_Contab.ValoreMinValidazione = 0.0R
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(23, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Conduzione e manutenzione"
        '
        'gridK
        '
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(4, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = CType(1, Syncfusion.Windows.Forms.Grid.GridVerticalAlignment)
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(7, Syncfusion.Windows.Forms.Grid.GridBorderStyle), System.Drawing.Color.Silver)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(7, Syncfusion.Windows.Forms.Grid.GridBorderStyle), System.Drawing.Color.Silver)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(7, Syncfusion.Windows.Forms.Grid.GridBorderStyle), System.Drawing.Color.Silver)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(7, Syncfusion.Windows.Forms.Grid.GridBorderStyle), System.Drawing.Color.Silver)
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle3.Name = "Column Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = CType(2, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = CType(0, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridK.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle2, GridBaseStyle1, GridBaseStyle3, GridBaseStyle4})
        Me.gridK.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridK.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.gridK.ForeColor = System.Drawing.Color.Black
        Me.gridK.Location = New System.Drawing.Point(26, 101)
        Me.gridK.Name = "gridK"
        Me.gridK.Properties.ForceImmediateRepaint = False
        Me.gridK.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridK.Properties.MarkColHeader = False
        Me.gridK.Properties.MarkRowHeader = False
        Me.gridK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridK.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridK.SerializeCellsBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridK.Size = New System.Drawing.Size(619, 97)
        Me.gridK.SmartSizeBox = False
        Me.gridK.TabIndex = 15
        Me.gridK.UseRightToLeftCompatibleTextBox = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(310, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "€"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(310, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "€"
        '
        'chkKAuto
        '
        Me.chkKAuto.AutoSize = True
        Me.chkKAuto.BackColor = System.Drawing.Color.White
        Me.chkKAuto.BackgroundStyle.CornerType = CType(1, DevComponents.DotNetBar.eCornerType)
        Me.chkKAuto.Location = New System.Drawing.Point(26, 11)
        Me.chkKAuto.Name = "chkKAuto"
        Me.chkKAuto.Size = New System.Drawing.Size(376, 16)
        Me.chkKAuto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkKAuto.TabIndex = 14
        Me.chkKAuto.Text = "Calcola il fattore di ripartizione delle spese gestionali dai fabbisogni ideali"
        '
        'txtTc
        '
        Me.txtTc.Location = New System.Drawing.Point(237, 57)
        Me.txtTc.Name = "txtTc"
        Me.txtTc.Size = New System.Drawing.Size(65, 21)
        Me.txtTc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NessunoStile
        Me.txtTc.TabIndex = 20
        Me.txtTc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PadLeft
        Me.txtTc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NumericoDecimale_Illimitato
        Me.txtTc.ValoreMaxValidazione = 0.0R
        Me.txtTc.ValoreMinValidazione = 0.0R
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(310, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 13)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "°C"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(310, 33)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "°C"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(23, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(208, 13)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Temperatura dell'acqua fredda in ingresso"
        '
        'txtTf
        '
        Me.txtTf.Location = New System.Drawing.Point(237, 30)
        Me.txtTf.Name = "txtTf"
        Me.txtTf.Size = New System.Drawing.Size(65, 21)
        Me.txtTf.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NessunoStile
        Me.txtTf.TabIndex = 19
        Me.txtTf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTf.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PadLeft
        Me.txtTf.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NumericoDecimale_Illimitato
        Me.txtTf.ValoreMaxValidazione = 0.0R
        Me.txtTf.ValoreMinValidazione = 0.0R
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(23, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(212, 13)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Temperatura media del volume di accumulo"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(23, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(416, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Temperature medie dell'acqua calda sanitaria (usate se presenti contatori volumet" & _
    "rici)"
        '
        'txtSpese_Altre
        '
        Me.txtSpese_Altre.Location = New System.Drawing.Point(237, 68)
        Me.txtSpese_Altre.Name = "txtSpese_Altre"
        Me.txtSpese_Altre.Size = New System.Drawing.Size(65, 21)
        Me.txtSpese_Altre.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NessunoStile
        Me.txtSpese_Altre.TabIndex = 18
        Me.txtSpese_Altre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSpese_Altre.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PadLeft
        Me.txtSpese_Altre.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NumericoDecimale_Illimitato
        Me.txtSpese_Altre.ValoreMaxValidazione = 0.0R
        Me.txtSpese_Altre.ValoreMinValidazione = 0.0R
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(310, 71)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(13, 13)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "€"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(23, 71)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 13)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Altre spese"
        '
        'cmbTipoC
        '
        Me.cmbTipoC.DisplayMember = "Text"
        Me.cmbTipoC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoC.Enabled = False
        Me.cmbTipoC.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoC.FormattingEnabled = True
        Me.cmbTipoC.ItemHeight = 15
        Me.cmbTipoC.Location = New System.Drawing.Point(202, 89)
        Me.cmbTipoC.Name = "cmbTipoC"
        Me.cmbTipoC.Size = New System.Drawing.Size(303, 21)
        Me.cmbTipoC.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipoC.TabIndex = 13
        '
        'cmbTipoW
        '
        Me.cmbTipoW.DisplayMember = "Text"
        Me.cmbTipoW.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoW.Enabled = False
        Me.cmbTipoW.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoW.FormattingEnabled = True
        Me.cmbTipoW.ItemHeight = 15
        Me.cmbTipoW.Location = New System.Drawing.Point(202, 62)
        Me.cmbTipoW.Name = "cmbTipoW"
        Me.cmbTipoW.Size = New System.Drawing.Size(303, 21)
        Me.cmbTipoW.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipoW.TabIndex = 11
        '
        'cmbTipoH
        '
        Me.cmbTipoH.DisplayMember = "Text"
        Me.cmbTipoH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoH.Enabled = False
        Me.cmbTipoH.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoH.FormattingEnabled = True
        Me.cmbTipoH.ItemHeight = 15
        Me.cmbTipoH.Location = New System.Drawing.Point(202, 35)
        Me.cmbTipoH.Name = "cmbTipoH"
        Me.cmbTipoH.Size = New System.Drawing.Size(303, 21)
        Me.cmbTipoH.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbTipoH.TabIndex = 9
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(34, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(126, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Climatizzazione invernale"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(34, 66)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(140, 13)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "Acqua calda sanitaria (ACS)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(34, 93)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(111, 13)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Climatizzazione estiva"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(23, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(265, 13)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "Quota attribuita ai prelievi volontari di energia termica"
        '
        'txtPrelievi
        '
        Me.txtPrelievi.Location = New System.Drawing.Point(318, 6)
        Me.txtPrelievi.Name = "txtPrelievi"
        Me.txtPrelievi.Size = New System.Drawing.Size(65, 21)
        Me.txtPrelievi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.NessunoStile
        Me.txtPrelievi.TabIndex = 46
        Me.txtPrelievi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPrelievi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.PadLeft
        Me.txtPrelievi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.NumericoDecimale_Illimitato
        Me.txtPrelievi.ValoreMaxValidazione = 0.0R
        Me.txtPrelievi.ValoreMinValidazione = 0.0R
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(23, 37)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(225, 13)
        Me.Label23.TabIndex = 47
        Me.Label23.Text = "Metodo di ripartizione della quota involontaria"
        '
        'cmbRipartizione
        '
        Me.cmbRipartizione.DisplayMember = "Text"
        Me.cmbRipartizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRipartizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRipartizione.ForeColor = System.Drawing.Color.Black
        Me.cmbRipartizione.FormattingEnabled = True
        Me.cmbRipartizione.ItemHeight = 15
        Me.cmbRipartizione.Location = New System.Drawing.Point(318, 33)
        Me.cmbRipartizione.Name = "cmbRipartizione"
        Me.cmbRipartizione.Size = New System.Drawing.Size(341, 21)
        Me.cmbRipartizione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbRipartizione.TabIndex = 48
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(389, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(18, 13)
        Me.Label24.TabIndex = 49
        Me.Label24.Text = "%"
        '
        'PanelACS
        '
        Me.PanelACS.AutoSize = True
        Me.PanelACS.BackColor = System.Drawing.Color.White
        Me.PanelACS.Controls.Add(Me.chkTfComune)
        Me.PanelACS.Controls.Add(Me.Label14)
        Me.PanelACS.Controls.Add(Me.Label13)
        Me.PanelACS.Controls.Add(Me.txtTf)
        Me.PanelACS.Controls.Add(Me.Label12)
        Me.PanelACS.Controls.Add(Me.Label11)
        Me.PanelACS.Controls.Add(Me.Label10)
        Me.PanelACS.Controls.Add(Me.txtTc)
        Me.PanelACS.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelACS.Location = New System.Drawing.Point(0, 146)
        Me.PanelACS.Name = "PanelACS"
        Me.PanelACS.Size = New System.Drawing.Size(730, 81)
        Me.PanelACS.TabIndex = 50
        '
        'chkTfComune
        '
        Me.chkTfComune.AutoSize = True
        Me.chkTfComune.BackColor = System.Drawing.Color.White
        Me.chkTfComune.BackgroundStyle.CornerType = CType(1, DevComponents.DotNetBar.eCornerType)
        Me.chkTfComune.Location = New System.Drawing.Point(341, 33)
        Me.chkTfComune.Name = "chkTfComune"
        Me.chkTfComune.Size = New System.Drawing.Size(236, 16)
        Me.chkTfComune.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkTfComune.TabIndex = 34
        Me.chkTfComune.Text = "Ricava dalle temperature medie del comune"
        '
        'ExpandablePanelRipartizione
        '
        Me.ExpandablePanelRipartizione.AutoSize = True
        Me.ExpandablePanelRipartizione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelRipartizione.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelRipartizione.Controls.Add(Me.Panel1)
        Me.ExpandablePanelRipartizione.Controls.Add(Me.PanelRipartizioneBottom)
        Me.ExpandablePanelRipartizione.Controls.Add(Me.PanelRipartizione)
        Me.ExpandablePanelRipartizione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRipartizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelRipartizione.HideControlsWhenCollapsed = True
        Me.ExpandablePanelRipartizione.Location = New System.Drawing.Point(10, 10)
        Me.ExpandablePanelRipartizione.Name = "ExpandablePanelRipartizione"
        Me.ExpandablePanelRipartizione.Size = New System.Drawing.Size(730, 570)
        Me.ExpandablePanelRipartizione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartizione.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelRipartizione.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelRipartizione.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelRipartizione.Style.GradientAngle = 90
        Me.ExpandablePanelRipartizione.TabIndex = 51
        Me.ExpandablePanelRipartizione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartizione.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelRipartizione.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelRipartizione.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelRipartizione.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelRipartizione.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelRipartizione.TitleText = "Criterio di ripartizione"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 122)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel1.Size = New System.Drawing.Size(730, 448)
        Me.Panel1.TabIndex = 53
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.flat_ripartizione
        Me.PictureBox1.Location = New System.Drawing.Point(20, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(639, 425)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PanelRipartizioneBottom
        '
        Me.PanelRipartizioneBottom.AutoSize = True
        Me.PanelRipartizioneBottom.BackColor = System.Drawing.Color.White
        Me.PanelRipartizioneBottom.Controls.Add(Me.txtPrelievi)
        Me.PanelRipartizioneBottom.Controls.Add(Me.cmbRipartizione)
        Me.PanelRipartizioneBottom.Controls.Add(Me.Label22)
        Me.PanelRipartizioneBottom.Controls.Add(Me.Label24)
        Me.PanelRipartizioneBottom.Controls.Add(Me.Label23)
        Me.PanelRipartizioneBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRipartizioneBottom.Location = New System.Drawing.Point(0, 65)
        Me.PanelRipartizioneBottom.Name = "PanelRipartizioneBottom"
        Me.PanelRipartizioneBottom.Size = New System.Drawing.Size(730, 57)
        Me.PanelRipartizioneBottom.TabIndex = 51
        Me.PanelRipartizioneBottom.Visible = False
        '
        'PanelRipartizione
        '
        Me.PanelRipartizione.AutoSize = True
        Me.PanelRipartizione.BackColor = System.Drawing.Color.White
        Me.PanelRipartizione.Controls.Add(Me.cmbComeRipartisco)
        Me.PanelRipartizione.Controls.Add(Me.Label4)
        Me.PanelRipartizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRipartizione.Location = New System.Drawing.Point(0, 26)
        Me.PanelRipartizione.Name = "PanelRipartizione"
        Me.PanelRipartizione.Size = New System.Drawing.Size(730, 39)
        Me.PanelRipartizione.TabIndex = 50
        '
        'cmbComeRipartisco
        '
        Me.cmbComeRipartisco.DisplayMember = "Text"
        Me.cmbComeRipartisco.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComeRipartisco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComeRipartisco.ForeColor = System.Drawing.Color.Black
        Me.cmbComeRipartisco.FormattingEnabled = True
        Me.cmbComeRipartisco.ItemHeight = 15
        Me.cmbComeRipartisco.Location = New System.Drawing.Point(318, 15)
        Me.cmbComeRipartisco.Name = "cmbComeRipartisco"
        Me.cmbComeRipartisco.Size = New System.Drawing.Size(341, 21)
        Me.cmbComeRipartisco.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbComeRipartisco.TabIndex = 50
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(23, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Modalità di ripartizione delle spese"
        '
        'ExpandablePanelEnergia
        '
        Me.ExpandablePanelEnergia.AutoSize = True
        Me.ExpandablePanelEnergia.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelEnergia.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelEnergia.Controls.Add(Me.cmbTipoC)
        Me.ExpandablePanelEnergia.Controls.Add(Me.Label18)
        Me.ExpandablePanelEnergia.Controls.Add(Me.cmbTipoW)
        Me.ExpandablePanelEnergia.Controls.Add(Me.Label19)
        Me.ExpandablePanelEnergia.Controls.Add(Me.cmbTipoH)
        Me.ExpandablePanelEnergia.Controls.Add(Me.Label20)
        Me.ExpandablePanelEnergia.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelEnergia.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelEnergia.HideControlsWhenCollapsed = True
        Me.ExpandablePanelEnergia.Location = New System.Drawing.Point(10, 1182)
        Me.ExpandablePanelEnergia.Name = "ExpandablePanelEnergia"
        Me.ExpandablePanelEnergia.Size = New System.Drawing.Size(730, 113)
        Me.ExpandablePanelEnergia.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelEnergia.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelEnergia.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelEnergia.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelEnergia.Style.GradientAngle = 90
        Me.ExpandablePanelEnergia.TabIndex = 55
        Me.ExpandablePanelEnergia.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelEnergia.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelEnergia.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelEnergia.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelEnergia.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelEnergia.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelEnergia.TitleText = "Misura dell’energia termica utile"
        Me.ExpandablePanelEnergia.Visible = False
        '
        'ExpandablePanelSpese
        '
        Me.ExpandablePanelSpese.AutoSize = True
        Me.ExpandablePanelSpese.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSpese.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelSpese.Controls.Add(Me.PanelSpese)
        Me.ExpandablePanelSpese.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelSpese.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelSpese.HideControlsWhenCollapsed = True
        Me.ExpandablePanelSpese.Location = New System.Drawing.Point(10, 817)
        Me.ExpandablePanelSpese.Name = "ExpandablePanelSpese"
        Me.ExpandablePanelSpese.Size = New System.Drawing.Size(730, 128)
        Me.ExpandablePanelSpese.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSpese.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelSpese.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelSpese.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelSpese.Style.GradientAngle = 90
        Me.ExpandablePanelSpese.TabIndex = 59
        Me.ExpandablePanelSpese.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSpese.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelSpese.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelSpese.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelSpese.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelSpese.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelSpese.TitleText = "Spese gestionali"
        '
        'PanelSpese
        '
        Me.PanelSpese.AutoSize = True
        Me.PanelSpese.BackColor = System.Drawing.Color.White
        Me.PanelSpese.Controls.Add(Me.Label6)
        Me.PanelSpese.Controls.Add(Me.Label5)
        Me.PanelSpese.Controls.Add(Me.txtSpese_Conduzione)
        Me.PanelSpese.Controls.Add(Me.Label17)
        Me.PanelSpese.Controls.Add(Me.Label9)
        Me.PanelSpese.Controls.Add(Me.Label2)
        Me.PanelSpese.Controls.Add(Me.Label1)
        Me.PanelSpese.Controls.Add(Me.Label3)
        Me.PanelSpese.Controls.Add(Me.Label7)
        Me.PanelSpese.Controls.Add(Me.txtSpese_Altre)
        Me.PanelSpese.Controls.Add(Me.txtSpese_Contab)
        Me.PanelSpese.Controls.Add(Me.Label15)
        Me.PanelSpese.Controls.Add(Me.Label16)
        Me.PanelSpese.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSpese.Location = New System.Drawing.Point(0, 26)
        Me.PanelSpese.Name = "PanelSpese"
        Me.PanelSpese.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelSpese.Size = New System.Drawing.Size(730, 102)
        Me.PanelSpese.TabIndex = 51
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(329, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(409, 13)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Spesa totale per la gestione del servizio di contabilizzazione dell'energia termi" & _
    "ca utile"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(329, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(414, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Spesa totale per conduzione, manutenzione ed esercizio ordinari dell'impianto ter" & _
    "mico"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(205, 44)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(22, 13)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "Scr"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(205, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Scm"
        '
        'ExpandablePanelServizi
        '
        Me.ExpandablePanelServizi.AutoSize = True
        Me.ExpandablePanelServizi.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelServizi.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelServizi.Controls.Add(Me.PanelServiziBottom)
        Me.ExpandablePanelServizi.Controls.Add(Me.PanelACS)
        Me.ExpandablePanelServizi.Controls.Add(Me.PanelServizi)
        Me.ExpandablePanelServizi.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelServizi.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelServizi.HideControlsWhenCollapsed = True
        Me.ExpandablePanelServizi.Location = New System.Drawing.Point(10, 580)
        Me.ExpandablePanelServizi.Name = "ExpandablePanelServizi"
        Me.ExpandablePanelServizi.Size = New System.Drawing.Size(730, 237)
        Me.ExpandablePanelServizi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelServizi.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelServizi.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelServizi.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelServizi.Style.GradientAngle = 90
        Me.ExpandablePanelServizi.TabIndex = 66
        Me.ExpandablePanelServizi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelServizi.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelServizi.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelServizi.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelServizi.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelServizi.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelServizi.TitleText = "Servizi"
        '
        'PanelServiziBottom
        '
        Me.PanelServiziBottom.BackColor = System.Drawing.Color.White
        Me.PanelServiziBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelServiziBottom.Location = New System.Drawing.Point(0, 227)
        Me.PanelServiziBottom.Name = "PanelServiziBottom"
        Me.PanelServiziBottom.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelServiziBottom.Size = New System.Drawing.Size(730, 10)
        Me.PanelServiziBottom.TabIndex = 52
        '
        'PanelServizi
        '
        Me.PanelServizi.AutoSize = True
        Me.PanelServizi.BackColor = System.Drawing.Color.White
        Me.PanelServizi.Controls.Add(Me.chkServizio_H)
        Me.PanelServizi.Controls.Add(Me.chkServizio_W)
        Me.PanelServizi.Controls.Add(Me.cmbServizio_V)
        Me.PanelServizi.Controls.Add(Me.cmbServizio_W)
        Me.PanelServizi.Controls.Add(Me.cmbServizio_H)
        Me.PanelServizi.Controls.Add(Me.chkServizio_C)
        Me.PanelServizi.Controls.Add(Me.cmbServizio_C)
        Me.PanelServizi.Controls.Add(Me.chkServizio_V)
        Me.PanelServizi.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelServizi.Location = New System.Drawing.Point(0, 26)
        Me.PanelServizi.Name = "PanelServizi"
        Me.PanelServizi.Size = New System.Drawing.Size(730, 120)
        Me.PanelServizi.TabIndex = 51
        '
        'ExpandablePanelFabbisogni
        '
        Me.ExpandablePanelFabbisogni.AutoSize = True
        Me.ExpandablePanelFabbisogni.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelFabbisogni.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelFabbisogni.Controls.Add(Me.PanelFabbisogni)
        Me.ExpandablePanelFabbisogni.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFabbisogni.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelFabbisogni.HideControlsWhenCollapsed = True
        Me.ExpandablePanelFabbisogni.Location = New System.Drawing.Point(10, 945)
        Me.ExpandablePanelFabbisogni.Name = "ExpandablePanelFabbisogni"
        Me.ExpandablePanelFabbisogni.Size = New System.Drawing.Size(730, 237)
        Me.ExpandablePanelFabbisogni.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogni.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelFabbisogni.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelFabbisogni.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelFabbisogni.Style.GradientAngle = 90
        Me.ExpandablePanelFabbisogni.TabIndex = 73
        Me.ExpandablePanelFabbisogni.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogni.TitleStyle.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelFabbisogni.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanelFabbisogni.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelFabbisogni.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanelFabbisogni.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelFabbisogni.TitleText = "Fabbisogni ideali dei singoli servizi"
        '
        'PanelFabbisogni
        '
        Me.PanelFabbisogni.AutoSize = True
        Me.PanelFabbisogni.BackColor = System.Drawing.Color.White
        Me.PanelFabbisogni.Controls.Add(Me.Label21)
        Me.PanelFabbisogni.Controls.Add(Me.Label8)
        Me.PanelFabbisogni.Controls.Add(Me.chkKAuto)
        Me.PanelFabbisogni.Controls.Add(Me.gridK)
        Me.PanelFabbisogni.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFabbisogni.Location = New System.Drawing.Point(0, 26)
        Me.PanelFabbisogni.Name = "PanelFabbisogni"
        Me.PanelFabbisogni.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelFabbisogni.Size = New System.Drawing.Size(730, 211)
        Me.PanelFabbisogni.TabIndex = 16
        '
        'Label21
        '
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(23, 69)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(598, 30)
        Me.Label21.TabIndex = 29
        Me.Label21.Text = "I fabbisogni devono essere calcolati in modalità A3 (diagnosi energetica), considerand" & _
    "o tutti gli interventi eseguiti nelle parti comuni e nelle singole unità."
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(23, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(598, 30)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = resources.GetString("Label8.Text")
        '
        'ctrContabilizzazione_DatiGenerali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(650, 0)
        Me.Controls.Add(Me.ExpandablePanelEnergia)
        Me.Controls.Add(Me.ExpandablePanelFabbisogni)
        Me.Controls.Add(Me.ExpandablePanelSpese)
        Me.Controls.Add(Me.ExpandablePanelServizi)
        Me.Controls.Add(Me.ExpandablePanelRipartizione)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrContabilizzazione_DatiGenerali"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(750, 787)
        CType(Me.gridK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelACS.ResumeLayout(False)
        Me.PanelACS.PerformLayout()
        Me.ExpandablePanelRipartizione.ResumeLayout(False)
        Me.ExpandablePanelRipartizione.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRipartizioneBottom.ResumeLayout(False)
        Me.PanelRipartizioneBottom.PerformLayout()
        Me.PanelRipartizione.ResumeLayout(False)
        Me.PanelRipartizione.PerformLayout()
        Me.ExpandablePanelEnergia.ResumeLayout(False)
        Me.ExpandablePanelEnergia.PerformLayout()
        Me.ExpandablePanelSpese.ResumeLayout(False)
        Me.ExpandablePanelSpese.PerformLayout()
        Me.PanelSpese.ResumeLayout(False)
        Me.PanelSpese.PerformLayout()
        Me.ExpandablePanelServizi.ResumeLayout(False)
        Me.ExpandablePanelServizi.PerformLayout()
        Me.PanelServizi.ResumeLayout(False)
        Me.PanelServizi.PerformLayout()
        Me.ExpandablePanelFabbisogni.ResumeLayout(False)
        Me.ExpandablePanelFabbisogni.PerformLayout()
        Me.PanelFabbisogni.ResumeLayout(False)
        Me.PanelFabbisogni.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkServizio_H As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbServizio_H As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbServizio_W As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkServizio_W As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbServizio_C As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkServizio_C As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbServizio_V As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkServizio_V As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSpese_Conduzione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtSpese_Contab As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gridK As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkKAuto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtTc As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTf As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSpese_Altre As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoW As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtPrelievi As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbRipartizione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents PanelACS As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelRipartizione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelEnergia As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelSpese As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents chkTfComune As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelSpese As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelServizi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelServizi As System.Windows.Forms.Panel
    Friend WithEvents PanelRipartizione As System.Windows.Forms.Panel
    Friend WithEvents cmbComeRipartisco As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelRipartizioneBottom As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelServiziBottom As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelFabbisogni As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelFabbisogni As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
End Namespace
