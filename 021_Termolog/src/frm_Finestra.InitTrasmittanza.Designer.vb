Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Finestra))
        Me.lblMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMite.Name = "lblMite"
        resources.ApplyResources(Me.ExpandablePanelComputoCAM, "ExpandablePanelComputoCAM")
        '
        '
        '
        Me.ExpandablePanelComputoCAM.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelComputoCAM.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelComputoCAM.Controls.Add(Me.PanelComputo)
        Me.ExpandablePanelComputoCAM.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelComputoCAM.Expanded = False
        Me.ExpandablePanelComputoCAM.ExpandedBounds = New System.Drawing.Rectangle(0, 302, 488, 281)
        Me.ExpandablePanelComputoCAM.ExpandOnTitleClick = True
        Me.ExpandablePanelComputoCAM.HideControlsWhenCollapsed = True
        Me.ExpandablePanelComputoCAM.Name = "ExpandablePanelComputoCAM"
        Me.ExpandablePanelComputoCAM.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputoCAM.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputoCAM.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelComputoCAM.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelComputoCAM.Style.GradientAngle = 90
        Me.ExpandablePanelComputoCAM.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputoCAM.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputoCAM.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelComputoCAM.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelComputoCAM.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelComputoCAM.TitleStyle.GradientAngle = 90
        '
        'PanelComputo
        '
        resources.ApplyResources(Me.PanelComputo, "PanelComputo")
        Me.PanelComputo.BackColor = System.Drawing.Color.White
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
        Me.PanelComputo.Name = "PanelComputo"
        '
        'ListViewRo
        '
        Me.ListViewRo.BackColor = System.Drawing.Color.White
        '
        Me.ListViewRo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewRo.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ListViewRo, "ListViewRo")
        Me.ListViewRo.ForeColor = System.Drawing.Color.Black
        Me.ListViewRo.HideSelection = False
        Me.ListViewRo.Name = "ListViewRo"
        Me.ListViewRo.UseCompatibleStateImageBehavior = False
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label48.Name = "Label48"
        '
        'cmdAiuto
        '
        Me.cmdAiuto.BackColor = System.Drawing.Color.Transparent
        Me.cmdAiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAiuto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.cmdAiuto, "cmdAiuto")
        Me.cmdAiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAiuto.Name = "cmdAiuto"
        Me.cmdAiuto.UseVisualStyleBackColor = False
        '
        'chkDisCAM
        '
        '
        '
        '
        Me.chkDisCAM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDisCAM.FocusCuesEnabled = False
        resources.ApplyResources(Me.chkDisCAM, "chkDisCAM")
        Me.chkDisCAM.Name = "chkDisCAM"
        Me.chkDisCAM.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label53.Name = "Label53"
        '
        'txtRiciclabile
        '
        Me.txtRiciclabile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtRiciclabile, "txtRiciclabile")
        Me.txtRiciclabile.Name = "txtRiciclabile"
        Me.txtRiciclabile.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtRiciclabile.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtRiciclabile.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtRiciclabile.ValoreMaxValidazione = 0.0R
        Me.txtRiciclabile.ValoreMinValidazione = 0.0R
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label90.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label90.Name = "Label90"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label54.Name = "Label54"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Name = "Label12"
        '
        'txtRiciclo
        '
        Me.txtRiciclo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtRiciclo, "txtRiciclo")
        Me.txtRiciclo.Name = "txtRiciclo"
        Me.txtRiciclo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtRiciclo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtRiciclo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtRiciclo.ValoreMaxValidazione = 0.0R
        Me.txtRiciclo.ValoreMinValidazione = 0.0R
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label47.Name = "Label47"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.BackColor = System.Drawing.Color.White
        Me.Label75.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label75.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label75.Name = "Label75"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.BackColor = System.Drawing.Color.White
        Me.Label74.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Name = "Label74"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.BackColor = System.Drawing.Color.White
        Me.Label78.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label78.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label78.Name = "Label78"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.BackColor = System.Drawing.Color.White
        Me.Label77.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label77.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label77.Name = "Label77"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.BackColor = System.Drawing.Color.White
        Me.Label76.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label76.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label76.Name = "Label76"
        '
        'txtRoTelaio
        '
        resources.ApplyResources(Me.txtRoTelaio, "txtRoTelaio")
        Me.txtRoTelaio.Name = "txtRoTelaio"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        '
        'ExpandablePanelTrasmittanza
        '
        resources.ApplyResources(Me.ExpandablePanelTrasmittanza, "ExpandablePanelTrasmittanza")
        '
        '
        '
        Me.ExpandablePanelTrasmittanza.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelTrasmittanza.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.PanelTrasmittanza)
        Me.ExpandablePanelTrasmittanza.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelTrasmittanza.Expanded = False
        Me.ExpandablePanelTrasmittanza.ExpandedBounds = New System.Drawing.Rectangle(0, 276, 505, 170)
        Me.ExpandablePanelTrasmittanza.ExpandOnTitleClick = True
        Me.ExpandablePanelTrasmittanza.HideControlsWhenCollapsed = True
        Me.ExpandablePanelTrasmittanza.Name = "ExpandablePanelTrasmittanza"
        Me.ExpandablePanelTrasmittanza.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTrasmittanza.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTrasmittanza.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelTrasmittanza.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelTrasmittanza.Style.GradientAngle = 90
        Me.ExpandablePanelTrasmittanza.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTrasmittanza.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTrasmittanza.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelTrasmittanza.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelTrasmittanza.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelTrasmittanza.TitleStyle.GradientAngle = 90
        '
        'PanelTrasmittanza
        '
        resources.ApplyResources(Me.PanelTrasmittanza, "PanelTrasmittanza")
        Me.PanelTrasmittanza.BackColor = System.Drawing.Color.White
        Me.PanelTrasmittanza.Controls.Add(Me.chkVerificaGgl)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbClassePerm)
        Me.PanelTrasmittanza.Controls.Add(Me.Label66)
        Me.PanelTrasmittanza.Controls.Add(Me.tipIntervento)
        Me.PanelTrasmittanza.Controls.Add(Me.tipVerificheAuto)
        Me.PanelTrasmittanza.Controls.Add(Me.txtboxUprima)
        Me.PanelTrasmittanza.Controls.Add(Me.LabelUprimaW)
        Me.PanelTrasmittanza.Controls.Add(Me.LabelUprima)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbComune)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbLimiti)
        Me.PanelTrasmittanza.Controls.Add(Me.chkTrasmittanzaSerramento)
        Me.PanelTrasmittanza.Controls.Add(Me.cmbAnno)
        Me.PanelTrasmittanza.Controls.Add(Me.Label9)
        Me.PanelTrasmittanza.Controls.Add(Me.Label10)
        Me.PanelTrasmittanza.Controls.Add(Me.Label35)
        Me.PanelTrasmittanza.Controls.Add(Me.chkIntervento)
        Me.PanelTrasmittanza.Name = "PanelTrasmittanza"
        '
        'chkVerificaGgl
        '
        resources.ApplyResources(Me.chkVerificaGgl, "chkVerificaGgl")
        '
        '
        '
        Me.chkVerificaGgl.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVerificaGgl.Name = "chkVerificaGgl"
        Me.chkVerificaGgl.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbClassePerm
        '
        Me.cmbClassePerm.DisplayMember = "Text"
        Me.cmbClassePerm.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClassePerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbClassePerm, "cmbClassePerm")
        Me.cmbClassePerm.ForeColor = System.Drawing.Color.Black
        Me.cmbClassePerm.FormattingEnabled = True
        Me.cmbClassePerm.Name = "cmbClassePerm"
        Me.cmbClassePerm.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.BackColor = System.Drawing.Color.White
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label66.Name = "Label66"
        '
        'tipIntervento
        '
        Me.tipIntervento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipIntervento, "tipIntervento")
        Me.tipIntervento.Name = "tipIntervento"
        Me.tipIntervento.TabStop = False
        '
        'tipVerificheAuto
        '
        Me.tipVerificheAuto.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipVerificheAuto, "tipVerificheAuto")
        Me.tipVerificheAuto.Name = "tipVerificheAuto"
        Me.tipVerificheAuto.TabStop = False
        '
        'txtboxUprima
        '
        Me.txtboxUprima.BackColor = System.Drawing.SystemColors.Window
        Me.txtboxUprima.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtboxUprima, "txtboxUprima")
        Me.txtboxUprima.ForeColor = System.Drawing.Color.Black
        Me.txtboxUprima.Name = "txtboxUprima"
        '
        'LabelUprimaW
        '
        resources.ApplyResources(Me.LabelUprimaW, "LabelUprimaW")
        Me.LabelUprimaW.BackColor = System.Drawing.Color.White
        Me.LabelUprimaW.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUprimaW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUprimaW.Name = "LabelUprimaW"
        '
        'LabelUprima
        '
        resources.ApplyResources(Me.LabelUprima, "LabelUprima")
        Me.LabelUprima.BackColor = System.Drawing.Color.White
        Me.LabelUprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUprima.Name = "LabelUprima"
        '
        'cmbComune
        '
        Me.cmbComune.DisplayMember = "Text"
        Me.cmbComune.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        resources.ApplyResources(Me.cmbComune, "cmbComune")
        Me.cmbComune.ForeColor = System.Drawing.Color.Black
        Me.cmbComune.FormattingEnabled = True
        Me.cmbComune.Name = "cmbComune"
        Me.cmbComune.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbLimiti
        '
        Me.cmbLimiti.DisplayMember = "Text"
        Me.cmbLimiti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLimiti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbLimiti, "cmbLimiti")
        Me.cmbLimiti.ForeColor = System.Drawing.Color.Black
        Me.cmbLimiti.FormattingEnabled = True
        Me.cmbLimiti.Name = "cmbLimiti"
        Me.cmbLimiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkTrasmittanzaSerramento
        '
        resources.ApplyResources(Me.chkTrasmittanzaSerramento, "chkTrasmittanzaSerramento")
        '
        '
        '
        Me.chkTrasmittanzaSerramento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTrasmittanzaSerramento.Name = "chkTrasmittanzaSerramento"
        Me.chkTrasmittanzaSerramento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbAnno
        '
        Me.cmbAnno.DisplayMember = "Text"
        Me.cmbAnno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbAnno, "cmbAnno")
        Me.cmbAnno.ForeColor = System.Drawing.Color.Black
        Me.cmbAnno.FormattingEnabled = True
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'chkIntervento
        '
        resources.ApplyResources(Me.chkIntervento, "chkIntervento")
        '
        '
        '
        Me.chkIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIntervento.Name = "chkIntervento"
        Me.chkIntervento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ExpandablePanelDatiGenerali
        '
        resources.ApplyResources(Me.ExpandablePanelDatiGenerali, "ExpandablePanelDatiGenerali")
        '
        '
        '
        Me.ExpandablePanelDatiGenerali.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDatiGenerali.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.PanelDatiGenerali)
        Me.ExpandablePanelDatiGenerali.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDatiGenerali.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDatiGenerali.Name = "ExpandablePanelDatiGenerali"
        Me.ExpandablePanelDatiGenerali.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiGenerali.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiGenerali.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDatiGenerali.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDatiGenerali.Style.GradientAngle = 90
        Me.ExpandablePanelDatiGenerali.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiGenerali.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiGenerali.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDatiGenerali.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDatiGenerali.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDatiGenerali.TitleStyle.GradientAngle = 90
        '
        'PanelDatiGenerali
        '
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenerali.Controls.Add(Me.txtNome)
        Me.PanelDatiGenerali.Controls.Add(Me.txtCodice)
        Me.PanelDatiGenerali.Controls.Add(Me.txtNote)
        Me.PanelDatiGenerali.Controls.Add(Me.PctHelpTipoSerramento)
        Me.PanelDatiGenerali.Controls.Add(Me._Label1_0)
        Me.PanelDatiGenerali.Controls.Add(Me.txtPercorso)
        Me.PanelDatiGenerali.Controls.Add(Me.Label32)
        Me.PanelDatiGenerali.Controls.Add(Me.cmbTipo)
        Me.PanelDatiGenerali.Controls.Add(Me.Label34)
        Me.PanelDatiGenerali.Controls.Add(Me.Label91)
        Me.PanelDatiGenerali.Controls.Add(Me.Checkprf)
        Me.PanelDatiGenerali.Controls.Add(Me.cmbDisperdeVerso)
        Me.PanelDatiGenerali.Controls.Add(Me.chkIndicatiDallUtente_ValoriFinali)
        Me.PanelDatiGenerali.Controls.Add(Me.btnColore)
        Me.PanelDatiGenerali.Controls.Add(Me.chkIndicatiDallUtente_VetroTelaio)
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        '
        'txtNome
        '
        '
        '
        '
        Me.txtNome.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtNome.AutoCompleteCustomSource"), resources.GetString("txtNome.AutoCompleteCustomSource1"), resources.GetString("txtNome.AutoCompleteCustomSource2"), resources.GetString("txtNome.AutoCompleteCustomSource3"), resources.GetString("txtNome.AutoCompleteCustomSource4")})
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtCodice
        '
        '
        '
        '
        Me.txtCodice.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtCodice.AutoCompleteCustomSource"), resources.GetString("txtCodice.AutoCompleteCustomSource1")})
        Me.txtCodice.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCodice.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCodice.Border.Class = "TextBoxBorder"
        Me.txtCodice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.PreventEnterBeep = True
        Me.txtCodice.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCodice.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'txtNote
        '
        '
        '
        '
        Me.txtNote.Border.Class = "TextBoxBorder"
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        Me.txtNote.PreventEnterBeep = True
        Me.txtNote.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNote.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'PctHelpTipoSerramento
        '
        Me.PctHelpTipoSerramento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PctHelpTipoSerramento, "PctHelpTipoSerramento")
        Me.PctHelpTipoSerramento.Name = "PctHelpTipoSerramento"
        Me.PctHelpTipoSerramento.TabStop = False
        '
        '_Label1_0
        '
        resources.ApplyResources(Me._Label1_0, "_Label1_0")
        Me._Label1_0.BackColor = System.Drawing.Color.White
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Name = "_Label1_0"
        '
        'txtPercorso
        '
        Me.txtPercorso.DisplayMember = "Text"
        Me.txtPercorso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtPercorso.DropDownWidth = 250
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.txtPercorso, DevComponents.DotNetBar.eAmbientSettings.Both)
        resources.ApplyResources(Me.txtPercorso, "txtPercorso")
        Me.txtPercorso.ForeColor = System.Drawing.Color.Black
        Me.txtPercorso.FormattingEnabled = True
        Me.txtPercorso.Name = "txtPercorso"
        Me.txtPercorso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.txtPercorso.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtPercorso.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Name = "Label32"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        '
        'cmbDisperdeVerso
        '
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.cmbDisperdeVerso, DevComponents.DotNetBar.eAmbientSettings.Both)
        resources.ApplyResources(Me.cmbDisperdeVerso, "cmbDisperdeVerso")
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'TabPageGeometria
        '
        Me.TabPageGeometria.BackColor = System.Drawing.Color.White
        Me.TabPageGeometria.Controls.Add(Me.PanelDrawGeometria)
        Me.TabPageGeometria.Controls.Add(Me.PanelDatiGeometria)
        resources.ApplyResources(Me.TabPageGeometria, "TabPageGeometria")
        Me.TabPageGeometria.Name = "TabPageGeometria"
        Me.TabPageGeometria.UseVisualStyleBackColor = True
        '
        'PanelDrawGeometria
        '
        Me.PanelDrawGeometria.Controls.Add(Me.PanelDisegnoGeometria)
        resources.ApplyResources(Me.PanelDrawGeometria, "PanelDrawGeometria")
        Me.PanelDrawGeometria.Name = "PanelDrawGeometria"
        '
        'PanelDisegnoGeometria
        '
        Me.PanelDisegnoGeometria.Controls.Add(Me.PictureGeometria)
        Me.PanelDisegnoGeometria.Controls.Add(Me.ExpPanelInfo)
        Me.PanelDisegnoGeometria.Controls.Add(Me.PanelUCalcolata)
        Me.PanelDisegnoGeometria.Controls.Add(Me.PanelPrimoSecondoGeometria)
        resources.ApplyResources(Me.PanelDisegnoGeometria, "PanelDisegnoGeometria")
        Me.PanelDisegnoGeometria.Name = "PanelDisegnoGeometria"
        '
        'PictureGeometria
        '
        Me.PictureGeometria.BackColor = System.Drawing.SystemColors.Window
        Me.PictureGeometria.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PictureGeometria, "PictureGeometria")
        Me.PictureGeometria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictureGeometria.Name = "PictureGeometria"
        Me.PictureGeometria.TabStop = False
        '
        'ExpPanelInfo
        '
        '
        '
        '
        Me.ExpPanelInfo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelInfo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelInfo.Controls.Add(Me.TableLayoutPanel3)
        Me.ExpPanelInfo.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpPanelInfo, "ExpPanelInfo")
        Me.ExpPanelInfo.Expanded = False
        Me.ExpPanelInfo.ExpandedBounds = New System.Drawing.Rectangle(1, 319, 602, 175)
        Me.ExpPanelInfo.HideControlsWhenCollapsed = True
        Me.ExpPanelInfo.Name = "ExpPanelInfo"
        Me.ExpPanelInfo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelInfo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelInfo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelInfo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelInfo.Style.GradientAngle = 90
        Me.ExpPanelInfo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelInfo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelInfo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpPanelInfo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelInfo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelInfo.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_34, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAreaVetro, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_35, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label36, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAreaTotale, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_37, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAreaTelaio, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_39, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label37, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_31, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLunghSupVetrata, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me._Label1_28, 1, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        '_Label1_34
        '
        resources.ApplyResources(Me._Label1_34, "_Label1_34")
        Me._Label1_34.BackColor = System.Drawing.Color.White
        Me._Label1_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_34.ForeColor = System.Drawing.Color.Black
        Me._Label1_34.Name = "_Label1_34"
        '
        'txtAreaVetro
        '
        Me.txtAreaVetro.AcceptsReturn = True
        resources.ApplyResources(Me.txtAreaVetro, "txtAreaVetro")
        Me.txtAreaVetro.BackColor = System.Drawing.Color.White
        Me.txtAreaVetro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAreaVetro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAreaVetro.ForeColor = System.Drawing.Color.Black
        Me.txtAreaVetro.Name = "txtAreaVetro"
        '
        '_Label1_35
        '
        resources.ApplyResources(Me._Label1_35, "_Label1_35")
        Me._Label1_35.BackColor = System.Drawing.Color.White
        Me._Label1_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_35.ForeColor = System.Drawing.Color.Black
        Me._Label1_35.Name = "_Label1_35"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Name = "Label36"
        '
        'txtAreaTotale
        '
        resources.ApplyResources(Me.txtAreaTotale, "txtAreaTotale")
        Me.txtAreaTotale.BackColor = System.Drawing.Color.White
        Me.txtAreaTotale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAreaTotale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAreaTotale.ForeColor = System.Drawing.Color.Black
        Me.txtAreaTotale.Name = "txtAreaTotale"
        '
        '_Label1_37
        '
        resources.ApplyResources(Me._Label1_37, "_Label1_37")
        Me._Label1_37.BackColor = System.Drawing.Color.White
        Me._Label1_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_37.ForeColor = System.Drawing.Color.Black
        Me._Label1_37.Name = "_Label1_37"
        '
        'txtAreaTelaio
        '
        Me.txtAreaTelaio.AcceptsReturn = True
        resources.ApplyResources(Me.txtAreaTelaio, "txtAreaTelaio")
        Me.txtAreaTelaio.BackColor = System.Drawing.Color.White
        Me.txtAreaTelaio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAreaTelaio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAreaTelaio.ForeColor = System.Drawing.Color.Black
        Me.txtAreaTelaio.Name = "txtAreaTelaio"
        '
        '_Label1_39
        '
        resources.ApplyResources(Me._Label1_39, "_Label1_39")
        Me._Label1_39.BackColor = System.Drawing.Color.White
        Me._Label1_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_39.ForeColor = System.Drawing.Color.Black
        Me._Label1_39.Name = "_Label1_39"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Name = "Label37"
        '
        '_Label1_31
        '
        resources.ApplyResources(Me._Label1_31, "_Label1_31")
        Me._Label1_31.BackColor = System.Drawing.Color.White
        Me._Label1_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_31.ForeColor = System.Drawing.Color.Black
        Me._Label1_31.Name = "_Label1_31"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'txtLunghSupVetrata
        '
        Me.txtLunghSupVetrata.AcceptsReturn = True
        resources.ApplyResources(Me.txtLunghSupVetrata, "txtLunghSupVetrata")
        Me.txtLunghSupVetrata.BackColor = System.Drawing.Color.White
        Me.txtLunghSupVetrata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLunghSupVetrata.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLunghSupVetrata.ForeColor = System.Drawing.Color.Black
        Me.txtLunghSupVetrata.Name = "txtLunghSupVetrata"
        '
        '_Label1_28
        '
        resources.ApplyResources(Me._Label1_28, "_Label1_28")
        Me._Label1_28.BackColor = System.Drawing.Color.White
        Me._Label1_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_28.ForeColor = System.Drawing.Color.Black
        Me._Label1_28.Name = "_Label1_28"
        '
        'PanelUCalcolata
        '
        Me.PanelUCalcolata.BackColor = System.Drawing.Color.White
        Me.PanelUCalcolata.Controls.Add(Me.TableLayoutPanel4)
        Me.PanelUCalcolata.Controls.Add(Me.PanelVerifiche)
        resources.ApplyResources(Me.PanelUCalcolata, "PanelUCalcolata")
        Me.PanelUCalcolata.Name = "PanelUCalcolata"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.ButLucchetto, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me._Label1_47, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label41, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label43, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtUw, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label42, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtUw_corretta, 1, 1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'ButLucchetto
        '
        Me.ButLucchetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButLucchetto, "ButLucchetto")
        Me.ButLucchetto.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButLucchetto.Image = My.Resources.Resources.lock_16
        Me.ButLucchetto.Name = "ButLucchetto"
        Me.ButLucchetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        '_Label1_47
        '
        resources.ApplyResources(Me._Label1_47, "_Label1_47")
        Me._Label1_47.BackColor = System.Drawing.Color.White
        Me._Label1_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_47.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_47.Name = "_Label1_47"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.BackColor = System.Drawing.Color.White
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Name = "Label41"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Name = "Label43"
        '
        'txtUw
        '
        resources.ApplyResources(Me.txtUw, "txtUw")
        Me.txtUw.BackColor = System.Drawing.Color.White
        Me.txtUw.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUw.ForeColor = System.Drawing.Color.Black
        Me.txtUw.Highlighted = False
        Me.txtUw.Name = "txtUw"
        Me.txtUw.TabStop = False
        Me.txtUw.TipDistanza = 5
        Me.txtUw.TipVisibile = False
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.BackColor = System.Drawing.Color.White
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Name = "Label42"
        '
        'txtUw_corretta
        '
        resources.ApplyResources(Me.txtUw_corretta, "txtUw_corretta")
        Me.txtUw_corretta.BackColor = System.Drawing.Color.White
        Me.txtUw_corretta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUw_corretta.ForeColor = System.Drawing.Color.Black
        Me.txtUw_corretta.Highlighted = False
        Me.txtUw_corretta.Name = "txtUw_corretta"
        Me.txtUw_corretta.TabStop = False
        Me.txtUw_corretta.TipDistanza = 5
        Me.txtUw_corretta.TipVisibile = False
        '
        'PanelVerifiche
        '
        Me.PanelVerifiche.BackColor = System.Drawing.Color.White
        Me.PanelVerifiche.Controls.Add(Me.PanelPrimoSecondo)
        resources.ApplyResources(Me.PanelVerifiche, "PanelVerifiche")
        Me.PanelVerifiche.Name = "PanelVerifiche"
        '
        'PanelPrimoSecondo
        '
        Me.PanelPrimoSecondo.BackColor = System.Drawing.Color.White
        Me.PanelPrimoSecondo.Controls.Add(Me.Label51)
        Me.PanelPrimoSecondo.Controls.Add(Me.Label46)
        Me.PanelPrimoSecondo.Controls.Add(Me._Label1_51)
        Me.PanelPrimoSecondo.Controls.Add(Me._lblDoppio_0)
        Me.PanelPrimoSecondo.Controls.Add(Me.txtUw_Secondo)
        Me.PanelPrimoSecondo.Controls.Add(Me.txtUw_Primo)
        resources.ApplyResources(Me.PanelPrimoSecondo, "PanelPrimoSecondo")
        Me.PanelPrimoSecondo.Name = "PanelPrimoSecondo"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.BackColor = System.Drawing.Color.White
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Name = "Label51"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Name = "Label46"
        '
        '_Label1_51
        '
        resources.ApplyResources(Me._Label1_51, "_Label1_51")
        Me._Label1_51.BackColor = System.Drawing.Color.White
        Me._Label1_51.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_51.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_51.Name = "_Label1_51"
        '
        '_lblDoppio_0
        '
        resources.ApplyResources(Me._lblDoppio_0, "_lblDoppio_0")
        Me._lblDoppio_0.BackColor = System.Drawing.Color.White
        Me._lblDoppio_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDoppio_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDoppio_0.Name = "_lblDoppio_0"
        '
        'txtUw_Secondo
        '
        Me.txtUw_Secondo.AcceptsReturn = True
        Me.txtUw_Secondo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtUw_Secondo.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtUw_Secondo, "txtUw_Secondo")
        Me.txtUw_Secondo.ForeColor = System.Drawing.Color.Black
        Me.txtUw_Secondo.Name = "txtUw_Secondo"
        Me.txtUw_Secondo.ReadOnly = True
        '
        'txtUw_Primo
        '
        Me.txtUw_Primo.AcceptsReturn = True
        Me.txtUw_Primo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtUw_Primo.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtUw_Primo, "txtUw_Primo")
        Me.txtUw_Primo.ForeColor = System.Drawing.Color.Black
        Me.txtUw_Primo.Name = "txtUw_Primo"
        Me.txtUw_Primo.ReadOnly = True
        '
        'PanelPrimoSecondoGeometria
        '
        resources.ApplyResources(Me.PanelPrimoSecondoGeometria, "PanelPrimoSecondoGeometria")
        Me.PanelPrimoSecondoGeometria.Controls.Add(Me.LinkLabelPrimoSecondo_GEOMETRIA)
        Me.PanelPrimoSecondoGeometria.Controls.Add(Me.lblTitolo_GEOMETRIA)
        Me.PanelPrimoSecondoGeometria.Name = "PanelPrimoSecondoGeometria"
        '
        'LinkLabelPrimoSecondo_GEOMETRIA
        '
        resources.ApplyResources(Me.LinkLabelPrimoSecondo_GEOMETRIA, "LinkLabelPrimoSecondo_GEOMETRIA")
        Me.LinkLabelPrimoSecondo_GEOMETRIA.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelPrimoSecondo_GEOMETRIA.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelPrimoSecondo_GEOMETRIA.Name = "LinkLabelPrimoSecondo_GEOMETRIA"
        Me.LinkLabelPrimoSecondo_GEOMETRIA.TabStop = True
        '
        'lblTitolo_GEOMETRIA
        '
        resources.ApplyResources(Me.lblTitolo_GEOMETRIA, "lblTitolo_GEOMETRIA")
        Me.lblTitolo_GEOMETRIA.BackColor = System.Drawing.Color.White
        Me.lblTitolo_GEOMETRIA.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitolo_GEOMETRIA.ForeColor = System.Drawing.Color.Gray
        Me.lblTitolo_GEOMETRIA.Name = "lblTitolo_GEOMETRIA"
        '
        'PanelDatiGeometria
        '
        Me.PanelDatiGeometria.Controls.Add(Me.GradientPanel3)
        resources.ApplyResources(Me.PanelDatiGeometria, "PanelDatiGeometria")
        Me.PanelDatiGeometria.Name = "PanelDatiGeometria"
        '
        'GradientPanel3
        '
        resources.ApplyResources(Me.GradientPanel3, "GradientPanel3")
        Me.GradientPanel3.Controls.Add(Me.ExpPanelSopraSotto)
        Me.GradientPanel3.Controls.Add(Me.ExpPanelForma)
        Me.GradientPanel3.Name = "GradientPanel3"
        '
        'ExpPanelSopraSotto
        '
        resources.ApplyResources(Me.ExpPanelSopraSotto, "ExpPanelSopraSotto")
        '
        '
        '
        Me.ExpPanelSopraSotto.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpPanelSopraSotto.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpPanelSopraSotto.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpPanelSopraSotto.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpPanelSopraSotto.HideControlsWhenCollapsed = True
        Me.ExpPanelSopraSotto.Name = "ExpPanelSopraSotto"
        Me.ExpPanelSopraSotto.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelSopraSotto.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelSopraSotto.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpPanelSopraSotto.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpPanelSopraSotto.Style.GradientAngle = 90
        Me.ExpPanelSopraSotto.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpPanelSopraSotto.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpPanelSopraSotto.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpPanelSopraSotto.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpPanelSopraSotto.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpPanelSopraSotto.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.lblAltezzaSottoluce, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFormaSopraluce, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSopraluce, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbFormaSopraluce, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAltezzaSopraluce, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMSpessoreSottoluce, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSpessoreSottoluce, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAltezzaSopraluce, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMLambdaSottoluce, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSopraluceOpaco, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLambdaSopraluce, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLambdaSottoluce, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMAltezzaSottoluce, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLambdaSottoluce, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSpessoreSopraluce, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAltezzaSottoluce, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSpessoreSopraluce, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSottoluce, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLambdaSopraluce, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSottoluceOpaco, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMSpessoreSopraluce, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMLambdaSopraluce, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUMAltezzaSopraluce, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSpessoreSottoluce, 2, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'lblAltezzaSottoluce
        '
        resources.ApplyResources(Me.lblAltezzaSottoluce, "lblAltezzaSottoluce")
        Me.lblAltezzaSottoluce.BackColor = System.Drawing.Color.White
        Me.lblAltezzaSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAltezzaSottoluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAltezzaSottoluce.Name = "lblAltezzaSottoluce"
        '
        'lblFormaSopraluce
        '
        resources.ApplyResources(Me.lblFormaSopraluce, "lblFormaSopraluce")
        Me.lblFormaSopraluce.BackColor = System.Drawing.Color.White
        Me.lblFormaSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormaSopraluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormaSopraluce.Name = "lblFormaSopraluce"
        '
        'chkSopraluce
        '
        resources.ApplyResources(Me.chkSopraluce, "chkSopraluce")
        Me.chkSopraluce.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkSopraluce.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSopraluce.FocusCuesEnabled = False
        Me.chkSopraluce.Name = "chkSopraluce"
        Me.chkSopraluce.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbFormaSopraluce
        '
        resources.ApplyResources(Me.cmbFormaSopraluce, "cmbFormaSopraluce")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbFormaSopraluce, 2)
        Me.cmbFormaSopraluce.DisplayMember = "Text"
        Me.cmbFormaSopraluce.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormaSopraluce.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormaSopraluce.ForeColor = System.Drawing.Color.Black
        Me.cmbFormaSopraluce.FormattingEnabled = True
        Me.cmbFormaSopraluce.Name = "cmbFormaSopraluce"
        Me.cmbFormaSopraluce.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblAltezzaSopraluce
        '
        resources.ApplyResources(Me.lblAltezzaSopraluce, "lblAltezzaSopraluce")
        Me.lblAltezzaSopraluce.BackColor = System.Drawing.Color.White
        Me.lblAltezzaSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAltezzaSopraluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAltezzaSopraluce.Name = "lblAltezzaSopraluce"
        '
        'lblUMSpessoreSottoluce
        '
        resources.ApplyResources(Me.lblUMSpessoreSottoluce, "lblUMSpessoreSottoluce")
        Me.lblUMSpessoreSottoluce.BackColor = System.Drawing.Color.White
        Me.lblUMSpessoreSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMSpessoreSottoluce.ForeColor = System.Drawing.Color.Black
        Me.lblUMSpessoreSottoluce.Name = "lblUMSpessoreSottoluce"
        '
        'lblSpessoreSottoluce
        '
        resources.ApplyResources(Me.lblSpessoreSottoluce, "lblSpessoreSottoluce")
        Me.lblSpessoreSottoluce.BackColor = System.Drawing.Color.White
        Me.lblSpessoreSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpessoreSottoluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpessoreSottoluce.Name = "lblSpessoreSottoluce"
        '
        'txtAltezzaSopraluce
        '
        Me.txtAltezzaSopraluce.AcceptsReturn = True
        resources.ApplyResources(Me.txtAltezzaSopraluce, "txtAltezzaSopraluce")
        Me.txtAltezzaSopraluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezzaSopraluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezzaSopraluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezzaSopraluce.Name = "txtAltezzaSopraluce"
        '
        'lblUMLambdaSottoluce
        '
        resources.ApplyResources(Me.lblUMLambdaSottoluce, "lblUMLambdaSottoluce")
        Me.lblUMLambdaSottoluce.BackColor = System.Drawing.Color.White
        Me.lblUMLambdaSottoluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMLambdaSottoluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUMLambdaSottoluce.Name = "lblUMLambdaSottoluce"
        '
        'chkSopraluceOpaco
        '
        resources.ApplyResources(Me.chkSopraluceOpaco, "chkSopraluceOpaco")
        Me.chkSopraluceOpaco.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkSopraluceOpaco.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSopraluceOpaco.FocusCuesEnabled = False
        Me.chkSopraluceOpaco.Name = "chkSopraluceOpaco"
        Me.chkSopraluceOpaco.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblLambdaSopraluce
        '
        resources.ApplyResources(Me.lblLambdaSopraluce, "lblLambdaSopraluce")
        Me.lblLambdaSopraluce.BackColor = System.Drawing.Color.White
        Me.lblLambdaSopraluce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLambdaSopraluce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLambdaSopraluce.Name = "lblLambdaSopraluce"
        '
        'txtLambdaSottoluce
        '
        Me.txtLambdaSottoluce.AcceptsReturn = True
        resources.ApplyResources(Me.txtLambdaSottoluce, "txtLambdaSottoluce")
        Me.txtLambdaSottoluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambdaSottoluce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLambdaSottoluce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambdaSottoluce.Name = "txtLambdaSottoluce"
        '
        'lblUMAltezzaSottoluce
        '
        resources.ApplyResources(Me.lblUMAltezzaSottoluce, "lblUMAltezzaSottoluce")
        Me.lblUMAltezzaSottoluce.BackColor = System.Drawing.Color.White
    End Sub

End Class
