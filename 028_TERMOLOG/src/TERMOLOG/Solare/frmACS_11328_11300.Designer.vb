Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmACS_11328_11300
    Inherits RensaTra.LogicalForm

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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACS_11328_11300))
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbClassificazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtEtaW_d = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtEtaW_er = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtTetaO = New System.Windows.Forms.TextBox()
        Me.txtTetaEr = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me._Label1_2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtSTotAppMagg200_2008 = New System.Windows.Forms.TextBox()
        Me.GridAcs_2008 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtSTotAppMin50_2008 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbStelleACS_2008 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoAttivitaACS_2008 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblNPasti_2008 = New System.Windows.Forms.Label()
        Me.txtNPasti_2008 = New System.Windows.Forms.TextBox()
        Me.lblNLetti_2008 = New System.Windows.Forms.Label()
        Me.txtNLetti_2008 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbTipologiaSistemaACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel_NonResidenziale_2014 = New System.Windows.Forms.Panel()
        Me.Panel_Grid_TipologiaAttivitaACS = New System.Windows.Forms.Panel()
        Me.Grid_TipoAttivita_ACS = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStripListaTipoAttivita_ACS = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnTipoAttivita_ACS_Elimina = New System.Windows.Forms.ToolStripButton()
        Me.btnTipoAttivita_ACS_Nuova = New System.Windows.Forms.ToolStripButton()
        Me.RadioApp200_2014 = New System.Windows.Forms.RadioButton()
        Me.RadioApp50_200_2014 = New System.Windows.Forms.RadioButton()
        Me.RadioApp35_50_2014 = New System.Windows.Forms.RadioButton()
        Me.RadioApp35_2014 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSTotApp_2014 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkValutaAutomaticamente_TetaO = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_Residenziale_2014 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_NonResidenziale_2008 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_Residenziale_2008 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridAcs_2008, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_NonResidenziale_2014.SuspendLayout()
        Me.Panel_Grid_TipologiaAttivitaACS.SuspendLayout()
        CType(Me.Grid_TipoAttivita_ACS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripListaTipoAttivita_ACS.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel_Residenziale_2014.SuspendLayout()
        Me.Panel_NonResidenziale_2008.SuspendLayout()
        Me.Panel_Residenziale_2008.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'cmbClassificazione
        '
        Me.cmbClassificazione.DisplayMember = "Text"
        Me.cmbClassificazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClassificazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClassificazione.DropDownWidth = 600
        Me.cmbClassificazione.ForeColor = System.Drawing.Color.Black
        Me.cmbClassificazione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbClassificazione, "cmbClassificazione")
        Me.cmbClassificazione.Name = "cmbClassificazione"
        Me.cmbClassificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Name = "Label68"
        '
        'txtEtaW_d
        '
        resources.ApplyResources(Me.txtEtaW_d, "txtEtaW_d")
        Me.txtEtaW_d.Name = "txtEtaW_d"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.Name = "Label72"
        '
        'txtEtaW_er
        '
        resources.ApplyResources(Me.txtEtaW_er, "txtEtaW_er")
        Me.txtEtaW_er.Name = "txtEtaW_er"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.Name = "Label78"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Name = "Label56"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Name = "Label48"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Name = "Label47"
        '
        'txtTetaO
        '
        Me.txtTetaO.AcceptsReturn = True
        resources.ApplyResources(Me.txtTetaO, "txtTetaO")
        Me.txtTetaO.BackColor = System.Drawing.SystemColors.Window
        Me.txtTetaO.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTetaO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTetaO.Name = "txtTetaO"
        '
        'txtTetaEr
        '
        Me.txtTetaEr.AcceptsReturn = True
        resources.ApplyResources(Me.txtTetaEr, "txtTetaEr")
        Me.txtTetaEr.BackColor = System.Drawing.SystemColors.Window
        Me.txtTetaEr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTetaEr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTetaEr.Name = "txtTetaEr"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Name = "Label45"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Name = "Label44"
        '
        '_Label1_2
        '
        resources.ApplyResources(Me._Label1_2, "_Label1_2")
        Me._Label1_2.BackColor = System.Drawing.Color.Transparent
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_2.Name = "_Label1_2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Name = "Label32"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Name = "Label30"
        '
        'txtSTotAppMagg200_2008
        '
        Me.txtSTotAppMagg200_2008.AcceptsReturn = True
        Me.txtSTotAppMagg200_2008.AcceptsTab = True
        resources.ApplyResources(Me.txtSTotAppMagg200_2008, "txtSTotAppMagg200_2008")
        Me.txtSTotAppMagg200_2008.BackColor = System.Drawing.SystemColors.Window
        Me.txtSTotAppMagg200_2008.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSTotAppMagg200_2008.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSTotAppMagg200_2008.Name = "txtSTotAppMagg200_2008"
        '
        'GridAcs_2008
        '
        resources.ApplyResources(Me.GridAcs_2008, "GridAcs_2008")
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridAcs_2008.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridAcs_2008.ColCount = 6
        Me.Panel_Residenziale_2008.SetColumnSpan(Me.GridAcs_2008, 4)
        Me.GridAcs_2008.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35), New Syncfusion.Windows.Forms.Grid.GridColWidth(1, 371)})
        Me.GridAcs_2008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridAcs_2008.Name = "GridAcs_2008"
        Me.GridAcs_2008.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 20)})
        Me.GridAcs_2008.SmartSizeBox = False
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Name = "Label31"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Name = "Label28"
        '
        'txtSTotAppMin50_2008
        '
        Me.txtSTotAppMin50_2008.AcceptsReturn = True
        resources.ApplyResources(Me.txtSTotAppMin50_2008, "txtSTotAppMin50_2008")
        Me.txtSTotAppMin50_2008.BackColor = System.Drawing.SystemColors.Window
        Me.txtSTotAppMin50_2008.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSTotAppMin50_2008.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSTotAppMin50_2008.Name = "txtSTotAppMin50_2008"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Name = "Label27"
        '
        'cmbStelleACS_2008
        '
        resources.ApplyResources(Me.cmbStelleACS_2008, "cmbStelleACS_2008")
        Me.cmbStelleACS_2008.DisplayMember = "Text"
        Me.cmbStelleACS_2008.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStelleACS_2008.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStelleACS_2008.ForeColor = System.Drawing.Color.Black
        Me.cmbStelleACS_2008.FormattingEnabled = True
        Me.cmbStelleACS_2008.Name = "cmbStelleACS_2008"
        Me.cmbStelleACS_2008.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbTipoAttivitaACS_2008
        '
        resources.ApplyResources(Me.cmbTipoAttivitaACS_2008, "cmbTipoAttivitaACS_2008")
        Me.cmbTipoAttivitaACS_2008.DisplayMember = "Text"
        Me.cmbTipoAttivitaACS_2008.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoAttivitaACS_2008.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAttivitaACS_2008.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoAttivitaACS_2008.FormattingEnabled = True
        Me.cmbTipoAttivitaACS_2008.Name = "cmbTipoAttivitaACS_2008"
        Me.cmbTipoAttivitaACS_2008.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblNPasti_2008
        '
        resources.ApplyResources(Me.lblNPasti_2008, "lblNPasti_2008")
        Me.lblNPasti_2008.BackColor = System.Drawing.Color.Transparent
        Me.lblNPasti_2008.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNPasti_2008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNPasti_2008.Name = "lblNPasti_2008"
        '
        'txtNPasti_2008
        '
        Me.txtNPasti_2008.AcceptsReturn = True
        resources.ApplyResources(Me.txtNPasti_2008, "txtNPasti_2008")
        Me.txtNPasti_2008.BackColor = System.Drawing.SystemColors.Window
        Me.txtNPasti_2008.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNPasti_2008.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNPasti_2008.Name = "txtNPasti_2008"
        '
        'lblNLetti_2008
        '
        resources.ApplyResources(Me.lblNLetti_2008, "lblNLetti_2008")
        Me.lblNLetti_2008.BackColor = System.Drawing.Color.Transparent
        Me.lblNLetti_2008.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNLetti_2008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNLetti_2008.Name = "lblNLetti_2008"
        '
        'txtNLetti_2008
        '
        Me.txtNLetti_2008.AcceptsReturn = True
        resources.ApplyResources(Me.txtNLetti_2008, "txtNLetti_2008")
        Me.txtNLetti_2008.BackColor = System.Drawing.SystemColors.Window
        Me.txtNLetti_2008.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNLetti_2008.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNLetti_2008.Name = "txtNLetti_2008"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Name = "Label22"
        '
        'cmbTipologiaSistemaACS
        '
        resources.ApplyResources(Me.cmbTipologiaSistemaACS, "cmbTipologiaSistemaACS")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbTipologiaSistemaACS, 4)
        Me.cmbTipologiaSistemaACS.DisplayMember = "Text"
        Me.cmbTipologiaSistemaACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaSistemaACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaSistemaACS.DropDownWidth = 500
        Me.cmbTipologiaSistemaACS.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaSistemaACS.FormattingEnabled = True
        Me.cmbTipologiaSistemaACS.Name = "cmbTipologiaSistemaACS"
        Me.cmbTipologiaSistemaACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Panel_NonResidenziale_2014
        '
        Me.Panel_NonResidenziale_2014.Controls.Add(Me.Panel_Grid_TipologiaAttivitaACS)
        resources.ApplyResources(Me.Panel_NonResidenziale_2014, "Panel_NonResidenziale_2014")
        Me.Panel_NonResidenziale_2014.Name = "Panel_NonResidenziale_2014"
        '
        'Panel_Grid_TipologiaAttivitaACS
        '
        Me.Panel_Grid_TipologiaAttivitaACS.Controls.Add(Me.Grid_TipoAttivita_ACS)
        Me.Panel_Grid_TipologiaAttivitaACS.Controls.Add(Me.ToolStripListaTipoAttivita_ACS)
        resources.ApplyResources(Me.Panel_Grid_TipologiaAttivitaACS, "Panel_Grid_TipologiaAttivitaACS")
        Me.Panel_Grid_TipologiaAttivitaACS.Name = "Panel_Grid_TipologiaAttivitaACS"
        '
        'Grid_TipoAttivita_ACS
        '
        Me.Grid_TipoAttivita_ACS.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.Grid_TipoAttivita_ACS.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid_TipoAttivita_ACS.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.Grid_TipoAttivita_ACS.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_TipoAttivita_ACS.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_TipoAttivita_ACS.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.Grid_TipoAttivita_ACS.DefaultRowHeight = 18
        resources.ApplyResources(Me.Grid_TipoAttivita_ACS, "Grid_TipoAttivita_ACS")
        Me.Grid_TipoAttivita_ACS.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.Grid_TipoAttivita_ACS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_TipoAttivita_ACS.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.Grid_TipoAttivita_ACS.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.Grid_TipoAttivita_ACS.Name = "Grid_TipoAttivita_ACS"
        Me.Grid_TipoAttivita_ACS.OptimizeInsertRemoveCells = True
        Me.Grid_TipoAttivita_ACS.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_TipoAttivita_ACS.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.Office2007GradientColor
        Me.Grid_TipoAttivita_ACS.SmartSizeBox = False
        Me.Grid_TipoAttivita_ACS.ThemeName = "Office2007Silver"
        Me.Grid_TipoAttivita_ACS.ThemesEnabled = True
        Me.Grid_TipoAttivita_ACS.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'ToolStripListaTipoAttivita_ACS
        '
        resources.ApplyResources(Me.ToolStripListaTipoAttivita_ACS, "ToolStripListaTipoAttivita_ACS")
        Me.ToolStripListaTipoAttivita_ACS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripListaTipoAttivita_ACS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripSeparator1, Me.btnTipoAttivita_ACS_Elimina, Me.btnTipoAttivita_ACS_Nuova})
        Me.ToolStripListaTipoAttivita_ACS.Name = "ToolStripListaTipoAttivita_ACS"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnTipoAttivita_ACS_Elimina
        '
        resources.ApplyResources(Me.btnTipoAttivita_ACS_Elimina, "btnTipoAttivita_ACS_Elimina")
        Me.btnTipoAttivita_ACS_Elimina.Name = "btnTipoAttivita_ACS_Elimina"
        '
        'btnTipoAttivita_ACS_Nuova
        '
        resources.ApplyResources(Me.btnTipoAttivita_ACS_Nuova, "btnTipoAttivita_ACS_Nuova")
        Me.btnTipoAttivita_ACS_Nuova.Name = "btnTipoAttivita_ACS_Nuova"
        '
        'RadioApp200_2014
        '
        resources.ApplyResources(Me.RadioApp200_2014, "RadioApp200_2014")
        Me.RadioApp200_2014.Name = "RadioApp200_2014"
        Me.RadioApp200_2014.UseVisualStyleBackColor = True
        '
        'RadioApp50_200_2014
        '
        resources.ApplyResources(Me.RadioApp50_200_2014, "RadioApp50_200_2014")
        Me.RadioApp50_200_2014.Name = "RadioApp50_200_2014"
        Me.RadioApp50_200_2014.UseVisualStyleBackColor = True
        '
        'RadioApp35_50_2014
        '
        resources.ApplyResources(Me.RadioApp35_50_2014, "RadioApp35_50_2014")
        Me.RadioApp35_50_2014.Name = "RadioApp35_50_2014"
        Me.RadioApp35_50_2014.UseVisualStyleBackColor = True
        '
        'RadioApp35_2014
        '
        resources.ApplyResources(Me.RadioApp35_2014, "RadioApp35_2014")
        Me.RadioApp35_2014.Checked = True
        Me.RadioApp35_2014.Name = "RadioApp35_2014"
        Me.RadioApp35_2014.TabStop = True
        Me.RadioApp35_2014.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'txtSTotApp_2014
        '
        Me.txtSTotApp_2014.AcceptsReturn = True
        resources.ApplyResources(Me.txtSTotApp_2014, "txtSTotApp_2014")
        Me.txtSTotApp_2014.BackColor = System.Drawing.SystemColors.Window
        Me.txtSTotApp_2014.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSTotApp_2014.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSTotApp_2014.Name = "txtSTotApp_2014"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'chkValutaAutomaticamente_TetaO
        '
        resources.ApplyResources(Me.chkValutaAutomaticamente_TetaO, "chkValutaAutomaticamente_TetaO")
        Me.chkValutaAutomaticamente_TetaO.Name = "chkValutaAutomaticamente_TetaO"
        Me.chkValutaAutomaticamente_TetaO.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label44, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbTipologiaSistemaACS, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label68, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtEtaW_d, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkValutaAutomaticamente_TetaO, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTetaEr, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label47, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label45, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label56, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTetaO, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label64, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label48, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label78, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label72, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtEtaW_er, 2, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Panel_Residenziale_2014
        '
        resources.ApplyResources(Me.Panel_Residenziale_2014, "Panel_Residenziale_2014")
        Me.Panel_Residenziale_2014.Controls.Add(Me.RadioApp200_2014, 0, 4)
        Me.Panel_Residenziale_2014.Controls.Add(Me.Label12, 0, 0)
        Me.Panel_Residenziale_2014.Controls.Add(Me.RadioApp50_200_2014, 0, 3)
        Me.Panel_Residenziale_2014.Controls.Add(Me.txtSTotApp_2014, 1, 0)
        Me.Panel_Residenziale_2014.Controls.Add(Me.RadioApp35_50_2014, 0, 2)
        Me.Panel_Residenziale_2014.Controls.Add(Me.Label11, 2, 0)
        Me.Panel_Residenziale_2014.Controls.Add(Me.RadioApp35_2014, 0, 1)
        Me.Panel_Residenziale_2014.Name = "Panel_Residenziale_2014"
        '
        'Panel_NonResidenziale_2008
        '
        resources.ApplyResources(Me.Panel_NonResidenziale_2008, "Panel_NonResidenziale_2008")
        Me.Panel_NonResidenziale_2008.Controls.Add(Me.txtNPasti_2008, 1, 2)
        Me.Panel_NonResidenziale_2008.Controls.Add(Me.lblNPasti_2008, 0, 2)
        Me.Panel_NonResidenziale_2008.Controls.Add(Me.txtNLetti_2008, 1, 1)
        Me.Panel_NonResidenziale_2008.Controls.Add(Me.cmbStelleACS_2008, 2, 0)
        Me.Panel_NonResidenziale_2008.Controls.Add(Me.Label22, 0, 0)
        Me.Panel_NonResidenziale_2008.Controls.Add(Me.lblNLetti_2008, 0, 1)
        Me.Panel_NonResidenziale_2008.Controls.Add(Me.cmbTipoAttivitaACS_2008, 1, 0)
        Me.Panel_NonResidenziale_2008.Name = "Panel_NonResidenziale_2008"
        '
        'Panel_Residenziale_2008
        '
        resources.ApplyResources(Me.Panel_Residenziale_2008, "Panel_Residenziale_2008")
        Me.Panel_Residenziale_2008.Controls.Add(Me.Label30, 3, 3)
        Me.Panel_Residenziale_2008.Controls.Add(Me.Label4, 1, 3)
        Me.Panel_Residenziale_2008.Controls.Add(Me.txtSTotAppMagg200_2008, 2, 3)
        Me.Panel_Residenziale_2008.Controls.Add(Me.Label31, 0, 0)
        Me.Panel_Residenziale_2008.Controls.Add(Me.Label32, 0, 3)
        Me.Panel_Residenziale_2008.Controls.Add(Me.Label27, 1, 0)
        Me.Panel_Residenziale_2008.Controls.Add(Me.txtSTotAppMin50_2008, 2, 0)
        Me.Panel_Residenziale_2008.Controls.Add(Me.GridAcs_2008, 0, 2)
        Me.Panel_Residenziale_2008.Controls.Add(Me.Label28, 3, 0)
        Me.Panel_Residenziale_2008.Name = "Panel_Residenziale_2008"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_Residenziale_2008)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_NonResidenziale_2014)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_NonResidenziale_2008)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_Residenziale_2014)
        Me.FlowLayoutPanel1.Controls.Add(Me.TableLayoutPanel2)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'frmACS_11328_11300
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.cmbClassificazione)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me._Label1_2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmACS_11328_11300"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridAcs_2008, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_NonResidenziale_2014.ResumeLayout(False)
        Me.Panel_Grid_TipologiaAttivitaACS.ResumeLayout(False)
        Me.Panel_Grid_TipologiaAttivitaACS.PerformLayout()
        CType(Me.Grid_TipoAttivita_ACS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripListaTipoAttivita_ACS.ResumeLayout(False)
        Me.ToolStripListaTipoAttivita_ACS.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel_Residenziale_2014.ResumeLayout(False)
        Me.Panel_Residenziale_2014.PerformLayout()
        Me.Panel_NonResidenziale_2008.ResumeLayout(False)
        Me.Panel_NonResidenziale_2008.PerformLayout()
        Me.Panel_Residenziale_2008.ResumeLayout(False)
        Me.Panel_Residenziale_2008.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtEtaW_d As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Public WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents txtEtaW_er As System.Windows.Forms.TextBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Public WithEvents Label56 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label48 As System.Windows.Forms.Label
    Public WithEvents Label47 As System.Windows.Forms.Label
    Public WithEvents txtTetaO As System.Windows.Forms.TextBox
    Public WithEvents txtTetaEr As System.Windows.Forms.TextBox
    Public WithEvents Label45 As System.Windows.Forms.Label
    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents txtSTotAppMagg200_2008 As System.Windows.Forms.TextBox
    Friend WithEvents GridAcs_2008 As Syncfusion.Windows.Forms.Grid.GridControl
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents txtSTotAppMin50_2008 As System.Windows.Forms.TextBox
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents lblNPasti_2008 As System.Windows.Forms.Label
    Public WithEvents txtNPasti_2008 As System.Windows.Forms.TextBox
    Public WithEvents lblNLetti_2008 As System.Windows.Forms.Label
    Public WithEvents txtNLetti_2008 As System.Windows.Forms.TextBox
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbClassificazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipologiaSistemaACS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbStelleACS_2008 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoAttivitaACS_2008 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel_NonResidenziale_2014 As System.Windows.Forms.Panel
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtSTotApp_2014 As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel_Grid_TipologiaAttivitaACS As System.Windows.Forms.Panel
    Friend WithEvents Grid_TipoAttivita_ACS As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStripListaTipoAttivita_ACS As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnTipoAttivita_ACS_Elimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTipoAttivita_ACS_Nuova As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkValutaAutomaticamente_TetaO As System.Windows.Forms.CheckBox
    Friend WithEvents RadioApp200_2014 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioApp50_200_2014 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioApp35_50_2014 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioApp35_2014 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel_NonResidenziale_2008 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_Residenziale_2014 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel_Residenziale_2008 As System.Windows.Forms.TableLayoutPanel
End Class
End Namespace
