Partial Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_FinestraNew))
        Me.lblStruttura.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStruttura.Location = New System.Drawing.Point(22, 40)
        Me.lblStruttura.Name = "lblStruttura"
        Me.lblStruttura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStruttura.Size = New System.Drawing.Size(64, 19)
        Me.lblStruttura.TabIndex = 0
        Me.lblStruttura.Text = "Struttura"
        '
        'cmbNomeOpaca_Vetro
        '
        Me.cmbNomeOpaca_Vetro.DisplayMember = "Text"
        Me.cmbNomeOpaca_Vetro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNomeOpaca_Vetro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNomeOpaca_Vetro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbNomeOpaca_Vetro.ForeColor = System.Drawing.Color.Black
        Me.cmbNomeOpaca_Vetro.FormattingEnabled = True
        Me.cmbNomeOpaca_Vetro.ItemHeight = 19
        Me.cmbNomeOpaca_Vetro.Location = New System.Drawing.Point(163, 37)
        Me.cmbNomeOpaca_Vetro.Name = "cmbNomeOpaca_Vetro"
        Me.cmbNomeOpaca_Vetro.Size = New System.Drawing.Size(266, 25)
        Me.cmbNomeOpaca_Vetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbNomeOpaca_Vetro.TabIndex = 1
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.BackColor = System.Drawing.Color.White
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.ButtonX2.Image = My.Resources.Resources.modifica_16
        Me.ButtonX2.Location = New System.Drawing.Point(449, 39)
        Me.ButtonX2.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(18, 21)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ButtonX2.TabIndex = 3
        Me.ButtonX2.Tooltip = "Modifica il vetro selezionato"
        '
        'butCercaVetro
        '
        Me.butCercaVetro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butCercaVetro.BackColor = System.Drawing.Color.White
        Me.butCercaVetro.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.butCercaVetro.Image = CType(resources.GetObject("butCercaVetro.Image"), System.Drawing.Image)
        Me.butCercaVetro.Location = New System.Drawing.Point(467, 39)
        Me.butCercaVetro.Margin = New System.Windows.Forms.Padding(0)
        Me.butCercaVetro.Name = "butCercaVetro"
        Me.butCercaVetro.Size = New System.Drawing.Size(18, 21)
        Me.butCercaVetro.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.butCercaVetro.TabIndex = 4
        Me.butCercaVetro.Tooltip = "Apri l'archivio degli elementi trasparenti"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.GlobalItem = False
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "Flusso di calore ascendente"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label94.Location = New System.Drawing.Point(296, 39)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(156, 13)
        Me.Label94.TabIndex = 98
        Me.Label94.Text = "Coeff. convettivo interno, hci"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label95.Location = New System.Drawing.Point(296, 12)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(147, 13)
        Me.Label95.TabIndex = 99
        Me.Label95.Text = "Coeff. radiativo interno, hri"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label96.Location = New System.Drawing.Point(20, 39)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(160, 13)
        Me.Label96.TabIndex = 100
        Me.Label96.Text = "Coeff. convettivo esterno, hce"
        '
        'nudLastreVetro
        '
        Me.nudLastreVetro.Location = New System.Drawing.Point(860, 11)
        Me.nudLastreVetro.Name = "nudLastreVetro"
        Me.nudLastreVetro.Size = New System.Drawing.Size(51, 22)
        Me.nudLastreVetro.TabIndex = 63
        Me.nudLastreVetro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLastreVetro.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.White
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label70.Location = New System.Drawing.Point(751, 14)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label70.Size = New System.Drawing.Size(108, 13)
        Me.Label70.TabIndex = 62
        Me.Label70.Text = "Numero lastre vetro"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.White
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(340, 14)
        Me.Label55.Name = "Label55"
        Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label55.Size = New System.Drawing.Size(183, 13)
        Me.Label55.TabIndex = 61
        Me.Label55.Text = "Tipologia di rivestimento del vetro"
        '
        'cmbRivestimentoVertro
        '
        Me.cmbRivestimentoVertro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRivestimentoVertro.FormattingEnabled = True
        Me.cmbRivestimentoVertro.Location = New System.Drawing.Point(533, 10)
        Me.cmbRivestimentoVertro.Name = "cmbRivestimentoVertro"
        Me.cmbRivestimentoVertro.Size = New System.Drawing.Size(211, 21)
        Me.cmbRivestimentoVertro.TabIndex = 60
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label98.Location = New System.Drawing.Point(505, 12)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(41, 13)
        Me.Label98.TabIndex = 102
        Me.Label98.Text = "W/m²K"
        '
        'txtUso_hApribile
        '
        Me.txtUso_hApribile.DecimalPlaces = 2
        Me.txtUso_hApribile.Location = New System.Drawing.Point(250, 10)
        Me.txtUso_hApribile.Name = "txtUso_hApribile"
        Me.txtUso_hApribile.Size = New System.Drawing.Size(51, 22)
        Me.txtUso_hApribile.TabIndex = 59
        Me.txtUso_hApribile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUso_hApribile.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'txtUso_Ore
        '
        Me.txtUso_Ore.DecimalPlaces = 1
        Me.txtUso_Ore.Location = New System.Drawing.Point(130, 10)
        Me.txtUso_Ore.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.txtUso_Ore.Name = "txtUso_Ore"
        Me.txtUso_Ore.Size = New System.Drawing.Size(51, 22)
        Me.txtUso_Ore.TabIndex = 57
        Me.txtUso_Ore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUso_Ore.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(307, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(16, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "m"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(193, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "H apribile"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label97.Location = New System.Drawing.Point(505, 39)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(41, 13)
        Me.Label97.TabIndex = 101
        Me.Label97.Text = "W/m²K"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label99.Location = New System.Drawing.Point(229, 39)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(41, 13)
        Me.Label99.TabIndex = 103
        Me.Label99.Text = "W/m²K"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label100.Location = New System.Drawing.Point(229, 12)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(41, 13)
        Me.Label100.TabIndex = 104
        Me.Label100.Text = "W/m²K"
        '
        'txthci
        '
        Me.txthci.Location = New System.Drawing.Point(458, 35)
        Me.txthci.Name = "txthci"
        Me.txthci.Size = New System.Drawing.Size(41, 22)
        Me.txthci.TabIndex = 108
        Me.txthci.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(20, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Ore apertura/giorno"
        '
        'btnDinamico
        '
        Me.btnDinamico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDinamico.AutoExpandOnClick = True
        Me.btnDinamico.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnDinamico.Image = My.Resources.Resources._037_Colorize_16x16_72
        Me.btnDinamico.Location = New System.Drawing.Point(567, 8)
        Me.btnDinamico.Name = "btnDinamico"
        Me.btnDinamico.Size = New System.Drawing.Size(38, 22)
        Me.btnDinamico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnDinamico.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2})
        Me.btnDinamico.TabIndex = 109
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "Flusso di calore orizzontale"
        '
        'Panel16
        '
        Me.Panel16.AutoSize = True
        Me.Panel16.BackColor = System.Drawing.Color.White
        Me.Panel16.Controls.Add(Me.btnDinamico)
        Me.Panel16.Controls.Add(Me.Label94)
        Me.Panel16.Controls.Add(Me.Label95)
        Me.Panel16.Controls.Add(Me.Label96)
        Me.Panel16.Controls.Add(Me.Label97)
        Me.Panel16.Controls.Add(Me.Label98)
        Me.Panel16.Controls.Add(Me.Label99)
        Me.Panel16.Controls.Add(Me.Label100)
        Me.Panel16.Controls.Add(Me.Label101)
        Me.Panel16.Controls.Add(Me.txthci)
        Me.Panel16.Controls.Add(Me.txthri)
        Me.Panel16.Controls.Add(Me.txthce)
        Me.Panel16.Controls.Add(Me.txthre)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel16.Location = New System.Drawing.Point(0, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(1025, 60)
        Me.Panel16.TabIndex = 17
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label101.Location = New System.Drawing.Point(20, 12)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(151, 13)
        Me.Label101.TabIndex = 105
        Me.Label101.Text = "Coeff. radiativo esterno, hre"
        '
        'txthri
        '
        Me.txthri.Location = New System.Drawing.Point(458, 8)
        Me.txthri.Name = "txthri"
        Me.txthri.Size = New System.Drawing.Size(41, 22)
        Me.txthri.TabIndex = 107
        Me.txthri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthce
        '
        Me.txthce.Location = New System.Drawing.Point(182, 35)
        Me.txthce.Name = "txthce"
        Me.txthce.Size = New System.Drawing.Size(41, 22)
        Me.txthce.TabIndex = 106
        Me.txthce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthre
        '
        Me.txthre.Location = New System.Drawing.Point(182, 8)
        Me.txthre.Name = "txthre"
        Me.txthre.Size = New System.Drawing.Size(41, 22)
        Me.txthre.TabIndex = 97
        Me.txthre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ExpandablePanelCoeff
        '
        Me.ExpandablePanelCoeff.AutoSize = True
        Me.ExpandablePanelCoeff.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCoeff.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelCoeff.Controls.Add(Me.Panel16)
        Me.ExpandablePanelCoeff.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCoeff.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelCoeff.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCoeff.Location = New System.Drawing.Point(10, 239)
        Me.ExpandablePanelCoeff.Name = "ExpandablePanelCoeff"
        Me.ExpandablePanelCoeff.Size = New System.Drawing.Size(1025, 60)
        Me.ExpandablePanelCoeff.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCoeff.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCoeff.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCoeff.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCoeff.Style.GradientAngle = 90
        Me.ExpandablePanelCoeff.TabIndex = 110
        Me.ExpandablePanelCoeff.TitleHeight = 0
        Me.ExpandablePanelCoeff.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCoeff.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCoeff.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCoeff.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCoeff.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCoeff.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelCoeff.TitleText = "Coefficienti radiativi e convettivi"
        '
        'Panel15
        '
        Me.Panel15.AutoSize = True
        Me.Panel15.BackColor = System.Drawing.Color.White
        Me.Panel15.Controls.Add(Me.nudLastreVetro)
        Me.Panel15.Controls.Add(Me.Label70)
        Me.Panel15.Controls.Add(Me.Label55)
        Me.Panel15.Controls.Add(Me.cmbRivestimentoVertro)
        Me.Panel15.Controls.Add(Me.txtUso_hApribile)
        Me.Panel15.Controls.Add(Me.txtUso_Ore)
        Me.Panel15.Controls.Add(Me.Label2)
        Me.Panel15.Controls.Add(Me.Label3)
        Me.Panel15.Controls.Add(Me.Label1)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel15.Location = New System.Drawing.Point(0, 0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Panel15.Size = New System.Drawing.Size(1025, 41)
        Me.Panel15.TabIndex = 24
        '
        'ExpandablePanelSchedule_Uso
        '
        Me.ExpandablePanelSchedule_Uso.AutoSize = True
        Me.ExpandablePanelSchedule_Uso.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSchedule_Uso.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelSchedule_Uso.Controls.Add(Me.Panel15)
        Me.ExpandablePanelSchedule_Uso.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelSchedule_Uso.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelSchedule_Uso.HideControlsWhenCollapsed = True
        Me.ExpandablePanelSchedule_Uso.Location = New System.Drawing.Point(10, 326)
        Me.ExpandablePanelSchedule_Uso.Name = "ExpandablePanelSchedule_Uso"
        Me.ExpandablePanelSchedule_Uso.Size = New System.Drawing.Size(1025, 41)
        Me.ExpandablePanelSchedule_Uso.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSchedule_Uso.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSchedule_Uso.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSchedule_Uso.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSchedule_Uso.Style.GradientAngle = 90
        Me.ExpandablePanelSchedule_Uso.TabIndex = 12
        Me.ExpandablePanelSchedule_Uso.TitleHeight = 0
        Me.ExpandablePanelSchedule_Uso.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSchedule_Uso.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSchedule_Uso.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelSchedule_Uso.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSchedule_Uso.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSchedule_Uso.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelSchedule_Uso.TitleText = "Apertura e tipo di trattamento del vetro"
        '
        'btnImportaDa
        '
        Me.btnImportaDa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImportaDa.Image = CType(resources.GetObject("btnImportaDa.Image"), System.Drawing.Image)
        Me.btnImportaDa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportaDa.Name = "btnImportaDa"
        Me.btnImportaDa.Size = New System.Drawing.Size(23, 22)
        Me.btnImportaDa.Text = "ToolStripButton1"
        Me.btnImportaDa.ToolTipText = "Importa il profilo d'uso da un altro serramento"
        '
        'btnScheduleElimina
        '
        Me.btnScheduleElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScheduleElimina.Image = CType(resources.GetObject("btnScheduleElimina.Image"), System.Drawing.Image)
        Me.btnScheduleElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScheduleElimina.Name = "btnScheduleElimina"
        Me.btnScheduleElimina.Size = New System.Drawing.Size(23, 22)
        Me.btnScheduleElimina.Text = "Elimina"
        Me.btnScheduleElimina.ToolTipText = "Elimina"
        '
        'ComboItem8
        '
        Me.ComboItem8.Text = "Inserimento (Prima i più vecchi)"
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "Nome (A - Z)"
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "Dimensione (Decrescente)"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "Trasmittanza (Decrescente)"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Inserimento (Prima i più recenti)"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Nome (Z - A)"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Dimensione (Crescente)"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Trasmittanza (Crescente)"
        '
        'btnDocumenti
        '
        Me.btnDocumenti.AutoCheckOnClick = True
        Me.btnDocumenti.BeginGroup = True
        Me.btnDocumenti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDocumenti.Name = "btnDocumenti"
        Me.btnDocumenti.SubItemsExpandWidth = 14
        '
        'butStampa
        '
        Me.butStampa.BeginGroup = True
        Me.butStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa.Name = "butStampa"
        Me.butStampa.SubItemsExpandWidth = 14
        '
        'btnScheduleDuplica
        '
        Me.btnScheduleDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScheduleDuplica.Image = CType(resources.GetObject("btnScheduleDuplica.Image"), System.Drawing.Image)
        Me.btnScheduleDuplica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScheduleDuplica.Name = "btnScheduleDuplica"
        Me.btnScheduleDuplica.Size = New System.Drawing.Size(23, 22)
        Me.btnScheduleDuplica.Text = "Duplica"
        Me.btnScheduleDuplica.ToolTipText = "Duplica"
        '
        'btnCENED2
        '
        Me.btnCENED2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCENED2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCENED2.Name = "btnCENED2"
        Me.btnCENED2.RibbonWordWrap = False
        Me.btnCENED2.SubItemsExpandWidth = 14
        '
        'butDuplica
        '
        Me.butDuplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butDuplica.Name = "butDuplica"
        Me.butDuplica.SubItemsExpandWidth = 14
        '
        'butElimina
        '
        Me.butElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butElimina.Name = "butElimina"
        Me.butElimina.SubItemsExpandWidth = 14
        '
        'cmdRegistra
        '
        Me.cmdRegistra.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cmdRegistra.Name = "cmdRegistra"
        Me.cmdRegistra.SubItemsExpandWidth = 14
        '
        'btnNuovo
        '
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItemsExpandWidth = 14
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.pnlVetroScherm)
        Me.PanelMain.Controls.Add(Me.pnlGeometria)
        Me.PanelMain.Controls.Add(Me.pnlComputo)
        Me.PanelMain.Controls.Add(Me.pnlVerifiche)
        Me.PanelMain.Controls.Add(Me.pnlProfiloUso)
        Me.PanelMain.Controls.Add(Me.pnlCassoPonti)
        Me.PanelMain.Controls.Add(Me.PanelImmagine)
        Me.PanelMain.Controls.Add(Me.Panel4)
        Me.PanelMain.Controls.Add(Me.pnlToppeira)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 40)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(1045, 675)
        Me.PanelMain.TabIndex = 179
        '
        'pnlComputo
        '
        Me.pnlComputo.Controls.Add(Me.pnlRiempimento)
        Me.pnlComputo.Controls.Add(Me.ExpandablePanelComputoCAM)
        Me.pnlComputo.Controls.Add(Me.ExpandablePanelComputo)
        Me.pnlComputo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlComputo.Location = New System.Drawing.Point(0, 83)
        Me.pnlComputo.Name = "pnlComputo"
        Me.pnlComputo.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlComputo.Size = New System.Drawing.Size(1045, 592)
        Me.pnlComputo.TabIndex = 717
        '
        'pnlRiempimento
        '
        Me.pnlRiempimento.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRiempimento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRiempimento.Location = New System.Drawing.Point(10, 582)
        Me.pnlRiempimento.Name = "pnlRiempimento"
        Me.pnlRiempimento.Size = New System.Drawing.Size(1025, 0)
        Me.pnlRiempimento.TabIndex = 728
        '
        'ExpandablePanelComputoCAM
        '
        Me.ExpandablePanelComputoCAM.AutoSize = True
        Me.ExpandablePanelComputoCAM.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelComputoCAM.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelComputoCAM.Controls.Add(Me.PanelComputo)
        Me.ExpandablePanelComputoCAM.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelComputoCAM.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelComputoCAM.Expanded = False
        Me.ExpandablePanelComputoCAM.ExpandedBounds = New System.Drawing.Rectangle(0, 302, 488, 281)
        Me.ExpandablePanelComputoCAM.ExpandOnTitleClick = True
        Me.ExpandablePanelComputoCAM.HideControlsWhenCollapsed = True
        Me.ExpandablePanelComputoCAM.Location = New System.Drawing.Point(10, 282)
        Me.ExpandablePanelComputoCAM.Name = "ExpandablePanelComputoCAM"
        Me.ExpandablePanelComputoCAM.Size = New System.Drawing.Size(1025, 300)
        Me.ExpandablePanelComputoCAM.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputoCAM.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputoCAM.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelComputoCAM.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelComputoCAM.Style.GradientAngle = 90
        Me.ExpandablePanelComputoCAM.TabIndex = 2
        Me.ExpandablePanelComputoCAM.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputoCAM.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputoCAM.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelComputoCAM.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelComputoCAM.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelComputoCAM.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelComputoCAM.TitleText = "Computo metrico e Criteri ambientali"
        '
        'PanelComputo
        '
        Me.PanelComputo.AutoSize = True
        Me.PanelComputo.BackColor = System.Drawing.Color.White
        Me.PanelComputo.Controls.Add(Me.LabelX7)
        Me.PanelComputo.Controls.Add(Me.ListViewRo)
        Me.PanelComputo.Controls.Add(Me.Label48)
        Me.PanelComputo.Controls.Add(Me.cmdAiuto)
        Me.PanelComputo.Controls.Add(Me.chkDisCAM)
        Me.PanelComputo.Controls.Add(Me.Label53)
        Me.PanelComputo.Controls.Add(Me.txtRiciclabile)
        Me.PanelComputo.Controls.Add(Me.Label90)
        Me.PanelComputo.Controls.Add(Me.Label54)
        Me.PanelComputo.Controls.Add(Me.Label12)
        Me.PanelComputo.Controls.Add(Me.txtRiciclo)
        Me.PanelComputo.Controls.Add(Me.Label47)
        Me.PanelComputo.Controls.Add(Me.Label75)
        Me.PanelComputo.Controls.Add(Me.txtProfonditaTelaio)
        Me.PanelComputo.Controls.Add(Me.Label74)
        Me.PanelComputo.Controls.Add(Me.Label78)
        Me.PanelComputo.Controls.Add(Me.chkTelaioRinnovabile)
        Me.PanelComputo.Controls.Add(Me.Label77)
        Me.PanelComputo.Controls.Add(Me.chkRiuso)
        Me.PanelComputo.Controls.Add(Me.Label76)
        Me.PanelComputo.Controls.Add(Me.txtRoTelaio)
        Me.PanelComputo.Controls.Add(Me.Label92)
        Me.PanelComputo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelComputo.Location = New System.Drawing.Point(0, 26)
        Me.PanelComputo.Name = "PanelComputo"
        Me.PanelComputo.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.PanelComputo.Size = New System.Drawing.Size(1025, 274)
        Me.PanelComputo.TabIndex = 0
        '
        'LabelX7
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX7.Location = New System.Drawing.Point(10, 11)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(472, 23)
        Me.LabelX7.TabIndex = 727
        Me.LabelX7.Text = "Computo metrico e Criteri ambientali"
        '
        'ListViewRo
        '
        Me.ListViewRo.BackColor = System.Drawing.Color.White
        Me.ListViewRo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewRo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ListViewRo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ListViewRo.ForeColor = System.Drawing.Color.Black
        Me.ListViewRo.HideSelection = False
        Me.ListViewRo.Location = New System.Drawing.Point(211, 131)
        Me.ListViewRo.Name = "ListViewRo"
        Me.ListViewRo.Size = New System.Drawing.Size(242, 102)
        Me.ListViewRo.TabIndex = 107
        Me.ListViewRo.UseCompatibleStateImageBehavior = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label48.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label48.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label48.Location = New System.Drawing.Point(192, 176)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(216, 19)
        Me.Label48.TabIndex = 78
        Me.Label48.Text = "Percentuale di materiale riciclato"
        '
        'cmdAiuto
        '
        Me.cmdAiuto.BackColor = System.Drawing.Color.Transparent
        Me.cmdAiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAiuto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAiuto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmdAiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAiuto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAiuto.Location = New System.Drawing.Point(211, 104)
        Me.cmdAiuto.Name = "cmdAiuto"
        Me.cmdAiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAiuto.Size = New System.Drawing.Size(59, 25)
        Me.cmdAiuto.TabIndex = 85
        Me.cmdAiuto.Text = "&Aiuto"
        Me.cmdAiuto.UseVisualStyleBackColor = False
        '
        'chkDisCAM
        '
        Me.chkDisCAM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDisCAM.FocusCuesEnabled = False
        Me.chkDisCAM.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkDisCAM.Location = New System.Drawing.Point(16, 239)
        Me.chkDisCAM.Name = "chkDisCAM"
        Me.chkDisCAM.Size = New System.Drawing.Size(539, 32)
        Me.chkDisCAM.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chkDisCAM.TabIndex = 84
        Me.chkDisCAM.Text = "Finestra da sottoporre a verifica di disassemblabilità e materia recuperata o ricic" & _
    "lata"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label53.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(167, 209)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(20, 19)
        Me.Label53.TabIndex = 83
        Me.Label53.Text = "%"
        '
        'txtRiciclabile
        '
        Me.txtRiciclabile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRiciclabile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtRiciclabile.Location = New System.Drawing.Point(111, 206)
        Me.txtRiciclabile.Name = "txtRiciclabile"
        Me.txtRiciclabile.Size = New System.Drawing.Size(50, 25)
        Me.txtRiciclabile.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRiciclabile.TabIndex = 82
        Me.txtRiciclabile.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtRiciclabile.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRiciclabile.ValoreMaxValidazione = 0.0R
        Me.txtRiciclabile.ValoreMinValidazione = 0.0R
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label90.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label90.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label90.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label90.Location = New System.Drawing.Point(192, 209)
        Me.Label90.Name = "Label90"
        Me.Label90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label90.Size = New System.Drawing.Size(229, 19)
        Me.Label90.TabIndex = 81
        Me.Label90.Text = "Percentuale di contenuto riciclabile"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label54.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(13, 209)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(25, 19)
        Me.Label54.TabIndex = 81
        Me.Label54.Text = "P2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(167, 176)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(20, 19)
        Me.Label12.TabIndex = 80
        Me.Label12.Text = "%"
        '
        'txtRiciclo
        '
        Me.txtRiciclo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRiciclo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtRiciclo.Location = New System.Drawing.Point(111, 173)
        Me.txtRiciclo.Name = "txtRiciclo"
        Me.txtRiciclo.Size = New System.Drawing.Size(50, 25)
        Me.txtRiciclo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRiciclo.TabIndex = 79
        Me.txtRiciclo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtRiciclo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRiciclo.ValoreMaxValidazione = 0.0R
        Me.txtRiciclo.ValoreMinValidazione = 0.0R
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label47.Location = New System.Drawing.Point(13, 176)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(25, 19)
        Me.Label47.TabIndex = 78
        Me.Label47.Text = "P1"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.BackColor = System.Drawing.Color.White
        Me.Label75.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label75.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label75.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label75.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label75.Location = New System.Drawing.Point(13, 141)
        Me.Label75.Name = "Label75"
        Me.Label75.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label75.Size = New System.Drawing.Size(73, 19)
        Me.Label75.TabIndex = 7
        Me.Label75.Text = "Profondità"
        '
        'txtProfonditaTelaio
        '
        Me.txtProfonditaTelaio.AcceptsReturn = True
        Me.txtProfonditaTelaio.BackColor = System.Drawing.SystemColors.Window
        Me.txtProfonditaTelaio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProfonditaTelaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtProfonditaTelaio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfonditaTelaio.Location = New System.Drawing.Point(111, 139)
        Me.txtProfonditaTelaio.MaxLength = 5
        Me.txtProfonditaTelaio.Name = "txtProfonditaTelaio"
        Me.txtProfonditaTelaio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProfonditaTelaio.Size = New System.Drawing.Size(50, 25)
        Me.txtProfonditaTelaio.TabIndex = 8
        Me.txtProfonditaTelaio.Text = "0"
        Me.txtProfonditaTelaio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtProfonditaTelaio, "La profondità serve per il calcolo del peso e del volume del telaio. Indicare sol" & _
        "o se si intende calcolare il computo metrico dei materiali.")
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.BackColor = System.Drawing.Color.White
        Me.Label74.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label74.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label74.Location = New System.Drawing.Point(167, 142)
        Me.Label74.Name = "Label74"
        Me.Label74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label74.Size = New System.Drawing.Size(27, 19)
        Me.Label74.TabIndex = 9
        Me.Label74.Text = "cm"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.BackColor = System.Drawing.Color.White
        Me.Label78.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label78.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label78.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label78.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label78.Location = New System.Drawing.Point(281, 107)
        Me.Label78.Name = "Label78"
        Me.Label78.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label78.Size = New System.Drawing.Size(139, 19)
        Me.Label78.TabIndex = 6
        Me.Label78.Text = "usato per il computo"
        '
        'chkTelaioRinnovabile
        '
        Me.chkTelaioRinnovabile.AutoSize = True
        Me.chkTelaioRinnovabile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTelaioRinnovabile.FocusCuesEnabled = False
        Me.chkTelaioRinnovabile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkTelaioRinnovabile.Location = New System.Drawing.Point(111, 70)
        Me.chkTelaioRinnovabile.Name = "chkTelaioRinnovabile"
        Me.chkTelaioRinnovabile.Size = New System.Drawing.Size(232, 20)
        Me.chkTelaioRinnovabile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chkTelaioRinnovabile.TabIndex = 2
        Me.chkTelaioRinnovabile.Text = "Serramento in materiale rinnovabile"
        Me.ToolTip1.SetToolTip(Me.chkTelaioRinnovabile, "Il serramento è in materiale rinnovabile")
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.BackColor = System.Drawing.Color.White
        Me.Label77.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label77.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label77.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label77.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label77.Location = New System.Drawing.Point(167, 107)
        Me.Label77.Name = "Label77"
        Me.Label77.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label77.Size = New System.Drawing.Size(46, 19)
        Me.Label77.TabIndex = 5
        Me.Label77.Text = "kg/m³"
        '
        'chkRiuso
        '
        Me.chkRiuso.AutoSize = True
        Me.chkRiuso.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiuso.FocusCuesEnabled = False
        Me.chkRiuso.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkRiuso.Location = New System.Drawing.Point(111, 42)
        Me.chkRiuso.Name = "chkRiuso"
        Me.chkRiuso.Size = New System.Drawing.Size(193, 20)
        Me.chkRiuso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chkRiuso.TabIndex = 1
        Me.chkRiuso.Text = "Struttura esistente riutilizzata"
        Me.ToolTip1.SetToolTip(Me.chkRiuso, "Marca la struttura come struttura riciclata")
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.BackColor = System.Drawing.Color.White
        Me.Label76.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label76.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label76.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label76.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label76.Location = New System.Drawing.Point(13, 107)
        Me.Label76.Name = "Label76"
        Me.Label76.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label76.Size = New System.Drawing.Size(92, 19)
        Me.Label76.TabIndex = 3
        Me.Label76.Text = "Densità telaio"
        '
        'txtRoTelaio
        '
        Me.txtRoTelaio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtRoTelaio.Location = New System.Drawing.Point(111, 104)
        Me.txtRoTelaio.Name = "txtRoTelaio"
        Me.txtRoTelaio.Size = New System.Drawing.Size(50, 25)
        Me.txtRoTelaio.TabIndex = 4
        Me.txtRoTelaio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label92.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label92.Location = New System.Drawing.Point(13, 43)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(46, 19)
        Me.Label92.TabIndex = 0
        Me.Label92.Text = "Riciclo"
        '
        'ExpandablePanelComputo
        '
        Me.ExpandablePanelComputo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelComputo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelComputo.Controls.Add(Me.PanelMite)
        Me.ExpandablePanelComputo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelComputo.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelComputo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelComputo.Location = New System.Drawing.Point(10, 10)
        Me.ExpandablePanelComputo.Name = "ExpandablePanelComputo"
        Me.ExpandablePanelComputo.Size = New System.Drawing.Size(1025, 272)
        Me.ExpandablePanelComputo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelComputo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelComputo.Style.GradientAngle = 90
        Me.ExpandablePanelComputo.TabIndex = 23
        Me.ExpandablePanelComputo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelComputo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelComputo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelComputo.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelComputo.TitleText = "Computo"
        '
        'PanelMite
        '
        Me.PanelMite.BackColor = System.Drawing.Color.White
        Me.PanelMite.Controls.Add(Me.LabelX6)
        Me.PanelMite.Controls.Add(Me.Label114)
        Me.PanelMite.Controls.Add(Me.Label117)
        Me.PanelMite.Controls.Add(Me.txtCostoSchermatura)
        Me.PanelMite.Controls.Add(Me.Label116)
        Me.PanelMite.Controls.Add(Me.Label115)
        Me.PanelMite.Controls.Add(Me.txtCostoTotale)
        Me.PanelMite.Controls.Add(Me.Label112)
        Me.PanelMite.Controls.Add(Me.Label113)
        Me.PanelMite.Controls.Add(Me.txtCostoIVA)
        Me.PanelMite.Controls.Add(Me.Label79)
        Me.PanelMite.Controls.Add(Me.Label80)
        Me.PanelMite.Controls.Add(Me.txtCostoNonMite)
        Me.PanelMite.Controls.Add(Me.Label73)
        Me.PanelMite.Controls.Add(Me.Label71)
        Me.PanelMite.Controls.Add(Me.txtCostoMite)
        Me.PanelMite.Controls.Add(Me.txtMite)
        Me.PanelMite.Controls.Add(Me.cmbMite)
        Me.PanelMite.Controls.Add(Me.lblMite)
        Me.PanelMite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMite.Location = New System.Drawing.Point(0, 26)
        Me.PanelMite.Name = "PanelMite"
        Me.PanelMite.Size = New System.Drawing.Size(1025, 246)
        Me.PanelMite.TabIndex = 0
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX6.Location = New System.Drawing.Point(10, 11)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(472, 23)
        Me.LabelX6.TabIndex = 726
        Me.LabelX6.Text = "Computo"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.BackColor = System.Drawing.Color.Transparent
        Me.Label114.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label114.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label114.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label114.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label114.Location = New System.Drawing.Point(376, 128)
        Me.Label114.Name = "Label114"
        Me.Label114.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label114.Size = New System.Drawing.Size(17, 19)
        Me.Label114.TabIndex = 17
        Me.Label114.Text = "€"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label117.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label117.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label117.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label117.Location = New System.Drawing.Point(13, 128)
        Me.Label117.Name = "Label117"
        Me.Label117.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label117.Size = New System.Drawing.Size(260, 19)
        Me.Label117.TabIndex = 15
        Me.Label117.Text = "Totale costo schermatura (Decreto MiTE) "
        '
        'txtCostoSchermatura
        '
        Me.txtCostoSchermatura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCostoSchermatura.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCostoSchermatura.Location = New System.Drawing.Point(289, 125)
        Me.txtCostoSchermatura.Name = "txtCostoSchermatura"
        Me.txtCostoSchermatura.Size = New System.Drawing.Size(80, 25)
        Me.txtCostoSchermatura.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCostoSchermatura.TabIndex = 16
        Me.txtCostoSchermatura.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtCostoSchermatura.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoSchermatura.ValoreMaxValidazione = 0.0R
        Me.txtCostoSchermatura.ValoreMinValidazione = 0.0R
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.BackColor = System.Drawing.Color.Transparent
        Me.Label116.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label116.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label116.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label116.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label116.Location = New System.Drawing.Point(376, 223)
        Me.Label116.Name = "Label116"
        Me.Label116.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label116.Size = New System.Drawing.Size(17, 19)
        Me.Label116.TabIndex = 14
        Me.Label116.Text = "€"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.Label115.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label115.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label115.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label115.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label115.Location = New System.Drawing.Point(197, 222)
        Me.Label115.Name = "Label115"
        Me.Label115.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label115.Size = New System.Drawing.Size(45, 19)
        Me.Label115.TabIndex = 12
        Me.Label115.Text = "Totale"
        '
        'txtCostoTotale
        '
        Me.txtCostoTotale.BackColor = System.Drawing.Color.Transparent
        Me.txtCostoTotale.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtCostoTotale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtCostoTotale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCostoTotale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtCostoTotale.Location = New System.Drawing.Point(286, 223)
        Me.txtCostoTotale.Name = "txtCostoTotale"
        Me.txtCostoTotale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCostoTotale.Size = New System.Drawing.Size(83, 19)
        Me.txtCostoTotale.TabIndex = 13
        Me.txtCostoTotale.Text = "0"
        Me.txtCostoTotale.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.BackColor = System.Drawing.Color.Transparent
        Me.Label112.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label112.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label112.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label112.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label112.Location = New System.Drawing.Point(376, 193)
        Me.Label112.Name = "Label112"
        Me.Label112.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label112.Size = New System.Drawing.Size(17, 19)
        Me.Label112.TabIndex = 11
        Me.Label112.Text = "€"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label113.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label113.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label113.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label113.Location = New System.Drawing.Point(13, 193)
    End Sub

End Class
