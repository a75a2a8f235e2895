Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTermolog))
        '
        'btnRelazione_RAFF_Termoautonomo
        '
        Me.btnRelazione_RAFF_Termoautonomo.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_RAFF_Termoautonomo.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_RAFF_Termoautonomo.Name = "btnRelazione_RAFF_Termoautonomo"
        resources.ApplyResources(Me.btnRelazione_RAFF_Termoautonomo, "btnRelazione_RAFF_Termoautonomo")
        '
        'btnRelazione_RAFF_NOimpianto
        '
        Me.btnRelazione_RAFF_NOimpianto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_RAFF_NOimpianto.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_RAFF_NOimpianto.Name = "btnRelazione_RAFF_NOimpianto"
        resources.ApplyResources(Me.btnRelazione_RAFF_NOimpianto, "btnRelazione_RAFF_NOimpianto")
        '
        'ItemContainerV
        '
        Me.ItemContainerV.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerV.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerV.Name = "ItemContainerV"
        Me.ItemContainerV.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_VENT})
        Me.ItemContainerV.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_VENT
        '
        Me.btnRelazione_VENT.BeginGroup = True
        Me.btnRelazione_VENT.Image = My.Resources.Resources.ventilazione_24
        Me.btnRelazione_VENT.ImageTextSpacing = 3
        Me.btnRelazione_VENT.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnRelazione_VENT.Name = "btnRelazione_VENT"
        Me.btnRelazione_VENT.PaddingLeft = 10
        Me.btnRelazione_VENT.PaddingTop = 3
        Me.btnRelazione_VENT.TextAlignment = System.Drawing.StringAlignment.Far
        Me.btnRelazione_VENT.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'ItemContainerV2
        '
        Me.ItemContainerV2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerV2.FixedSize = New System.Drawing.Size(70, 0)
        Me.ItemContainerV2.ItemSpacing = 0
        Me.ItemContainerV2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerV2.Name = "ItemContainerV2"
        Me.ItemContainerV2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_VENT_SIimpianto, Me.btnRelazione_VENT_NOimpianto})
        Me.ItemContainerV2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerV2.TitleVisible = False
        '
        'btnRelazione_VENT_SIimpianto
        '
        Me.btnRelazione_VENT_SIimpianto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_VENT_SIimpianto.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_VENT_SIimpianto.Name = "btnRelazione_VENT_SIimpianto"
        resources.ApplyResources(Me.btnRelazione_VENT_SIimpianto, "btnRelazione_VENT_SIimpianto")
        '
        'btnRelazione_VENT_NOimpianto
        '
        Me.btnRelazione_VENT_NOimpianto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_VENT_NOimpianto.Checked = True
        Me.btnRelazione_VENT_NOimpianto.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_VENT_NOimpianto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnRelazione_VENT_NOimpianto.Name = "btnRelazione_VENT_NOimpianto"
        resources.ApplyResources(Me.btnRelazione_VENT_NOimpianto, "btnRelazione_VENT_NOimpianto")
        '
        'ItemContainerL
        '
        Me.ItemContainerL.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerL.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerL.Name = "ItemContainerL"
        Me.ItemContainerL.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_ILL})
        Me.ItemContainerL.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_ILL
        '
        Me.btnRelazione_ILL.BeginGroup = True
        Me.btnRelazione_ILL.Image = My.Resources.Resources.illuminazione_24
        Me.btnRelazione_ILL.ImageTextSpacing = 3
        Me.btnRelazione_ILL.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnRelazione_ILL.Name = "btnRelazione_ILL"
        Me.btnRelazione_ILL.PaddingLeft = 5
        Me.btnRelazione_ILL.PaddingTop = 3
        Me.btnRelazione_ILL.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ItemContainerL2
        '
        Me.ItemContainerL2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerL2.FixedSize = New System.Drawing.Size(70, 0)
        Me.ItemContainerL2.ItemSpacing = 0
        Me.ItemContainerL2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerL2.Name = "ItemContainerL2"
        Me.ItemContainerL2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_ILL_SIimpianto, Me.btnRelazione_ILL_NOimpianto})
        Me.ItemContainerL2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerL2.TitleVisible = False
        '
        'btnRelazione_ILL_SIimpianto
        '
        Me.btnRelazione_ILL_SIimpianto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_ILL_SIimpianto.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_ILL_SIimpianto.Name = "btnRelazione_ILL_SIimpianto"
        resources.ApplyResources(Me.btnRelazione_ILL_SIimpianto, "btnRelazione_ILL_SIimpianto")
        '
        'btnRelazione_ILL_NOimpianto
        '
        Me.btnRelazione_ILL_NOimpianto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_ILL_NOimpianto.Checked = True
        Me.btnRelazione_ILL_NOimpianto.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_ILL_NOimpianto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnRelazione_ILL_NOimpianto.Name = "btnRelazione_ILL_NOimpianto"
        resources.ApplyResources(Me.btnRelazione_ILL_NOimpianto, "btnRelazione_ILL_NOimpianto")
        '
        'ItemContainerT
        '
        Me.ItemContainerT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerT.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerT.Name = "ItemContainerT"
        Me.ItemContainerT.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_TRA})
        Me.ItemContainerT.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_TRA
        '
        Me.btnRelazione_TRA.BeginGroup = True
        Me.btnRelazione_TRA.Image = CType(resources.GetObject("btnRelazione_TRA.Image"), System.Drawing.Image)
        Me.btnRelazione_TRA.ImageTextSpacing = 3
        Me.btnRelazione_TRA.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnRelazione_TRA.Name = "btnRelazione_TRA"
        Me.btnRelazione_TRA.PaddingLeft = 5
        Me.btnRelazione_TRA.PaddingTop = 3
        Me.btnRelazione_TRA.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ItemContainerT2
        '
        Me.ItemContainerT2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerT2.FixedSize = New System.Drawing.Size(70, 0)
        Me.ItemContainerT2.ItemSpacing = 0
        Me.ItemContainerT2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerT2.Name = "ItemContainerT2"
        Me.ItemContainerT2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_TRA_SIimpianto, Me.btnRelazione_TRA_NOimpianto})
        Me.ItemContainerT2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerT2.TitleVisible = False
        '
        'btnRelazione_TRA_SIimpianto
        '
        Me.btnRelazione_TRA_SIimpianto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_TRA_SIimpianto.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_TRA_SIimpianto.Name = "btnRelazione_TRA_SIimpianto"
        resources.ApplyResources(Me.btnRelazione_TRA_SIimpianto, "btnRelazione_TRA_SIimpianto")
        '
        'btnRelazione_TRA_NOimpianto
        '
        Me.btnRelazione_TRA_NOimpianto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_TRA_NOimpianto.Checked = True
        Me.btnRelazione_TRA_NOimpianto.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_TRA_NOimpianto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnRelazione_TRA_NOimpianto.Name = "btnRelazione_TRA_NOimpianto"
        resources.ApplyResources(Me.btnRelazione_TRA_NOimpianto, "btnRelazione_TRA_NOimpianto")
        '
        'ItemContainerB
        '
        Me.ItemContainerB.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerB.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerB.Name = "ItemContainerB"
        Me.ItemContainerB.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_BACS})
        Me.ItemContainerB.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_BACS
        '
        Me.btnRelazione_BACS.BeginGroup = True
        Me.btnRelazione_BACS.Image = CType(resources.GetObject("btnRelazione_BACS.Image"), System.Drawing.Image)
        Me.btnRelazione_BACS.ImageTextSpacing = 3
        Me.btnRelazione_BACS.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnRelazione_BACS.Name = "btnRelazione_BACS"
        Me.btnRelazione_BACS.PaddingLeft = 5
        Me.btnRelazione_BACS.PaddingTop = 3
        Me.btnRelazione_BACS.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ItemContainerB2
        '
        Me.ItemContainerB2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerB2.FixedSize = New System.Drawing.Size(70, 0)
        Me.ItemContainerB2.ItemSpacing = 0
        Me.ItemContainerB2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainerB2.Name = "ItemContainerB2"
        Me.ItemContainerB2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_BACS_SI, Me.btnRelazione_BACS_NO})
        Me.ItemContainerB2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainerB2.TitleVisible = False
        '
        'btnRelazione_BACS_SI
        '
        Me.btnRelazione_BACS_SI.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_BACS_SI.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_BACS_SI.Name = "btnRelazione_BACS_SI"
        resources.ApplyResources(Me.btnRelazione_BACS_SI, "btnRelazione_BACS_SI")
        '
        'btnRelazione_BACS_NO
        '
        Me.btnRelazione_BACS_NO.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.btnRelazione_BACS_NO.Checked = True
        Me.btnRelazione_BACS_NO.CheckSignSize = New System.Drawing.Size(11, 11)
        Me.btnRelazione_BACS_NO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnRelazione_BACS_NO.Name = "btnRelazione_BACS_NO"
        resources.ApplyResources(Me.btnRelazione_BACS_NO, "btnRelazione_BACS_NO")
        '
        'RibbonBarRelazione_Comune
        '
        Me.RibbonBarRelazione_Comune.AutoOverflowEnabled = True
        Me.RibbonBarRelazione_Comune.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Comune.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Comune.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarRelazione_Comune, "RibbonBarRelazione_Comune")
        Me.RibbonBarRelazione_Comune.DragDropSupport = True
        Me.RibbonBarRelazione_Comune.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione_APESmart, Me.btnRelazione_Comune, Me.btnRelazione_WizardBonx})
        Me.RibbonBarRelazione_Comune.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarRelazione_Comune.Name = "RibbonBarRelazione_Comune"
        Me.RibbonBarRelazione_Comune.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarRelazione_Comune.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarRelazione_Comune.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnRelazione_APESmart
        '
        Me.btnRelazione_APESmart.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_APESmart.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_APESmart.Name = "btnRelazione_APESmart"
        resources.ApplyResources(Me.btnRelazione_APESmart, "btnRelazione_APESmart")
        Me.btnRelazione_APESmart.SubItemsExpandWidth = 14
        '
        'btnRelazione_Comune
        '
        Me.btnRelazione_Comune.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_Comune.Image = My.Resources.Resources.comune_24
        Me.btnRelazione_Comune.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_Comune.Name = "btnRelazione_Comune"
        Me.btnRelazione_Comune.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnRelazione_Comune, "btnRelazione_Comune")
        '
        'btnRelazione_WizardBonx
        '
        Me.btnRelazione_WizardBonx.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRelazione_WizardBonx.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRelazione_WizardBonx.Name = "btnRelazione_WizardBonx"
        Me.btnRelazione_WizardBonx.SubItemsExpandWidth = 14
        Me.btnRelazione_WizardBonx.Visible = False
        '
        'RibbonPanelInvolucro
        '
        Me.RibbonPanelInvolucro.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelInvolucro.Controls.Add(Me.RibbonBarInvolucro_OmbreGrafiche)
        Me.RibbonPanelInvolucro.Controls.Add(Me.RibbonBarInvolucro_Last)
        Me.RibbonPanelInvolucro.Controls.Add(Me.RibbonBarInvolucro_Analisi)
        Me.RibbonPanelInvolucro.Controls.Add(Me.RibbonBarInvolucro_Aggetti)
        Me.RibbonPanelInvolucro.Controls.Add(Me.RibbonBarInvolucro_3D)
        Me.RibbonPanelInvolucro.Controls.Add(Me.RibbonBarInvolucro_ElementiEdificio)
        Me.RibbonPanelInvolucro.Controls.Add(Me.RibbonBarInvolucro_Tabella)
        Me.RibbonPanelInvolucro.Controls.Add(Me.RibbonBarInvolucro_Immissione)
        resources.ApplyResources(Me.RibbonPanelInvolucro, "RibbonPanelInvolucro")
        Me.RibbonPanelInvolucro.Name = "RibbonPanelInvolucro"
        Me.RibbonPanelInvolucro.StretchLastRibbonBar = True
        Me.RibbonPanelInvolucro.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelInvolucro.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelInvolucro.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarInvolucro_OmbreGrafiche
        '
        Me.RibbonBarInvolucro_OmbreGrafiche.AutoOverflowEnabled = True
        Me.RibbonBarInvolucro_OmbreGrafiche.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_OmbreGrafiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_OmbreGrafiche.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarInvolucro_OmbreGrafiche, "RibbonBarInvolucro_OmbreGrafiche")
        Me.RibbonBarInvolucro_OmbreGrafiche.DragDropSupport = True
        Me.RibbonBarInvolucro_OmbreGrafiche.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_Disegna_Aggetti, Me.btnInvolucro_Disegna_Ostacoli, Me.btnInvolucro_Disegna_Altro})
        Me.RibbonBarInvolucro_OmbreGrafiche.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarInvolucro_OmbreGrafiche.Name = "RibbonBarInvolucro_OmbreGrafiche"
        Me.RibbonBarInvolucro_OmbreGrafiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarInvolucro_OmbreGrafiche.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_OmbreGrafiche.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnInvolucro_Disegna_Aggetti
        '
        Me.btnInvolucro_Disegna_Aggetti.AutoExpandOnClick = True
        Me.btnInvolucro_Disegna_Aggetti.Name = "btnInvolucro_Disegna_Aggetti"
        Me.btnInvolucro_Disegna_Aggetti.ShowSubItems = False
        Me.btnInvolucro_Disegna_Aggetti.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_AggettoV, Me.btnInvolucro_AggettoO, Me.btnInvolucro_AggettoI})
        Me.btnInvolucro_Disegna_Aggetti.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Aggetti, "btnInvolucro_Disegna_Aggetti")
        '
        'btnInvolucro_AggettoV
        '
        Me.btnInvolucro_AggettoV.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_AggettoV.Name = "btnInvolucro_AggettoV"
        resources.ApplyResources(Me.btnInvolucro_AggettoV, "btnInvolucro_AggettoV")
        '
        'btnInvolucro_AggettoO
        '
        Me.btnInvolucro_AggettoO.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_AggettoO.Name = "btnInvolucro_AggettoO"
        resources.ApplyResources(Me.btnInvolucro_AggettoO, "btnInvolucro_AggettoO")
        '
        'btnInvolucro_AggettoI
        '
        Me.btnInvolucro_AggettoI.Name = "btnInvolucro_AggettoI"
        resources.ApplyResources(Me.btnInvolucro_AggettoI, "btnInvolucro_AggettoI")
        '
        'btnInvolucro_Disegna_Ostacoli
        '
        Me.btnInvolucro_Disegna_Ostacoli.AutoExpandOnClick = True
        Me.btnInvolucro_Disegna_Ostacoli.Name = "btnInvolucro_Disegna_Ostacoli"
        Me.btnInvolucro_Disegna_Ostacoli.ShowSubItems = False
        Me.btnInvolucro_Disegna_Ostacoli.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_OstacoloV, Me.btnInvolucro_Disegna_OstacoloAlbero})
        Me.btnInvolucro_Disegna_Ostacoli.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Ostacoli, "btnInvolucro_Disegna_Ostacoli")
        '
        'btnInvolucro_OstacoloV
        '
        Me.btnInvolucro_OstacoloV.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_OstacoloV.Name = "btnInvolucro_OstacoloV"
        resources.ApplyResources(Me.btnInvolucro_OstacoloV, "btnInvolucro_OstacoloV")
        '
        'btnInvolucro_Disegna_OstacoloAlbero
        '
        Me.btnInvolucro_Disegna_OstacoloAlbero.Name = "btnInvolucro_Disegna_OstacoloAlbero"
        resources.ApplyResources(Me.btnInvolucro_Disegna_OstacoloAlbero, "btnInvolucro_Disegna_OstacoloAlbero")
        '
        'btnInvolucro_Disegna_Altro
        '
        Me.btnInvolucro_Disegna_Altro.AutoExpandOnClick = True
        Me.btnInvolucro_Disegna_Altro.Name = "btnInvolucro_Disegna_Altro"
        Me.btnInvolucro_Disegna_Altro.ShowSubItems = False
        Me.btnInvolucro_Disegna_Altro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_Disegna_Altro_Parapetti, Me.btnInvolucro_Disegna_Altro_Pilastro, Me.btnInvolucro_Disegna_Altro_Colonnina})
        Me.btnInvolucro_Disegna_Altro.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Altro, "btnInvolucro_Disegna_Altro")
        '
        'btnInvolucro_Disegna_Altro_Parapetti
        '
        Me.btnInvolucro_Disegna_Altro_Parapetti.Name = "btnInvolucro_Disegna_Altro_Parapetti"
        resources.ApplyResources(Me.btnInvolucro_Disegna_Altro_Parapetti, "btnInvolucro_Disegna_Altro_Parapetti")
        '
        'btnInvolucro_Disegna_Altro_Pilastro
        '
        Me.btnInvolucro_Disegna_Altro_Pilastro.Name = "btnInvolucro_Disegna_Altro_Pilastro"
        resources.ApplyResources(Me.btnInvolucro_Disegna_Altro_Pilastro, "btnInvolucro_Disegna_Altro_Pilastro")
        '
        'btnInvolucro_Disegna_Altro_Colonnina
        '
        Me.btnInvolucro_Disegna_Altro_Colonnina.Name = "btnInvolucro_Disegna_Altro_Colonnina"
        resources.ApplyResources(Me.btnInvolucro_Disegna_Altro_Colonnina, "btnInvolucro_Disegna_Altro_Colonnina")
        '
        'RibbonBarInvolucro_Last
        '
        Me.RibbonBarInvolucro_Last.AutoOverflowEnabled = True
        Me.RibbonBarInvolucro_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarInvolucro_Last, "RibbonBarInvolucro_Last")
        Me.RibbonBarInvolucro_Last.DragDropSupport = True
        Me.RibbonBarInvolucro_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarInvolucro_Last.Name = "RibbonBarInvolucro_Last"
        Me.RibbonBarInvolucro_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarInvolucro_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarInvolucro_Analisi
        '
        Me.RibbonBarInvolucro_Analisi.AutoOverflowEnabled = True
        Me.RibbonBarInvolucro_Analisi.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Analisi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Analisi.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarInvolucro_Analisi, "RibbonBarInvolucro_Analisi")
        Me.RibbonBarInvolucro_Analisi.DragDropSupport = True
        Me.RibbonBarInvolucro_Analisi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_tabellareGrafico, Me.btnInvolucro_Analizza, Me.btnInvolucro_Disegno_Ostacolo, Me.btnCalcolo_Involucro_Involucro, Me.btnInvolucro_StampaEsporta})
        Me.RibbonBarInvolucro_Analisi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarInvolucro_Analisi.Name = "RibbonBarInvolucro_Analisi"
        Me.RibbonBarInvolucro_Analisi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarInvolucro_Analisi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Analisi.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnInvolucro_tabellareGrafico
        '
        Me.btnInvolucro_tabellareGrafico.Name = "btnInvolucro_tabellareGrafico"
        Me.btnInvolucro_tabellareGrafico.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_tabellareGrafico, "btnInvolucro_tabellareGrafico")
        '
        'btnInvolucro_Analizza
        '
        Me.btnInvolucro_Analizza.BeginGroup = True
        Me.btnInvolucro_Analizza.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_Analizza.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Analizza.Name = "btnInvolucro_Analizza"
        Me.btnInvolucro_Analizza.ShowSubItems = False
        Me.btnInvolucro_Analizza.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Analizza, "btnInvolucro_Analizza")
        '
        'btnInvolucro_Disegno_Ostacolo
        '
        Me.btnInvolucro_Disegno_Ostacolo.AutoExpandOnClick = True
        Me.btnInvolucro_Disegno_Ostacolo.BeginGroup = True
        Me.btnInvolucro_Disegno_Ostacolo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_Disegno_Ostacolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Disegno_Ostacolo.Name = "btnInvolucro_Disegno_Ostacolo"
        Me.btnInvolucro_Disegno_Ostacolo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_CalcolaOmbre, Me.btnInvolucro_EliminaOmbre})
        Me.btnInvolucro_Disegno_Ostacolo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegno_Ostacolo, "btnInvolucro_Disegno_Ostacolo")
        '
        'btnInvolucro_CalcolaOmbre
        '
        Me.btnInvolucro_CalcolaOmbre.BeginGroup = True
        Me.btnInvolucro_CalcolaOmbre.Name = "btnInvolucro_CalcolaOmbre"
        resources.ApplyResources(Me.btnInvolucro_CalcolaOmbre, "btnInvolucro_CalcolaOmbre")
        '
        'btnInvolucro_EliminaOmbre
        '
        Me.btnInvolucro_EliminaOmbre.Name = "btnInvolucro_EliminaOmbre"
        resources.ApplyResources(Me.btnInvolucro_EliminaOmbre, "btnInvolucro_EliminaOmbre")
        '
        'btnCalcolo_Involucro_Involucro
        '
        Me.btnCalcolo_Involucro_Involucro.AutoExpandOnClick = True
        Me.btnCalcolo_Involucro_Involucro.BeginGroup = True
        Me.btnCalcolo_Involucro_Involucro.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Involucro_Involucro.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Involucro_Involucro.Name = "btnCalcolo_Involucro_Involucro"
        Me.btnCalcolo_Involucro_Involucro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_CalcoloScambiTermici, Me.btnInvolucro_CalcoloCaricoInvernale, Me.btnInvolucro_CalcoloCaricoEstivo, Me.btnInvolucro_CalcoloOpzioniCaricoEstivo, Me.btnInvolucro_Calcolo_HPrimoT, Me.btnInvolucro_Calcolo_U, Me.btnInvolucro_Calcolo_FLDm, Me.btnInvolucro_Calcolo_Sdisp, Me.btnInvolucro_Calcolo_AssPonti})
        Me.btnCalcolo_Involucro_Involucro.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Involucro_Involucro, "btnCalcolo_Involucro_Involucro")
        '
        'btnInvolucro_CalcoloScambiTermici
        '
        Me.btnInvolucro_CalcoloScambiTermici.Name = "btnInvolucro_CalcoloScambiTermici"
        resources.ApplyResources(Me.btnInvolucro_CalcoloScambiTermici, "btnInvolucro_CalcoloScambiTermici")
        '
        'btnInvolucro_CalcoloCaricoInvernale
        '
        Me.btnInvolucro_CalcoloCaricoInvernale.Name = "btnInvolucro_CalcoloCaricoInvernale"
        resources.ApplyResources(Me.btnInvolucro_CalcoloCaricoInvernale, "btnInvolucro_CalcoloCaricoInvernale")
        '
        'btnInvolucro_CalcoloCaricoEstivo
        '
        Me.btnInvolucro_CalcoloCaricoEstivo.BeginGroup = True
        Me.btnInvolucro_CalcoloCaricoEstivo.Name = "btnInvolucro_CalcoloCaricoEstivo"
        resources.ApplyResources(Me.btnInvolucro_CalcoloCaricoEstivo, "btnInvolucro_CalcoloCaricoEstivo")
        '
        'btnInvolucro_CalcoloOpzioniCaricoEstivo
        '
        Me.btnInvolucro_CalcoloOpzioniCaricoEstivo.Name = "btnInvolucro_CalcoloOpzioniCaricoEstivo"
        resources.ApplyResources(Me.btnInvolucro_CalcoloOpzioniCaricoEstivo, "btnInvolucro_CalcoloOpzioniCaricoEstivo")
        '
        'btnInvolucro_Calcolo_HPrimoT
        '
        Me.btnInvolucro_Calcolo_HPrimoT.BeginGroup = True
        Me.btnInvolucro_Calcolo_HPrimoT.Name = "btnInvolucro_Calcolo_HPrimoT"
        resources.ApplyResources(Me.btnInvolucro_Calcolo_HPrimoT, "btnInvolucro_Calcolo_HPrimoT")
        '
        'btnInvolucro_Calcolo_U
        '
        Me.btnInvolucro_Calcolo_U.Name = "btnInvolucro_Calcolo_U"
        resources.ApplyResources(Me.btnInvolucro_Calcolo_U, "btnInvolucro_Calcolo_U")
        '
        'btnInvolucro_Calcolo_FLDm
        '
        Me.btnInvolucro_Calcolo_FLDm.Name = "btnInvolucro_Calcolo_FLDm"
        resources.ApplyResources(Me.btnInvolucro_Calcolo_FLDm, "btnInvolucro_Calcolo_FLDm")
        '
        'btnInvolucro_Calcolo_Sdisp
        '
        Me.btnInvolucro_Calcolo_Sdisp.Name = "btnInvolucro_Calcolo_Sdisp"
        resources.ApplyResources(Me.btnInvolucro_Calcolo_Sdisp, "btnInvolucro_Calcolo_Sdisp")
        '
        'btnInvolucro_Calcolo_AssPonti
        '
        Me.btnInvolucro_Calcolo_AssPonti.Name = "btnInvolucro_Calcolo_AssPonti"
        resources.ApplyResources(Me.btnInvolucro_Calcolo_AssPonti, "btnInvolucro_Calcolo_AssPonti")
        '
        'btnInvolucro_StampaEsporta
        '
        Me.btnInvolucro_StampaEsporta.AutoExpandOnClick = True
        Me.btnInvolucro_StampaEsporta.BeginGroup = True
        Me.btnInvolucro_StampaEsporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_StampaEsporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_StampaEsporta.Name = "btnInvolucro_StampaEsporta"
        Me.btnInvolucro_StampaEsporta.ShowSubItems = False
        Me.btnInvolucro_StampaEsporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_StampaEsporta, "btnInvolucro_StampaEsporta")
        '
        'RibbonBarInvolucro_Aggetti
        '
        Me.RibbonBarInvolucro_Aggetti.AutoOverflowEnabled = True
        Me.RibbonBarInvolucro_Aggetti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Aggetti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Aggetti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarInvolucro_Aggetti, "RibbonBarInvolucro_Aggetti")
        Me.RibbonBarInvolucro_Aggetti.DragDropSupport = True
        Me.RibbonBarInvolucro_Aggetti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnAggetti_Nuovo, Me.ItemContainer50})
        Me.RibbonBarInvolucro_Aggetti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarInvolucro_Aggetti.Name = "RibbonBarInvolucro_Aggetti"
        Me.RibbonBarInvolucro_Aggetti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarInvolucro_Aggetti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Aggetti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnAggetti_Nuovo
        '
        Me.btnAggetti_Nuovo.AutoExpandOnClick = True
        Me.btnAggetti_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnAggetti_Nuovo.Name = "btnAggetti_Nuovo"
        Me.btnAggetti_Nuovo.ShowSubItems = False
        Me.btnAggetti_Nuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnAggetti_NuovaOstruzione, Me.btnAggetti_NuovoOrizzontale, Me.btnAggetti_NuovoVerticale})
        Me.btnAggetti_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnAggetti_Nuovo, "btnAggetti_Nuovo")
        '
        'btnAggetti_NuovaOstruzione
        '
        Me.btnAggetti_NuovaOstruzione.Name = "btnAggetti_NuovaOstruzione"
        resources.ApplyResources(Me.btnAggetti_NuovaOstruzione, "btnAggetti_NuovaOstruzione")
        '
        'btnAggetti_NuovoOrizzontale
        '
        Me.btnAggetti_NuovoOrizzontale.Name = "btnAggetti_NuovoOrizzontale"
        resources.ApplyResources(Me.btnAggetti_NuovoOrizzontale, "btnAggetti_NuovoOrizzontale")
        '
        'btnAggetti_NuovoVerticale
        '
        Me.btnAggetti_NuovoVerticale.Name = "btnAggetti_NuovoVerticale"
        resources.ApplyResources(Me.btnAggetti_NuovoVerticale, "btnAggetti_NuovoVerticale")
        '
        'ItemContainer50
        '
        Me.ItemContainer50.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer50.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
        Me.ItemContainer50.BackgroundStyle.BorderLeftWidth = 1
        Me.ItemContainer50.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer50.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer50.Name = "ItemContainer50"
        Me.ItemContainer50.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnAggetto_Modifica, Me.btnAggetto_Elimina})
        Me.ItemContainer50.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnAggetto_Modifica
        '
        Me.btnAggetto_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAggetto_Modifica.Name = "btnAggetto_Modifica"
        Me.btnAggetto_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnAggetto_Modifica, "btnAggetto_Modifica")
        '
        'btnAggetto_Elimina
        '
        Me.btnAggetto_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAggetto_Elimina.Name = "btnAggetto_Elimina"
        Me.btnAggetto_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnAggetto_Elimina, "btnAggetto_Elimina")
        '
        'RibbonBarInvolucro_3D
        '
        Me.RibbonBarInvolucro_3D.AutoOverflowEnabled = True
        Me.RibbonBarInvolucro_3D.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_3D.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_3D.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarInvolucro_3D, "RibbonBarInvolucro_3D")
        Me.RibbonBarInvolucro_3D.DragDropSupport = True
        Me.RibbonBarInvolucro_3D.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_Zoom_Tutto, Me.btnInvolucro_3D2D, Me.btnInvolucro_3D})
        Me.RibbonBarInvolucro_3D.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarInvolucro_3D.Name = "RibbonBarInvolucro_3D"
        Me.RibbonBarInvolucro_3D.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarInvolucro_3D.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_3D.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnInvolucro_Zoom_Tutto
        '
        Me.btnInvolucro_Zoom_Tutto.BeginGroup = True
        Me.btnInvolucro_Zoom_Tutto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_Zoom_Tutto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Zoom_Tutto.Name = "btnInvolucro_Zoom_Tutto"
        resources.ApplyResources(Me.btnInvolucro_Zoom_Tutto, "btnInvolucro_Zoom_Tutto")
        Me.btnInvolucro_Zoom_Tutto.SubItemsExpandWidth = 14
        '
        'btnInvolucro_3D2D
        '
        Me.btnInvolucro_3D2D.AutoCheckOnClick = True
        Me.btnInvolucro_3D2D.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_3D2D.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_3D2D.Name = "btnInvolucro_3D2D"
        Me.btnInvolucro_3D2D.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_3D2D, "btnInvolucro_3D2D")
        '
        'btnInvolucro_3D
        '
        Me.btnInvolucro_3D.AutoExpandOnClick = True
        Me.btnInvolucro_3D.Enabled = False
        Me.btnInvolucro_3D.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_3D.Name = "btnInvolucro_3D"
        resources.ApplyResources(Me.btnInvolucro_3D, "btnInvolucro_3D")
        Me.btnInvolucro_3D.ShowSubItems = False
        Me.btnInvolucro_3D.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_3D_Tutto, Me.btnInvolucro_3D_IFC, Me.btnInvolucro_3D_Copertura, Me.btnInvolucro_3D_Copertura_e_Locali, Me.btnInvolucro_3D_SoloPianoCorrente, Me.btnInvolucro_3D_2D, Me.btnInvolucro_3D_SalvaImg, Me.btnInvolucro_3D_EliminaImg, Me.btnInvolucro_3D_img_1, Me.btnInvolucro_3D_img_2, Me.btnInvolucro_3D_img_3, Me.btnInvolucro_3D_img_4})
        Me.btnInvolucro_3D.SubItemsExpandWidth = 14
        '
        'btnInvolucro_3D_Tutto
        '
        Me.btnInvolucro_3D_Tutto.Name = "btnInvolucro_3D_Tutto"
        resources.ApplyResources(Me.btnInvolucro_3D_Tutto, "btnInvolucro_3D_Tutto")
        '
        'btnInvolucro_3D_IFC
        '
        Me.btnInvolucro_3D_IFC.Name = "btnInvolucro_3D_IFC"
        resources.ApplyResources(Me.btnInvolucro_3D_IFC, "btnInvolucro_3D_IFC")
        '
        'btnInvolucro_3D_Copertura
        '
        Me.btnInvolucro_3D_Copertura.Name = "btnInvolucro_3D_Copertura"
        resources.ApplyResources(Me.btnInvolucro_3D_Copertura, "btnInvolucro_3D_Copertura")
        '
        'btnInvolucro_3D_Copertura_e_Locali
        '
        Me.btnInvolucro_3D_Copertura_e_Locali.Name = "btnInvolucro_3D_Copertura_e_Locali"
        resources.ApplyResources(Me.btnInvolucro_3D_Copertura_e_Locali, "btnInvolucro_3D_Copertura_e_Locali")
        '
        'btnInvolucro_3D_SoloPianoCorrente
        '
        Me.btnInvolucro_3D_SoloPianoCorrente.BeginGroup = True
        Me.btnInvolucro_3D_SoloPianoCorrente.Name = "btnInvolucro_3D_SoloPianoCorrente"
        resources.ApplyResources(Me.btnInvolucro_3D_SoloPianoCorrente, "btnInvolucro_3D_SoloPianoCorrente")
        '
        'btnInvolucro_3D_2D
        '
        Me.btnInvolucro_3D_2D.BeginGroup = True
        Me.btnInvolucro_3D_2D.Name = "btnInvolucro_3D_2D"
        resources.ApplyResources(Me.btnInvolucro_3D_2D, "btnInvolucro_3D_2D")
        '
        'btnInvolucro_3D_SalvaImg
        '
        Me.btnInvolucro_3D_SalvaImg.BeginGroup = True
        Me.btnInvolucro_3D_SalvaImg.Name = "btnInvolucro_3D_SalvaImg"
        resources.ApplyResources(Me.btnInvolucro_3D_SalvaImg, "btnInvolucro_3D_SalvaImg")
        '
        'btnInvolucro_3D_EliminaImg
        '
        Me.btnInvolucro_3D_EliminaImg.Name = "btnInvolucro_3D_EliminaImg"
        resources.ApplyResources(Me.btnInvolucro_3D_EliminaImg, "btnInvolucro_3D_EliminaImg")
        '
        'btnInvolucro_3D_img_1
        '
        Me.btnInvolucro_3D_img_1.Name = "btnInvolucro_3D_img_1"
        resources.ApplyResources(Me.btnInvolucro_3D_img_1, "btnInvolucro_3D_img_1")
        Me.btnInvolucro_3D_img_1.Visible = False
        '
        'btnInvolucro_3D_img_2
        '
        Me.btnInvolucro_3D_img_2.Name = "btnInvolucro_3D_img_2"
        resources.ApplyResources(Me.btnInvolucro_3D_img_2, "btnInvolucro_3D_img_2")
        Me.btnInvolucro_3D_img_2.Visible = False
        '
        'btnInvolucro_3D_img_3
        '
        Me.btnInvolucro_3D_img_3.Name = "btnInvolucro_3D_img_3"
        resources.ApplyResources(Me.btnInvolucro_3D_img_3, "btnInvolucro_3D_img_3")
        Me.btnInvolucro_3D_img_3.Visible = False
        '
        'btnInvolucro_3D_img_4
        '
        Me.btnInvolucro_3D_img_4.Name = "btnInvolucro_3D_img_4"
        resources.ApplyResources(Me.btnInvolucro_3D_img_4, "btnInvolucro_3D_img_4")
        Me.btnInvolucro_3D_img_4.Visible = False
        '
        'RibbonBarInvolucro_ElementiEdificio
        '
        Me.RibbonBarInvolucro_ElementiEdificio.AutoOverflowEnabled = True
        Me.RibbonBarInvolucro_ElementiEdificio.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_ElementiEdificio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_ElementiEdificio.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarInvolucro_ElementiEdificio, "RibbonBarInvolucro_ElementiEdificio")
        Me.RibbonBarInvolucro_ElementiEdificio.DragDropSupport = True
        Me.RibbonBarInvolucro_ElementiEdificio.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_Seleziona, Me.btnInvolucro_Modifica, Me.btnInvolucro_Cancella, Me.btnInvolucro_Snap, Me.btnInvolucro_Disegna_Muro, Me.btnInvolucro_Disegna_Finestra, Me.btnInvolucro_Disegna_Pavimento, Me.btnInvolucro_Disegna_Soffitto, Me.btnInvolucro_Disegna_Copertura, Me.btnInvolucro_Disegna_Porta, Me.btnInvolucro_Disegna_MuroVetrato, Me.btnInvolucro_Disegna_PonteH, Me.btnInvolucro_Disegna_CoperturaVetrata, Me.btnInvolucro_Disegna_FinestraSUP, Me.btnInvolucro_Disegna__Tramezzo, Me.btnInvolucro_Disegna_Wizard_Ponti, Me.btnInvolucro_Disegna_PonteV, Me.btnInvolucro_Disegna_Pannello, Me.btnInvolucro_LocaliAmbienti, Me.btnInvolucro_SpezzaMuro, Me.btnInvolucro_Disegna_UnaSonda})
        Me.RibbonBarInvolucro_ElementiEdificio.ItemSpacing = 8
        Me.RibbonBarInvolucro_ElementiEdificio.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarInvolucro_ElementiEdificio.MaximumOverflowTextLength = 60
        Me.RibbonBarInvolucro_ElementiEdificio.Name = "RibbonBarInvolucro_ElementiEdificio"
        Me.RibbonBarInvolucro_ElementiEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarInvolucro_ElementiEdificio.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_ElementiEdificio.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnInvolucro_Seleziona
        '
        Me.btnInvolucro_Seleziona.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Seleziona.Name = "btnInvolucro_Seleziona"
        Me.btnInvolucro_Seleziona.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Seleziona, "btnInvolucro_Seleziona")
        '
        'btnInvolucro_Modifica
        '
        Me.btnInvolucro_Modifica.Name = "btnInvolucro_Modifica"
        Me.btnInvolucro_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Modifica, "btnInvolucro_Modifica")
        '
        'btnInvolucro_Cancella
        '
        Me.btnInvolucro_Cancella.Name = "btnInvolucro_Cancella"
        Me.btnInvolucro_Cancella.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Cancella, "btnInvolucro_Cancella")
        '
        'btnInvolucro_Snap
        '
        Me.btnInvolucro_Snap.Name = "btnInvolucro_Snap"
        Me.btnInvolucro_Snap.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Snap, "btnInvolucro_Snap")
        '
        'btnInvolucro_Disegna_Muro
        '
        Me.btnInvolucro_Disegna_Muro.Name = "btnInvolucro_Disegna_Muro"
        Me.btnInvolucro_Disegna_Muro.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Muro, "btnInvolucro_Disegna_Muro")
        '
        'btnInvolucro_Disegna_Finestra
        '
        Me.btnInvolucro_Disegna_Finestra.Name = "btnInvolucro_Disegna_Finestra"
        Me.btnInvolucro_Disegna_Finestra.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Finestra, "btnInvolucro_Disegna_Finestra")
        '
        'btnInvolucro_Disegna_Pavimento
        '
        Me.btnInvolucro_Disegna_Pavimento.Name = "btnInvolucro_Disegna_Pavimento"
        Me.btnInvolucro_Disegna_Pavimento.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Pavimento, "btnInvolucro_Disegna_Pavimento")
        '
        'btnInvolucro_Disegna_Soffitto
        '
        Me.btnInvolucro_Disegna_Soffitto.Name = "btnInvolucro_Disegna_Soffitto"
        Me.btnInvolucro_Disegna_Soffitto.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Soffitto, "btnInvolucro_Disegna_Soffitto")
        '
        'btnInvolucro_Disegna_Copertura
        '
        Me.btnInvolucro_Disegna_Copertura.Name = "btnInvolucro_Disegna_Copertura"
        Me.btnInvolucro_Disegna_Copertura.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Copertura, "btnInvolucro_Disegna_Copertura")
        '
        'btnInvolucro_Disegna_Porta
        '
        Me.btnInvolucro_Disegna_Porta.Name = "btnInvolucro_Disegna_Porta"
        Me.btnInvolucro_Disegna_Porta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Porta, "btnInvolucro_Disegna_Porta")
        '
        'btnInvolucro_Disegna_MuroVetrato
        '
        Me.btnInvolucro_Disegna_MuroVetrato.Name = "btnInvolucro_Disegna_MuroVetrato"
        resources.ApplyResources(Me.btnInvolucro_Disegna_MuroVetrato, "btnInvolucro_Disegna_MuroVetrato")
        '
        'btnInvolucro_Disegna_PonteH
        '
        Me.btnInvolucro_Disegna_PonteH.Name = "btnInvolucro_Disegna_PonteH"
        Me.btnInvolucro_Disegna_PonteH.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_PonteH, "btnInvolucro_Disegna_PonteH")
        '
        'btnInvolucro_Disegna_CoperturaVetrata
        '
        Me.btnInvolucro_Disegna_CoperturaVetrata.Name = "btnInvolucro_Disegna_CoperturaVetrata"
        resources.ApplyResources(Me.btnInvolucro_Disegna_CoperturaVetrata, "btnInvolucro_Disegna_CoperturaVetrata")
        Me.btnInvolucro_Disegna_CoperturaVetrata.Visible = False
        '
        'btnInvolucro_Disegna_FinestraSUP
        '
        Me.btnInvolucro_Disegna_FinestraSUP.Name = "btnInvolucro_Disegna_FinestraSUP"
        Me.btnInvolucro_Disegna_FinestraSUP.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_FinestraSUP, "btnInvolucro_Disegna_FinestraSUP")
        '
        'btnInvolucro_Disegna__Tramezzo
        '
        Me.btnInvolucro_Disegna__Tramezzo.Name = "btnInvolucro_Disegna__Tramezzo"
        Me.btnInvolucro_Disegna__Tramezzo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna__Tramezzo, "btnInvolucro_Disegna__Tramezzo")
        '
        'btnInvolucro_Disegna_Wizard_Ponti
        '
        Me.btnInvolucro_Disegna_Wizard_Ponti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Disegna_Wizard_Ponti.Name = "btnInvolucro_Disegna_Wizard_Ponti"
        Me.btnInvolucro_Disegna_Wizard_Ponti.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Wizard_Ponti, "btnInvolucro_Disegna_Wizard_Ponti")
        Me.btnInvolucro_Disegna_Wizard_Ponti.Visible = False
        '
        'btnInvolucro_Disegna_PonteV
        '
        Me.btnInvolucro_Disegna_PonteV.Name = "btnInvolucro_Disegna_PonteV"
        Me.btnInvolucro_Disegna_PonteV.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_PonteV, "btnInvolucro_Disegna_PonteV")
        Me.btnInvolucro_Disegna_PonteV.Visible = False
        '
        'btnInvolucro_Disegna_Pannello
        '
        Me.btnInvolucro_Disegna_Pannello.AutoExpandOnClick = True
        Me.btnInvolucro_Disegna_Pannello.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Disegna_Pannello.Name = "btnInvolucro_Disegna_Pannello"
        Me.btnInvolucro_Disegna_Pannello.ShowSubItems = False
        Me.btnInvolucro_Disegna_Pannello.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_Disegna_FotoV, Me.btnInvolucro_Disegna_Term})
        Me.btnInvolucro_Disegna_Pannello.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Pannello, "btnInvolucro_Disegna_Pannello")
        '
        'btnInvolucro_Disegna_FotoV
        '
        Me.btnInvolucro_Disegna_FotoV.Name = "btnInvolucro_Disegna_FotoV"
        Me.btnInvolucro_Disegna_FotoV.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_FotoV, "btnInvolucro_Disegna_FotoV")
        '
        'btnInvolucro_Disegna_Term
        '
        Me.btnInvolucro_Disegna_Term.Name = "btnInvolucro_Disegna_Term"
        Me.btnInvolucro_Disegna_Term.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Term, "btnInvolucro_Disegna_Term")
        '
        'btnInvolucro_LocaliAmbienti
        '
        Me.btnInvolucro_LocaliAmbienti.AutoExpandOnClick = True
        Me.btnInvolucro_LocaliAmbienti.BeginGroup = True
        Me.btnInvolucro_LocaliAmbienti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_LocaliAmbienti.Name = "btnInvolucro_LocaliAmbienti"
        Me.btnInvolucro_LocaliAmbienti.ShowSubItems = False
        Me.btnInvolucro_LocaliAmbienti.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblbtnInvolucroLocali, Me.btnInvolucro_Disegno_FromPuntoToLocale, Me.btnInvolucro_Disegno_FromPuntiToLocale, Me.btnInvolucro_Disegna_Locale, Me.btnInvolucro_Disegno_FromDXFToLocale, Me.lblbtninvolucroZNR, Me.btnInvolucro_Disegno_FromPuntoToZNR, Me.btnInvolucro_Disegno_FromPuntiToZNR, Me.btnInvolucro_Disegna_ZonaNon, Me.btnInvolucro_Disegno_FromDXFToZNR})
        Me.btnInvolucro_LocaliAmbienti.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_LocaliAmbienti, "btnInvolucro_LocaliAmbienti")
        '
        'lblbtnInvolucroLocali
        '
        Me.lblbtnInvolucroLocali.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbtnInvolucroLocali.Name = "lblbtnInvolucroLocali"
        resources.ApplyResources(Me.lblbtnInvolucroLocali, "lblbtnInvolucroLocali")
        '
        'btnInvolucro_Disegno_FromPuntoToLocale
        '
        Me.btnInvolucro_Disegno_FromPuntoToLocale.Name = "btnInvolucro_Disegno_FromPuntoToLocale"
        Me.btnInvolucro_Disegno_FromPuntoToLocale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegno_FromPuntoToLocale, "btnInvolucro_Disegno_FromPuntoToLocale")
        '
        'btnInvolucro_Disegno_FromPuntiToLocale
        '
        Me.btnInvolucro_Disegno_FromPuntiToLocale.Name = "btnInvolucro_Disegno_FromPuntiToLocale"
        resources.ApplyResources(Me.btnInvolucro_Disegno_FromPuntiToLocale, "btnInvolucro_Disegno_FromPuntiToLocale")
        '
        'btnInvolucro_Disegna_Locale
        '
        Me.btnInvolucro_Disegna_Locale.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_Disegna_Locale.Name = "btnInvolucro_Disegna_Locale"
        Me.btnInvolucro_Disegna_Locale.PopupSide = DevComponents.DotNetBar.ePopupSide.Bottom
        Me.btnInvolucro_Disegna_Locale.ShowSubItems = False
        Me.btnInvolucro_Disegna_Locale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_Locale, "btnInvolucro_Disegna_Locale")
        '
        'btnInvolucro_Disegno_FromDXFToLocale
        '
        Me.btnInvolucro_Disegno_FromDXFToLocale.Name = "btnInvolucro_Disegno_FromDXFToLocale"
        Me.btnInvolucro_Disegno_FromDXFToLocale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegno_FromDXFToLocale, "btnInvolucro_Disegno_FromDXFToLocale")
        '
        'lblbtninvolucroZNR
        '
        Me.lblbtninvolucroZNR.BeginGroup = True
        Me.lblbtninvolucroZNR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbtninvolucroZNR.Name = "lblbtninvolucroZNR"
        resources.ApplyResources(Me.lblbtninvolucroZNR, "lblbtninvolucroZNR")
        '
        'btnInvolucro_Disegno_FromPuntoToZNR
        '
        Me.btnInvolucro_Disegno_FromPuntoToZNR.Name = "btnInvolucro_Disegno_FromPuntoToZNR"
        resources.ApplyResources(Me.btnInvolucro_Disegno_FromPuntoToZNR, "btnInvolucro_Disegno_FromPuntoToZNR")
        '
        'btnInvolucro_Disegno_FromPuntiToZNR
        '
        Me.btnInvolucro_Disegno_FromPuntiToZNR.Name = "btnInvolucro_Disegno_FromPuntiToZNR"
        resources.ApplyResources(Me.btnInvolucro_Disegno_FromPuntiToZNR, "btnInvolucro_Disegno_FromPuntiToZNR")
        '
        'btnInvolucro_Disegna_ZonaNon
        '
        Me.btnInvolucro_Disegna_ZonaNon.Name = "btnInvolucro_Disegna_ZonaNon"
        Me.btnInvolucro_Disegna_ZonaNon.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_ZonaNon, "btnInvolucro_Disegna_ZonaNon")
        '
        'btnInvolucro_Disegno_FromDXFToZNR
        '
        Me.btnInvolucro_Disegno_FromDXFToZNR.Name = "btnInvolucro_Disegno_FromDXFToZNR"
        resources.ApplyResources(Me.btnInvolucro_Disegno_FromDXFToZNR, "btnInvolucro_Disegno_FromDXFToZNR")
        '
        'btnInvolucro_SpezzaMuro
        '
        Me.btnInvolucro_SpezzaMuro.BeginGroup = True
        Me.btnInvolucro_SpezzaMuro.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_SpezzaMuro.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_SpezzaMuro.Name = "btnInvolucro_SpezzaMuro"
        Me.btnInvolucro_SpezzaMuro.ShowSubItems = False
        Me.btnInvolucro_SpezzaMuro.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_SpezzaMuro, "btnInvolucro_SpezzaMuro")
        '
        'btnInvolucro_Disegna_UnaSonda
        '
        Me.btnInvolucro_Disegna_UnaSonda.Name = "btnInvolucro_Disegna_UnaSonda"
        Me.btnInvolucro_Disegna_UnaSonda.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Disegna_UnaSonda, "btnInvolucro_Disegna_UnaSonda")
        '
        'RibbonBarInvolucro_Tabella
        '
        Me.RibbonBarInvolucro_Tabella.AutoOverflowEnabled = True
        Me.RibbonBarInvolucro_Tabella.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Tabella.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarInvolucro_Tabella.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarInvolucro_Tabella, "RibbonBarInvolucro_Tabella")
        Me.RibbonBarInvolucro_Tabella.DragDropSupport = True
    End Sub

End Class
