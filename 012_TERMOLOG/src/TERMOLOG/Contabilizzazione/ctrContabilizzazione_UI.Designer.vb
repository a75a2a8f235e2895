Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrContabilizzazione_UI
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrContabilizzazione_UI))
        Me.cmbServizio_C = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbServizio_W = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbServizio_H = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.gridFabbisogno = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridMillesimi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPtub = New RensaTra.Controlli.LogicalTextBox()
        Me.chkTuttiUguali = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblC = New System.Windows.Forms.Label()
        Me.lblACS = New System.Windows.Forms.Label()
        Me.lblH = New System.Windows.Forms.Label()
        Me.lblCodiceContatore_H = New System.Windows.Forms.Label()
        Me.txtCodiceContatore_H = New System.Windows.Forms.TextBox()
        Me.txtCodiceContatore_W = New System.Windows.Forms.TextBox()
        Me.lblCodiceContatore_W = New System.Windows.Forms.Label()
        Me.txtCodiceContatore_C = New System.Windows.Forms.TextBox()
        Me.lblCodiceContatore_C = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelRipartizione = New System.Windows.Forms.Panel()
        Me.lblRipartizioneUM = New System.Windows.Forms.Label()
        Me.txtRipartizione = New RensaTra.Controlli.LogicalTextBox()
        Me.lblRipartizione = New System.Windows.Forms.Label()
        Me.ExpandablePanelDati = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelContabilizzazione = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbServizio_V = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblV = New System.Windows.Forms.Label()
        Me.PanelFabbisogno = New System.Windows.Forms.Panel()
        Me.PanelTub = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ExpandablePanelMillesimi = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ExpandablePanelRipartizione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelPerdite = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelFabbisogni = New DevComponents.DotNetBar.ExpandablePanel()
        CType(Me.gridFabbisogno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridMillesimi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRipartizione.SuspendLayout()
        Me.ExpandablePanelDati.SuspendLayout()
        Me.PanelContabilizzazione.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelFabbisogno.SuspendLayout()
        Me.PanelTub.SuspendLayout()
        Me.ExpandablePanelMillesimi.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ExpandablePanelRipartizione.SuspendLayout()
        Me.ExpandablePanelPerdite.SuspendLayout()
        Me.ExpandablePanelFabbisogni.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbServizio_C
        '
        Me.cmbServizio_C.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbServizio_C.DisplayMember = "Text"
        Me.cmbServizio_C.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_C.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio_C.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_C.FormattingEnabled = True
        Me.cmbServizio_C.ItemHeight = 15
        Me.cmbServizio_C.Location = New System.Drawing.Point(149, 79)
        Me.cmbServizio_C.Name = "cmbServizio_C"
        Me.cmbServizio_C.Size = New System.Drawing.Size(369, 21)
        Me.cmbServizio_C.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizio_C.TabIndex = 4
        '
        'cmbServizio_W
        '
        Me.cmbServizio_W.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbServizio_W.DisplayMember = "Text"
        Me.cmbServizio_W.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_W.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio_W.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_W.FormattingEnabled = True
        Me.cmbServizio_W.ItemHeight = 15
        Me.cmbServizio_W.Location = New System.Drawing.Point(149, 52)
        Me.cmbServizio_W.Name = "cmbServizio_W"
        Me.cmbServizio_W.Size = New System.Drawing.Size(369, 21)
        Me.cmbServizio_W.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizio_W.TabIndex = 2
        '
        'cmbServizio_H
        '
        Me.cmbServizio_H.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbServizio_H.DisplayMember = "Text"
        Me.cmbServizio_H.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_H.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio_H.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_H.FormattingEnabled = True
        Me.cmbServizio_H.ItemHeight = 15
        Me.cmbServizio_H.Location = New System.Drawing.Point(149, 25)
        Me.cmbServizio_H.Name = "cmbServizio_H"
        Me.cmbServizio_H.Size = New System.Drawing.Size(369, 21)
        Me.cmbServizio_H.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizio_H.TabIndex = 0
        '
        'gridFabbisogno
        '
        Me.gridFabbisogno.Location = New System.Drawing.Point(15, 17)
        Me.gridFabbisogno.Name = "gridFabbisogno"
        Me.gridFabbisogno.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridFabbisogno.Size = New System.Drawing.Size(529, 100)
        Me.gridFabbisogno.SmartSizeBox = False
        Me.gridFabbisogno.TabIndex = 9
        Me.gridFabbisogno.Text = "GridControl1"
        Me.gridFabbisogno.UseRightToLeftCompatibleTextBox = True
        '
        'gridMillesimi
        '
        Me.gridMillesimi.Location = New System.Drawing.Point(15, 38)
        Me.gridMillesimi.Name = "gridMillesimi"
        Me.gridMillesimi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridMillesimi.Size = New System.Drawing.Size(529, 99)
        Me.gridMillesimi.SmartSizeBox = False
        Me.gridMillesimi.TabIndex = 10
        Me.gridMillesimi.Text = "GridControl1"
        Me.gridMillesimi.UseRightToLeftCompatibleTextBox = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(235, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "kWh"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(24, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Consumi obbligati QH,tub,ls"
        '
        'txtPtub
        '
        Me.txtPtub.Location = New System.Drawing.Point(164, 13)
        Me.txtPtub.Name = "txtPtub"
        Me.txtPtub.Size = New System.Drawing.Size(65, 21)
        Me.txtPtub.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtPtub.TabIndex = 7
        Me.txtPtub.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPtub.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtPtub.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPtub.ValoreMaxValidazione = 0R
        Me.txtPtub.ValoreMinValidazione = 0R
        '
        'chkTuttiUguali
        '
        Me.chkTuttiUguali.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkTuttiUguali.AutoSize = True
        '
        '
        '
        Me.chkTuttiUguali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkTuttiUguali, 3)
        Me.chkTuttiUguali.Location = New System.Drawing.Point(3, 3)
        Me.chkTuttiUguali.Name = "chkTuttiUguali"
        Me.chkTuttiUguali.Size = New System.Drawing.Size(385, 16)
        Me.chkTuttiUguali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkTuttiUguali.TabIndex = 6
        Me.chkTuttiUguali.Text = "tutti gli appartamenti prevedono la medesima tipologia di contabilizzazione"
        '
        'lblC
        '
        Me.lblC.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblC.AutoSize = True
        Me.lblC.BackColor = System.Drawing.Color.White
        Me.lblC.Location = New System.Drawing.Point(3, 83)
        Me.lblC.Name = "lblC"
        Me.lblC.Size = New System.Drawing.Size(111, 13)
        Me.lblC.TabIndex = 40
        Me.lblC.Text = "Climatizzazione estiva"
        '
        'lblACS
        '
        Me.lblACS.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblACS.AutoSize = True
        Me.lblACS.BackColor = System.Drawing.Color.White
        Me.lblACS.Location = New System.Drawing.Point(3, 56)
        Me.lblACS.Name = "lblACS"
        Me.lblACS.Size = New System.Drawing.Size(140, 13)
        Me.lblACS.TabIndex = 39
        Me.lblACS.Text = "Acqua calda sanitaria (ACS)"
        '
        'lblH
        '
        Me.lblH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblH.AutoSize = True
        Me.lblH.BackColor = System.Drawing.Color.White
        Me.lblH.Location = New System.Drawing.Point(3, 29)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New System.Drawing.Size(126, 13)
        Me.lblH.TabIndex = 38
        Me.lblH.Text = "Climatizzazione invernale"
        '
        'lblCodiceContatore_H
        '
        Me.lblCodiceContatore_H.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCodiceContatore_H.AutoSize = True
        Me.lblCodiceContatore_H.BackColor = System.Drawing.Color.White
        Me.lblCodiceContatore_H.Location = New System.Drawing.Point(524, 29)
        Me.lblCodiceContatore_H.Name = "lblCodiceContatore_H"
        Me.lblCodiceContatore_H.Size = New System.Drawing.Size(39, 13)
        Me.lblCodiceContatore_H.TabIndex = 41
        Me.lblCodiceContatore_H.Text = "Codice"
        Me.lblCodiceContatore_H.Visible = False
        '
        'txtCodiceContatore_H
        '
        Me.txtCodiceContatore_H.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCodiceContatore_H.Location = New System.Drawing.Point(569, 25)
        Me.txtCodiceContatore_H.Name = "txtCodiceContatore_H"
        Me.txtCodiceContatore_H.Size = New System.Drawing.Size(129, 21)
        Me.txtCodiceContatore_H.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCodiceContatore_H, "Codice del contatore (serve per eventuali importazioni di dati da fonti esterne)")
        Me.txtCodiceContatore_H.Visible = False
        '
        'txtCodiceContatore_W
        '
        Me.txtCodiceContatore_W.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCodiceContatore_W.Location = New System.Drawing.Point(569, 52)
        Me.txtCodiceContatore_W.Name = "txtCodiceContatore_W"
        Me.txtCodiceContatore_W.Size = New System.Drawing.Size(129, 21)
        Me.txtCodiceContatore_W.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCodiceContatore_W, "Codice del contatore (serve per eventuali importazioni di dati da fonti esterne)")
        Me.txtCodiceContatore_W.Visible = False
        '
        'lblCodiceContatore_W
        '
        Me.lblCodiceContatore_W.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCodiceContatore_W.AutoSize = True
        Me.lblCodiceContatore_W.BackColor = System.Drawing.Color.White
        Me.lblCodiceContatore_W.Location = New System.Drawing.Point(524, 56)
        Me.lblCodiceContatore_W.Name = "lblCodiceContatore_W"
        Me.lblCodiceContatore_W.Size = New System.Drawing.Size(39, 13)
        Me.lblCodiceContatore_W.TabIndex = 43
        Me.lblCodiceContatore_W.Text = "Codice"
        Me.lblCodiceContatore_W.Visible = False
        '
        'txtCodiceContatore_C
        '
        Me.txtCodiceContatore_C.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCodiceContatore_C.Location = New System.Drawing.Point(569, 79)
        Me.txtCodiceContatore_C.Name = "txtCodiceContatore_C"
        Me.txtCodiceContatore_C.Size = New System.Drawing.Size(129, 21)
        Me.txtCodiceContatore_C.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCodiceContatore_C, "Codice del contatore (serve per eventuali importazioni di dati da fonti esterne)")
        Me.txtCodiceContatore_C.Visible = False
        '
        'lblCodiceContatore_C
        '
        Me.lblCodiceContatore_C.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCodiceContatore_C.AutoSize = True
        Me.lblCodiceContatore_C.BackColor = System.Drawing.Color.White
        Me.lblCodiceContatore_C.Location = New System.Drawing.Point(524, 83)
        Me.lblCodiceContatore_C.Name = "lblCodiceContatore_C"
        Me.lblCodiceContatore_C.Size = New System.Drawing.Size(39, 13)
        Me.lblCodiceContatore_C.TabIndex = 45
        Me.lblCodiceContatore_C.Text = "Codice"
        Me.lblCodiceContatore_C.Visible = False
        '
        'PanelRipartizione
        '
        Me.PanelRipartizione.AutoSize = True
        Me.PanelRipartizione.BackColor = System.Drawing.Color.White
        Me.PanelRipartizione.Controls.Add(Me.lblRipartizioneUM)
        Me.PanelRipartizione.Controls.Add(Me.txtRipartizione)
        Me.PanelRipartizione.Controls.Add(Me.lblRipartizione)
        Me.PanelRipartizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRipartizione.Location = New System.Drawing.Point(0, 26)
        Me.PanelRipartizione.Name = "PanelRipartizione"
        Me.PanelRipartizione.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelRipartizione.Size = New System.Drawing.Size(783, 47)
        Me.PanelRipartizione.TabIndex = 47
        '
        'lblRipartizioneUM
        '
        Me.lblRipartizioneUM.AutoSize = True
        Me.lblRipartizioneUM.Location = New System.Drawing.Point(170, 16)
        Me.lblRipartizioneUM.Name = "lblRipartizioneUM"
        Me.lblRipartizioneUM.Size = New System.Drawing.Size(11, 13)
        Me.lblRipartizioneUM.TabIndex = 49
        Me.lblRipartizioneUM.Text = "-"
        '
        'txtRipartizione
        '
        Me.txtRipartizione.Location = New System.Drawing.Point(99, 13)
        Me.txtRipartizione.Name = "txtRipartizione"
        Me.txtRipartizione.Size = New System.Drawing.Size(65, 21)
        Me.txtRipartizione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtRipartizione.TabIndex = 48
        Me.txtRipartizione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRipartizione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtRipartizione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRipartizione.ValoreMaxValidazione = 0R
        Me.txtRipartizione.ValoreMinValidazione = 0R
        '
        'lblRipartizione
        '
        Me.lblRipartizione.AutoSize = True
        Me.lblRipartizione.BackColor = System.Drawing.Color.White
        Me.lblRipartizione.Location = New System.Drawing.Point(27, 16)
        Me.lblRipartizione.Name = "lblRipartizione"
        Me.lblRipartizione.Size = New System.Drawing.Size(54, 13)
        Me.lblRipartizione.TabIndex = 47
        Me.lblRipartizione.Text = "Superficie"
        '
        'ExpandablePanelDati
        '
        Me.ExpandablePanelDati.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelDati.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDati.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelDati.Controls.Add(Me.PanelContabilizzazione)
        '
        '
        '
        Me.ExpandablePanelDati.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDati.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelDati.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDati.Location = New System.Drawing.Point(10, 83)
        Me.ExpandablePanelDati.Name = "ExpandablePanelDati"
        Me.ExpandablePanelDati.Size = New System.Drawing.Size(783, 180)
        '
        '
        '
        Me.ExpandablePanelDati.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDati.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDati.Style.GradientAngle = 90
        Me.ExpandablePanelDati.TabIndex = 48
        '
        '
        '
        Me.ExpandablePanelDati.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDati.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDati.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDati.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelDati.TitleText = "Tipo di contabilizzazione"
        '
        'PanelContabilizzazione
        '
        Me.PanelContabilizzazione.AutoSize = True
        Me.PanelContabilizzazione.BackColor = System.Drawing.Color.White
        Me.PanelContabilizzazione.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelContabilizzazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelContabilizzazione.Location = New System.Drawing.Point(0, 26)
        Me.PanelContabilizzazione.Name = "PanelContabilizzazione"
        Me.PanelContabilizzazione.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelContabilizzazione.Size = New System.Drawing.Size(783, 154)
        Me.PanelContabilizzazione.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmbServizio_V, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblV, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkTuttiUguali, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCodiceContatore_C, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbServizio_H, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCodiceContatore_C, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbServizio_W, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbServizio_C, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblH, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblC, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCodiceContatore_W, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCodiceContatore_H, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCodiceContatore_W, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCodiceContatore_H, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblACS, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(15, 11)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(721, 130)
        Me.TableLayoutPanel1.TabIndex = 71
        '
        'cmbServizio_V
        '
        Me.cmbServizio_V.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbServizio_V.DisplayMember = "Text"
        Me.cmbServizio_V.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio_V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio_V.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio_V.FormattingEnabled = True
        Me.cmbServizio_V.ItemHeight = 15
        Me.cmbServizio_V.Location = New System.Drawing.Point(149, 106)
        Me.cmbServizio_V.Name = "cmbServizio_V"
        Me.cmbServizio_V.Size = New System.Drawing.Size(369, 21)
        Me.cmbServizio_V.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizio_V.TabIndex = 46
        '
        'lblV
        '
        Me.lblV.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblV.AutoSize = True
        Me.lblV.BackColor = System.Drawing.Color.White
        Me.lblV.Location = New System.Drawing.Point(3, 110)
        Me.lblV.Name = "lblV"
        Me.lblV.Size = New System.Drawing.Size(64, 13)
        Me.lblV.TabIndex = 47
        Me.lblV.Text = "Ventilazione"
        '
        'PanelFabbisogno
        '
        Me.PanelFabbisogno.AutoSize = True
        Me.PanelFabbisogno.BackColor = System.Drawing.Color.White
        Me.PanelFabbisogno.Controls.Add(Me.gridFabbisogno)
        Me.PanelFabbisogno.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFabbisogno.Location = New System.Drawing.Point(0, 26)
        Me.PanelFabbisogno.Name = "PanelFabbisogno"
        Me.PanelFabbisogno.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelFabbisogno.Size = New System.Drawing.Size(783, 130)
        Me.PanelFabbisogno.TabIndex = 53
        '
        'PanelTub
        '
        Me.PanelTub.AutoSize = True
        Me.PanelTub.BackColor = System.Drawing.Color.White
        Me.PanelTub.Controls.Add(Me.Label1)
        Me.PanelTub.Controls.Add(Me.txtPtub)
        Me.PanelTub.Controls.Add(Me.Label2)
        Me.PanelTub.Controls.Add(Me.Label3)
        Me.PanelTub.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTub.Location = New System.Drawing.Point(0, 26)
        Me.PanelTub.Name = "PanelTub"
        Me.PanelTub.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelTub.Size = New System.Drawing.Size(783, 80)
        Me.PanelTub.TabIndex = 52
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(24, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(699, 26)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'ExpandablePanelMillesimi
        '
        Me.ExpandablePanelMillesimi.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelMillesimi.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelMillesimi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelMillesimi.Controls.Add(Me.Panel1)
        '
        '
        '
        Me.ExpandablePanelMillesimi.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelMillesimi.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelMillesimi.HideControlsWhenCollapsed = True
        Me.ExpandablePanelMillesimi.Location = New System.Drawing.Point(10, 419)
        Me.ExpandablePanelMillesimi.Name = "ExpandablePanelMillesimi"
        Me.ExpandablePanelMillesimi.Size = New System.Drawing.Size(783, 176)
        '
        '
        '
        Me.ExpandablePanelMillesimi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelMillesimi.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelMillesimi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelMillesimi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelMillesimi.Style.GradientAngle = 90
        Me.ExpandablePanelMillesimi.TabIndex = 52
        '
        '
        '
        Me.ExpandablePanelMillesimi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelMillesimi.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelMillesimi.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelMillesimi.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelMillesimi.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelMillesimi.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelMillesimi.TitleText = "Calcolo dei millesimi"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.gridMillesimi)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel1.Size = New System.Drawing.Size(783, 150)
        Me.Panel1.TabIndex = 38
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(12, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(718, 26)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'ExpandablePanelRipartizione
        '
        Me.ExpandablePanelRipartizione.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelRipartizione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelRipartizione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRipartizione.Controls.Add(Me.PanelRipartizione)
        '
        '
        '
        Me.ExpandablePanelRipartizione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRipartizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelRipartizione.HideControlsWhenCollapsed = True
        Me.ExpandablePanelRipartizione.Location = New System.Drawing.Point(10, 10)
        Me.ExpandablePanelRipartizione.Name = "ExpandablePanelRipartizione"
        Me.ExpandablePanelRipartizione.Size = New System.Drawing.Size(783, 73)
        '
        '
        '
        Me.ExpandablePanelRipartizione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartizione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRipartizione.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelRipartizione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRipartizione.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelRipartizione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRipartizione.Style.GradientAngle = 90
        Me.ExpandablePanelRipartizione.TabIndex = 59
        '
        '
        '
        Me.ExpandablePanelRipartizione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartizione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRipartizione.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelRipartizione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRipartizione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelRipartizione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRipartizione.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelRipartizione.TitleText = "Metodo di ripartizione della quota involontaria"
        '
        'ExpandablePanelPerdite
        '
        Me.ExpandablePanelPerdite.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelPerdite.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPerdite.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPerdite.Controls.Add(Me.PanelTub)
        '
        '
        '
        Me.ExpandablePanelPerdite.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPerdite.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelPerdite.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPerdite.Location = New System.Drawing.Point(10, 595)
        Me.ExpandablePanelPerdite.Name = "ExpandablePanelPerdite"
        Me.ExpandablePanelPerdite.Size = New System.Drawing.Size(783, 106)
        '
        '
        '
        Me.ExpandablePanelPerdite.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerdite.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerdite.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelPerdite.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPerdite.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelPerdite.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPerdite.Style.GradientAngle = 90
        Me.ExpandablePanelPerdite.TabIndex = 63
        '
        '
        '
        Me.ExpandablePanelPerdite.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPerdite.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPerdite.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelPerdite.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPerdite.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPerdite.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPerdite.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelPerdite.TitleText = "Perdite tubazioni a vista"
        '
        'ExpandablePanelFabbisogni
        '
        Me.ExpandablePanelFabbisogni.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelFabbisogni.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelFabbisogni.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelFabbisogni.Controls.Add(Me.PanelFabbisogno)
        '
        '
        '
        Me.ExpandablePanelFabbisogni.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFabbisogni.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelFabbisogni.HideControlsWhenCollapsed = True
        Me.ExpandablePanelFabbisogni.Location = New System.Drawing.Point(10, 263)
        Me.ExpandablePanelFabbisogni.Name = "ExpandablePanelFabbisogni"
        Me.ExpandablePanelFabbisogni.Size = New System.Drawing.Size(783, 156)
        '
        '
        '
        Me.ExpandablePanelFabbisogni.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogni.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogni.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelFabbisogni.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelFabbisogni.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelFabbisogni.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelFabbisogni.Style.GradientAngle = 90
        Me.ExpandablePanelFabbisogni.TabIndex = 70
        '
        '
        '
        Me.ExpandablePanelFabbisogni.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogni.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogni.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelFabbisogni.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelFabbisogni.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelFabbisogni.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelFabbisogni.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelFabbisogni.TitleText = "Fabbisogno ideale di energia termica"
        '
        'ctrContabilizzazione_UI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(760, 0)
        Me.Controls.Add(Me.ExpandablePanelPerdite)
        Me.Controls.Add(Me.ExpandablePanelMillesimi)
        Me.Controls.Add(Me.ExpandablePanelFabbisogni)
        Me.Controls.Add(Me.ExpandablePanelDati)
        Me.Controls.Add(Me.ExpandablePanelRipartizione)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrContabilizzazione_UI"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(803, 709)
        CType(Me.gridFabbisogno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridMillesimi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRipartizione.ResumeLayout(False)
        Me.PanelRipartizione.PerformLayout()
        Me.ExpandablePanelDati.ResumeLayout(False)
        Me.ExpandablePanelDati.PerformLayout()
        Me.PanelContabilizzazione.ResumeLayout(False)
        Me.PanelContabilizzazione.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelFabbisogno.ResumeLayout(False)
        Me.PanelTub.ResumeLayout(False)
        Me.PanelTub.PerformLayout()
        Me.ExpandablePanelMillesimi.ResumeLayout(False)
        Me.ExpandablePanelMillesimi.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ExpandablePanelRipartizione.ResumeLayout(False)
        Me.ExpandablePanelRipartizione.PerformLayout()
        Me.ExpandablePanelPerdite.ResumeLayout(False)
        Me.ExpandablePanelPerdite.PerformLayout()
        Me.ExpandablePanelFabbisogni.ResumeLayout(False)
        Me.ExpandablePanelFabbisogni.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbServizio_C As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbServizio_W As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbServizio_H As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents gridFabbisogno As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridMillesimi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPtub As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents chkTuttiUguali As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblC As System.Windows.Forms.Label
    Friend WithEvents lblACS As System.Windows.Forms.Label
    Friend WithEvents lblH As System.Windows.Forms.Label
    Friend WithEvents lblCodiceContatore_H As System.Windows.Forms.Label
    Friend WithEvents txtCodiceContatore_H As System.Windows.Forms.TextBox
    Friend WithEvents txtCodiceContatore_W As System.Windows.Forms.TextBox
    Friend WithEvents lblCodiceContatore_W As System.Windows.Forms.Label
    Friend WithEvents txtCodiceContatore_C As System.Windows.Forms.TextBox
    Friend WithEvents lblCodiceContatore_C As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelRipartizione As System.Windows.Forms.Panel
    Friend WithEvents lblRipartizioneUM As System.Windows.Forms.Label
    Friend WithEvents txtRipartizione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblRipartizione As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelDati As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelContabilizzazione As System.Windows.Forms.Panel
    Friend WithEvents PanelFabbisogno As System.Windows.Forms.Panel
    Friend WithEvents PanelTub As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelMillesimi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblV As System.Windows.Forms.Label
    Friend WithEvents cmbServizio_V As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelRipartizione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelPerdite As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelFabbisogni As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
End Namespace
