Namespace TERMOLOG.Solare

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiProgettoTermico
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
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.lblUnita = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRiqualificazione = New DevComponents.DotNetBar.ButtonX()
        Me.cmbTipoAttività = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNumUnita = New System.Windows.Forms.NumericUpDown()
        Me.cmbTipoSistema = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.btnNuovoEdificio = New DevComponents.DotNetBar.ButtonX()
        Me.PanelPadding1 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelIndirizzo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.txtCivico = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtIndirizzo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCoordinateGISLat = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCoordinateGISLon = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnComandiMappa = New DevComponents.DotNetBar.ButtonX()
        Me.btnComandiMappa_Indirizzo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnComandiMappa_Coordinate = New DevComponents.DotNetBar.ButtonItem()
        Me.btnComandiMappa_MapSImmagine = New DevComponents.DotNetBar.ButtonItem()
        Me.btnComandiMappa_LeggiCoordinate = New DevComponents.DotNetBar.ButtonItem()
        Me.cmbComune = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblCoordinateGIS = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.txtAnnoCostruzione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CtrImmagine1 = New TERMOLOG.Archivi.ctrImmagine()
        Me.txtCodice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtProgetto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDescrizione = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbTipoImipanto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelPersone = New DevComponents.DotNetBar.ExpandablePanel()
        Me.CtrElementoAnagrafico2 = New TERMOLOG.Archivi.ctrElementoAnagrafico()
        Me.CtrElementoAnagrafico3 = New TERMOLOG.Archivi.ctrElementoAnagrafico()
        Me.CtrElementoAnagrafico1 = New TERMOLOG.Archivi.ctrElementoAnagrafico()
        Me.PanelPadding2 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelIntervento = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.txtNumUnita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ExpandablePanelIndirizzo.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ExpandablePanelPersone.SuspendLayout()
        Me.ExpandablePanelIntervento.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Stand Alone (non connesso alla rete)"
        '
        'lblUnita
        '
        Me.lblUnita.AutoSize = True
        Me.lblUnita.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblUnita.Location = New System.Drawing.Point(409, 54)
        Me.lblUnita.Name = "lblUnita"
        Me.lblUnita.Size = New System.Drawing.Size(109, 19)
        Me.lblUnita.TabIndex = 4
        Me.lblUnita.Text = "Numero di unità"
        Me.lblUnita.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(15, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tipo di sistema"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(125, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(308, 38)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Fotovoltaico per riqualificazione con bonus fiscali."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(125, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 38)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Fotovoltaico per edifici di nuova costruzione." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es.: NZEB - Demolizione e ri" & _
    "costruzione"
        '
        'btnRiqualificazione
        '
        Me.btnRiqualificazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRiqualificazione.AutoCheckOnClick = True
        Me.btnRiqualificazione.AutoSize = True
        Me.btnRiqualificazione.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnRiqualificazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRiqualificazione.FocusCuesEnabled = False
        Me.btnRiqualificazione.Image = My.Resources.Resources.foto_110
        Me.btnRiqualificazione.Location = New System.Drawing.Point(19, 66)
        Me.btnRiqualificazione.Name = "btnRiqualificazione"
        Me.btnRiqualificazione.Size = New System.Drawing.Size(45, 42)
        Me.btnRiqualificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRiqualificazione.TabIndex = 1
        '
        'cmbTipoAttività
        '
        Me.cmbTipoAttività.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoAttività.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoAttività.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAttività.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoAttività.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoAttività.FormattingEnabled = True
        Me.cmbTipoAttività.ItemHeight = 19
        Me.cmbTipoAttività.Location = New System.Drawing.Point(129, 91)
        Me.cmbTipoAttività.Name = "cmbTipoAttività"
        Me.cmbTipoAttività.Size = New System.Drawing.Size(264, 25)
        Me.cmbTipoAttività.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoAttività.TabIndex = 8
        Me.cmbTipoAttività.Tag = ""
        Me.cmbTipoAttività.Visible = False
        Me.cmbTipoAttività.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoAttività.WatermarkText = "seleziona il tipo di impianto"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(15, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 19)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Classificazione"
        Me.Label4.Visible = False
        '
        'txtNumUnita
        '
        Me.txtNumUnita.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNumUnita.Location = New System.Drawing.Point(534, 52)
        Me.txtNumUnita.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumUnita.Name = "txtNumUnita"
        Me.txtNumUnita.Size = New System.Drawing.Size(67, 25)
        Me.txtNumUnita.TabIndex = 6
        Me.txtNumUnita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumUnita.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumUnita.Visible = False
        '
        'cmbTipoSistema
        '
        Me.cmbTipoSistema.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoSistema.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSistema.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSistema.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoSistema.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSistema.FormattingEnabled = True
        Me.cmbTipoSistema.ItemHeight = 19
        Me.cmbTipoSistema.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5, Me.ComboItem6})
        Me.cmbTipoSistema.Location = New System.Drawing.Point(129, 51)
        Me.cmbTipoSistema.Name = "cmbTipoSistema"
        Me.cmbTipoSistema.Size = New System.Drawing.Size(264, 25)
        Me.cmbTipoSistema.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoSistema.TabIndex = 5
        Me.cmbTipoSistema.Tag = ""
        Me.cmbTipoSistema.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoSistema.WatermarkText = "seleziona il tipo di impianto"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Villetta"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Condominio"
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "Altro"
        '
        'btnNuovoEdificio
        '
        Me.btnNuovoEdificio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovoEdificio.AutoCheckOnClick = True
        Me.btnNuovoEdificio.AutoSize = True
        Me.btnNuovoEdificio.Checked = True
        Me.btnNuovoEdificio.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnNuovoEdificio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovoEdificio.FocusCuesEnabled = False
        Me.btnNuovoEdificio.Image = My.Resources.Resources.foto_nzeb
        Me.btnNuovoEdificio.Location = New System.Drawing.Point(18, 18)
        Me.btnNuovoEdificio.Name = "btnNuovoEdificio"
        Me.btnNuovoEdificio.Size = New System.Drawing.Size(45, 42)
        Me.btnNuovoEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovoEdificio.TabIndex = 0
        '
        'PanelPadding1
        '
        Me.PanelPadding1.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelPadding1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPadding1.Location = New System.Drawing.Point(0, 161)
        Me.PanelPadding1.Name = "PanelPadding1"
        Me.PanelPadding1.Size = New System.Drawing.Size(814, 10)
        Me.PanelPadding1.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnRiqualificazione)
        Me.Panel1.Controls.Add(Me.btnNuovoEdificio)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel1.Size = New System.Drawing.Size(814, 116)
        Me.Panel1.TabIndex = 4
        Me.Panel1.Visible = False
        '
        'ExpandablePanelIndirizzo
        '
        Me.ExpandablePanelIndirizzo.AutoSize = True
        Me.ExpandablePanelIndirizzo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.txtCivico)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.txtIndirizzo)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.txtCoordinateGISLat)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.txtCoordinateGISLon)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.Label13)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.btnComandiMappa)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.cmbComune)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.lblCoordinateGIS)
        Me.ExpandablePanelIndirizzo.Controls.Add(Me.Label25)
        Me.ExpandablePanelIndirizzo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelIndirizzo.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelIndirizzo.ExpandButtonVisible = False
        Me.ExpandablePanelIndirizzo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelIndirizzo.Location = New System.Drawing.Point(0, 0)
        Me.ExpandablePanelIndirizzo.Name = "ExpandablePanelIndirizzo"
        Me.ExpandablePanelIndirizzo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.ExpandablePanelIndirizzo.Size = New System.Drawing.Size(814, 161)
        Me.ExpandablePanelIndirizzo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIndirizzo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIndirizzo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelIndirizzo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelIndirizzo.Style.GradientAngle = 90
        Me.ExpandablePanelIndirizzo.TabIndex = 504
        Me.ExpandablePanelIndirizzo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIndirizzo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIndirizzo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelIndirizzo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelIndirizzo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelIndirizzo.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelIndirizzo.TitleText = "Indirizzo"
        '
        'txtCivico
        '
        Me.txtCivico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCivico.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCivico.Border.Class = "TextBoxBorder"
        Me.txtCivico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCivico.DisabledBackColor = System.Drawing.Color.White
        Me.txtCivico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCivico.ForeColor = System.Drawing.Color.Black
        Me.txtCivico.Location = New System.Drawing.Point(670, 84)
        Me.txtCivico.Name = "txtCivico"
        Me.txtCivico.PreventEnterBeep = True
        Me.txtCivico.Size = New System.Drawing.Size(97, 25)
        Me.txtCivico.TabIndex = 2
        Me.txtCivico.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCivico.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCivico.WatermarkText = "civico"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIndirizzo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtIndirizzo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtIndirizzo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtIndirizzo.Border.Class = "TextBoxBorder"
        Me.txtIndirizzo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIndirizzo.DisabledBackColor = System.Drawing.Color.White
        Me.txtIndirizzo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtIndirizzo.ForeColor = System.Drawing.Color.Black
        Me.txtIndirizzo.Location = New System.Drawing.Point(125, 84)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.PreventEnterBeep = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(539, 25)
        Me.txtIndirizzo.TabIndex = 1
        Me.txtIndirizzo.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtIndirizzo.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtIndirizzo.WatermarkText = "Indirizzo dell'impianto"
        '
        'txtCoordinateGISLat
        '
        Me.txtCoordinateGISLat.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCoordinateGISLat.Border.Class = "TextBoxBorder"
        Me.txtCoordinateGISLat.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCoordinateGISLat.DisabledBackColor = System.Drawing.Color.White
        Me.txtCoordinateGISLat.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCoordinateGISLat.ForeColor = System.Drawing.Color.Black
        Me.txtCoordinateGISLat.Location = New System.Drawing.Point(125, 123)
        Me.txtCoordinateGISLat.Name = "txtCoordinateGISLat"
        Me.txtCoordinateGISLat.PreventEnterBeep = True
        Me.txtCoordinateGISLat.Size = New System.Drawing.Size(131, 25)
        Me.txtCoordinateGISLat.TabIndex = 3
        Me.txtCoordinateGISLat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCoordinateGISLat.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCoordinateGISLat.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCoordinateGISLat.WatermarkText = "latitudine"
        '
        'txtCoordinateGISLon
        '
        Me.txtCoordinateGISLon.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCoordinateGISLon.Border.Class = "TextBoxBorder"
        Me.txtCoordinateGISLon.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCoordinateGISLon.DisabledBackColor = System.Drawing.Color.White
        Me.txtCoordinateGISLon.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCoordinateGISLon.ForeColor = System.Drawing.Color.Black
        Me.txtCoordinateGISLon.Location = New System.Drawing.Point(262, 123)
        Me.txtCoordinateGISLon.Name = "txtCoordinateGISLon"
        Me.txtCoordinateGISLon.PreventEnterBeep = True
        Me.txtCoordinateGISLon.Size = New System.Drawing.Size(131, 25)
        Me.txtCoordinateGISLon.TabIndex = 4
        Me.txtCoordinateGISLon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCoordinateGISLon.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCoordinateGISLon.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCoordinateGISLon.WatermarkText = "longitudine"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(14, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 19)
        Me.Label13.TabIndex = 499
        Me.Label13.Text = "Comune"
        '
        'btnComandiMappa
        '
        Me.btnComandiMappa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComandiMappa.AutoExpandOnClick = True
        Me.btnComandiMappa.BackColor = System.Drawing.Color.White
        Me.btnComandiMappa.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnComandiMappa.Image = My.Resources.Resources.punti
        Me.btnComandiMappa.Location = New System.Drawing.Point(400, 123)
        Me.btnComandiMappa.Name = "btnComandiMappa"
        Me.btnComandiMappa.ShowSubItems = False
        Me.btnComandiMappa.Size = New System.Drawing.Size(41, 25)
        Me.btnComandiMappa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnComandiMappa.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnComandiMappa_Indirizzo, Me.btnComandiMappa_Coordinate, Me.btnComandiMappa_MapSImmagine, Me.btnComandiMappa_LeggiCoordinate})
        Me.btnComandiMappa.TabIndex = 5
        '
        'btnComandiMappa_Indirizzo
        '
        Me.btnComandiMappa_Indirizzo.GlobalItem = False
        Me.btnComandiMappa_Indirizzo.Name = "btnComandiMappa_Indirizzo"
        Me.btnComandiMappa_Indirizzo.Text = "Cerca in Google Maps per indirizzo"
        '
        'btnComandiMappa_Coordinate
        '
        Me.btnComandiMappa_Coordinate.GlobalItem = False
        Me.btnComandiMappa_Coordinate.Name = "btnComandiMappa_Coordinate"
        Me.btnComandiMappa_Coordinate.Text = "Cerca in Google Maps per coordinate"
        '
        'btnComandiMappa_MapSImmagine
        '
        Me.btnComandiMappa_MapSImmagine.GlobalItem = False
        Me.btnComandiMappa_MapSImmagine.Name = "btnComandiMappa_MapSImmagine"
        Me.btnComandiMappa_MapSImmagine.Text = "Visualizza Google Maps per acquisire immagine di copertina"
        '
        'btnComandiMappa_LeggiCoordinate
        '
        Me.btnComandiMappa_LeggiCoordinate.BeginGroup = True
        Me.btnComandiMappa_LeggiCoordinate.GlobalItem = False
        Me.btnComandiMappa_LeggiCoordinate.Name = "btnComandiMappa_LeggiCoordinate"
        Me.btnComandiMappa_LeggiCoordinate.Text = "Leggi le coordinate da archivio"
        '
        'cmbComune
        '
        Me.cmbComune.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbComune.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbComune.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComune.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbComune.ForeColor = System.Drawing.Color.Black
        Me.cmbComune.FormattingEnabled = True
        Me.cmbComune.ItemHeight = 19
        Me.cmbComune.Location = New System.Drawing.Point(125, 45)
        Me.cmbComune.Name = "cmbComune"
        Me.cmbComune.Size = New System.Drawing.Size(642, 25)
        Me.cmbComune.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbComune.TabIndex = 0
        Me.cmbComune.Tag = ""
        Me.cmbComune.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbComune.WatermarkText = "Comune"
        '
        'lblCoordinateGIS
        '
        Me.lblCoordinateGIS.AutoSize = True
        Me.lblCoordinateGIS.BackColor = System.Drawing.Color.White
        Me.lblCoordinateGIS.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCoordinateGIS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCoordinateGIS.Location = New System.Drawing.Point(14, 126)
        Me.lblCoordinateGIS.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCoordinateGIS.Name = "lblCoordinateGIS"
        Me.lblCoordinateGIS.Size = New System.Drawing.Size(77, 19)
        Me.lblCoordinateGIS.TabIndex = 501
        Me.lblCoordinateGIS.Text = "Coordinate"
        Me.lblCoordinateGIS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(14, 87)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 19)
        Me.Label25.TabIndex = 500
        Me.Label25.Text = "Indirizzo"
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Black)
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'txtAnnoCostruzione
        '
        Me.txtAnnoCostruzione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtAnnoCostruzione.Border.Class = "TextBoxBorder"
        Me.txtAnnoCostruzione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAnnoCostruzione.DisabledBackColor = System.Drawing.Color.White
        Me.txtAnnoCostruzione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtAnnoCostruzione.ForeColor = System.Drawing.Color.Black
        Me.txtAnnoCostruzione.Location = New System.Drawing.Point(199, 271)
        Me.txtAnnoCostruzione.Name = "txtAnnoCostruzione"
        Me.txtAnnoCostruzione.PreventEnterBeep = True
        Me.txtAnnoCostruzione.Size = New System.Drawing.Size(116, 25)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtAnnoCostruzione, New DevComponents.DotNetBar.SuperTooltipInfo("Anno", "", "Anno di installazione", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Black))
        Me.txtAnnoCostruzione.TabIndex = 3
        Me.txtAnnoCostruzione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtAnnoCostruzione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtAnnoCostruzione.WatermarkText = "anno costruzione"
        '
        'CtrImmagine1
        '
        Me.CtrImmagine1.CartellaImmagine = Nothing
        Me.CtrImmagine1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrImmagine1.Location = New System.Drawing.Point(0, 0)
        Me.CtrImmagine1.Modificato = False
        Me.CtrImmagine1.Name = "CtrImmagine1"
        Me.CtrImmagine1.NoBorder = False
        Me.CtrImmagine1.NomeImmagine = Nothing
        Me.CtrImmagine1.Size = New System.Drawing.Size(440, 229)
        Me.SuperTooltip1.SetSuperTooltip(Me.CtrImmagine1, New DevComponents.DotNetBar.SuperTooltipInfo("Immagine", "", "Immagine dell'impianto o del contesto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Black))
        Me.CtrImmagine1.TabIndex = 5
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCodice.DisabledBackColor = System.Drawing.Color.White
        Me.txtCodice.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCodice.ForeColor = System.Drawing.Color.Black
        Me.txtCodice.Location = New System.Drawing.Point(10, 271)
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.PreventEnterBeep = True
        Me.txtCodice.Size = New System.Drawing.Size(183, 25)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtCodice, New DevComponents.DotNetBar.SuperTooltipInfo("Codice impianto", "", "È il Codice identificativo dell'impianto, rappresentato da un numero. Identifica " & _
        "il punto di immissione dell'energia elettrica.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Black))
        Me.txtCodice.TabIndex = 2
        Me.txtCodice.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtCodice.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtCodice.WatermarkText = "codice impianto"
        '
        'txtProgetto
        '
        Me.txtProgetto.AutoCompleteCustomSource.AddRange(New String() {"Impianto fotovoltaico", "Impianto", "Campo", "Campo fotovoltaico"})
        Me.txtProgetto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProgetto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProgetto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtProgetto.Border.Class = "TextBoxBorder"
        Me.txtProgetto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtProgetto.DisabledBackColor = System.Drawing.Color.White
        Me.txtProgetto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtProgetto.ForeColor = System.Drawing.Color.Black
        Me.txtProgetto.Location = New System.Drawing.Point(10, 235)
        Me.txtProgetto.Name = "txtProgetto"
        Me.txtProgetto.PreventEnterBeep = True
        Me.txtProgetto.Size = New System.Drawing.Size(424, 25)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtProgetto, New DevComponents.DotNetBar.SuperTooltipInfo("Nome", "", "Nome dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Black))
        Me.txtProgetto.TabIndex = 1
        Me.txtProgetto.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtProgetto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtProgetto.WatermarkText = "Nome impianto"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizione.Border.Class = "TextBoxBorder"
        Me.txtDescrizione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDescrizione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizione.Location = New System.Drawing.Point(10, 309)
        Me.txtDescrizione.Multiline = True
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.PreventEnterBeep = True
        Me.txtDescrizione.Size = New System.Drawing.Size(424, 215)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtDescrizione, New DevComponents.DotNetBar.SuperTooltipInfo("Descrizione", "", "Descrizione libera dell'impianto", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007Black))
        Me.txtDescrizione.TabIndex = 4
        Me.txtDescrizione.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocused
        Me.txtDescrizione.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.txtDescrizione.WatermarkText = "Descrizione libera"
        '
        'cmbTipoImipanto
        '
        Me.cmbTipoImipanto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoImipanto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoImipanto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoImipanto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoImipanto.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoImipanto.FormattingEnabled = True
        Me.cmbTipoImipanto.ItemHeight = 19
        Me.cmbTipoImipanto.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbTipoImipanto.Location = New System.Drawing.Point(129, 10)
        Me.cmbTipoImipanto.Name = "cmbTipoImipanto"
        Me.cmbTipoImipanto.Size = New System.Drawing.Size(472, 25)
        Me.cmbTipoImipanto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbTipoImipanto.TabIndex = 3
        Me.cmbTipoImipanto.Tag = ""
        Me.cmbTipoImipanto.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTipoImipanto.WatermarkText = "seleziona il tipo di impianto"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Impianto Grid connected (connesso alla rete naevlarix senza accumulo)"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Storage (connesso alla rete con accumulo)"
        '
        'PanelLeft
        '
        Me.PanelLeft.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelLeft.Controls.Add(Me.Panel3)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Padding = New System.Windows.Forms.Padding(10, 10, 0, 10)
        Me.PanelLeft.Size = New System.Drawing.Size(450, 786)
        Me.PanelLeft.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.txtAnnoCostruzione)
        Me.Panel3.Controls.Add(Me.CtrImmagine1)
        Me.Panel3.Controls.Add(Me.txtCodice)
        Me.Panel3.Controls.Add(Me.txtProgetto)
        Me.Panel3.Controls.Add(Me.txtDescrizione)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(10, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(440, 766)
        Me.Panel3.TabIndex = 505
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(450, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel2.Size = New System.Drawing.Size(857, 786)
        Me.Panel2.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.AutoSize = True
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.ExpandablePanelPersone)
        Me.Panel4.Controls.Add(Me.PanelPadding2)
        Me.Panel4.Controls.Add(Me.ExpandablePanelIntervento)
        Me.Panel4.Controls.Add(Me.PanelPadding1)
        Me.Panel4.Controls.Add(Me.ExpandablePanelIndirizzo)
        Me.Panel4.Location = New System.Drawing.Point(10, 10)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(814, 824)
        Me.Panel4.TabIndex = 1
        '
        'ExpandablePanelPersone
        '
        Me.ExpandablePanelPersone.AutoSize = True
        Me.ExpandablePanelPersone.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPersone.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPersone.Controls.Add(Me.CtrElementoAnagrafico2)
        Me.ExpandablePanelPersone.Controls.Add(Me.CtrElementoAnagrafico3)
        Me.ExpandablePanelPersone.Controls.Add(Me.CtrElementoAnagrafico1)
        Me.ExpandablePanelPersone.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPersone.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelPersone.ExpandButtonVisible = False
        Me.ExpandablePanelPersone.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPersone.Location = New System.Drawing.Point(0, 447)
        Me.ExpandablePanelPersone.Name = "ExpandablePanelPersone"
        Me.ExpandablePanelPersone.Size = New System.Drawing.Size(814, 338)
        Me.ExpandablePanelPersone.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPersone.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPersone.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPersone.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPersone.Style.GradientAngle = 90
        Me.ExpandablePanelPersone.TabIndex = 509
        Me.ExpandablePanelPersone.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPersone.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPersone.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPersone.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPersone.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPersone.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelPersone.TitleText = "Persone"
        '
        'CtrElementoAnagrafico2
        '
        Me.CtrElementoAnagrafico2.BackColor = System.Drawing.Color.White
        Me.CtrElementoAnagrafico2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrElementoAnagrafico2.Id = 0
        Me.CtrElementoAnagrafico2.Indirizzo = "Via Esempio 1, 00000 Città Esempio"
        Me.CtrElementoAnagrafico2.Location = New System.Drawing.Point(400, 46)
        Me.CtrElementoAnagrafico2.Name = "CtrElementoAnagrafico2"
        Me.CtrElementoAnagrafico2.Nome = "Mario Bianchi"
        Me.CtrElementoAnagrafico2.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrElementoAnagrafico2.Persona = Nothing
        Me.CtrElementoAnagrafico2.Size = New System.Drawing.Size(361, 138)
        Me.CtrElementoAnagrafico2.TabIndex = 508
        Me.CtrElementoAnagrafico2.Telefono = "000.00.00.00"
        Me.CtrElementoAnagrafico2.Titolo = "PROGETTISTA"
        '
        'CtrElementoAnagrafico3
        '
        Me.CtrElementoAnagrafico3.BackColor = System.Drawing.Color.White
        Me.CtrElementoAnagrafico3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrElementoAnagrafico3.Id = 0
        Me.CtrElementoAnagrafico3.Indirizzo = "Via Esempio 1, 00000 Città Esempio"
        Me.CtrElementoAnagrafico3.Location = New System.Drawing.Point(18, 197)
        Me.CtrElementoAnagrafico3.Name = "CtrElementoAnagrafico3"
        Me.CtrElementoAnagrafico3.Nome = "Mario Bianchi"
        Me.CtrElementoAnagrafico3.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrElementoAnagrafico3.Persona = Nothing
        Me.CtrElementoAnagrafico3.Size = New System.Drawing.Size(361, 138)
        Me.CtrElementoAnagrafico3.TabIndex = 508
        Me.CtrElementoAnagrafico3.Telefono = "000.00.00.00"
        Me.CtrElementoAnagrafico3.Titolo = "PROPRIETARIO"
        '
        'CtrElementoAnagrafico1
        '
        Me.CtrElementoAnagrafico1.BackColor = System.Drawing.Color.White
        Me.CtrElementoAnagrafico1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrElementoAnagrafico1.Id = 0
        Me.CtrElementoAnagrafico1.Indirizzo = "Via Esempio 1, 00000 Città Esempio"
        Me.CtrElementoAnagrafico1.Location = New System.Drawing.Point(18, 46)
        Me.CtrElementoAnagrafico1.Name = "CtrElementoAnagrafico1"
        Me.CtrElementoAnagrafico1.Nome = "Mario Bianchi"
        Me.CtrElementoAnagrafico1.Padding = New System.Windows.Forms.Padding(1)
        Me.CtrElementoAnagrafico1.Persona = Nothing
        Me.CtrElementoAnagrafico1.Size = New System.Drawing.Size(361, 138)
        Me.CtrElementoAnagrafico1.TabIndex = 1
        Me.CtrElementoAnagrafico1.Telefono = "000.00.00.00"
        Me.CtrElementoAnagrafico1.Titolo = "COMMITTENTE"
        '
        'PanelPadding2
        '
        Me.PanelPadding2.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelPadding2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPadding2.Location = New System.Drawing.Point(0, 437)
        Me.PanelPadding2.Name = "PanelPadding2"
        Me.PanelPadding2.Size = New System.Drawing.Size(814, 10)
        Me.PanelPadding2.TabIndex = 520
        '
        'ExpandablePanelIntervento
        '
        Me.ExpandablePanelIntervento.AutoSize = True
        Me.ExpandablePanelIntervento.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelIntervento.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelIntervento.Controls.Add(Me.Panel5)
        Me.ExpandablePanelIntervento.Controls.Add(Me.Panel1)
        Me.ExpandablePanelIntervento.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelIntervento.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelIntervento.ExpandButtonVisible = False
        Me.ExpandablePanelIntervento.HideControlsWhenCollapsed = True
        Me.ExpandablePanelIntervento.Location = New System.Drawing.Point(0, 171)
        Me.ExpandablePanelIntervento.Name = "ExpandablePanelIntervento"
        Me.ExpandablePanelIntervento.Size = New System.Drawing.Size(814, 266)
        Me.ExpandablePanelIntervento.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIntervento.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIntervento.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelIntervento.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelIntervento.Style.GradientAngle = 90
        Me.ExpandablePanelIntervento.TabIndex = 516
        Me.ExpandablePanelIntervento.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIntervento.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIntervento.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelIntervento.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelIntervento.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelIntervento.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelIntervento.TitleText = "Impianto"
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.cmbTipoAttività)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.txtNumUnita)
        Me.Panel5.Controls.Add(Me.cmbTipoSistema)
        Me.Panel5.Controls.Add(Me.lblUnita)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.cmbTipoImipanto)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 142)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel5.Size = New System.Drawing.Size(814, 124)
        Me.Panel5.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(15, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 19)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Tipo di impianto"
        '
        'ctrDatiProgettoTermico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PanelLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrDatiProgettoTermico"
        Me.Size = New System.Drawing.Size(1307, 786)
        CType(Me.txtNumUnita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ExpandablePanelIndirizzo.ResumeLayout(False)
        Me.ExpandablePanelIndirizzo.PerformLayout()
        Me.PanelLeft.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ExpandablePanelPersone.ResumeLayout(False)
        Me.ExpandablePanelIntervento.ResumeLayout(False)
        Me.ExpandablePanelIntervento.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents lblUnita As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRiqualificazione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbTipoAttività As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNumUnita As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbTipoSistema As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents btnNuovoEdificio As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelPadding1 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelIndirizzo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents txtCivico As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIndirizzo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCoordinateGISLat As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCoordinateGISLon As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnComandiMappa As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnComandiMappa_Indirizzo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnComandiMappa_Coordinate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnComandiMappa_MapSImmagine As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnComandiMappa_LeggiCoordinate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmbComune As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblCoordinateGIS As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents txtAnnoCostruzione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CtrImmagine1 As TERMOLOG.Archivi.ctrImmagine
    Friend WithEvents txtCodice As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtProgetto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDescrizione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbTipoImipanto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelPersone As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents CtrElementoAnagrafico2 As TERMOLOG.Archivi.ctrElementoAnagrafico
    Friend WithEvents CtrElementoAnagrafico3 As TERMOLOG.Archivi.ctrElementoAnagrafico
    Friend WithEvents CtrElementoAnagrafico1 As TERMOLOG.Archivi.ctrElementoAnagrafico
    Friend WithEvents PanelPadding2 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelIntervento As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
End Namespace
