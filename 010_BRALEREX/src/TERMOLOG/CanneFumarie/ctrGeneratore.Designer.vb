Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGeneratore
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGeneratore))
        Me.ExpandablePanelGeneratore = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbModulante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chhCondensazione = New System.Windows.Forms.CheckBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.btnArchivio = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelFumi = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFumi_Pmax = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFumi_Perdite_max = New System.Windows.Forms.TextBox()
        Me.txtFumi_CO2_max = New System.Windows.Forms.TextBox()
        Me.txtFumi_Tf_max = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtFumi_Pmin = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFumi_Perdite_min = New System.Windows.Forms.TextBox()
        Me.txtFumi_CO2_min = New System.Windows.Forms.TextBox()
        Me.txtFumi_Tf_min = New System.Windows.Forms.TextBox()
        Me.txtFumi_Portata_max = New System.Windows.Forms.TextBox()
        Me.txtFumi_Portata_min = New System.Windows.Forms.TextBox()
        Me.txtFumi_eccesso_max = New System.Windows.Forms.TextBox()
        Me.txtFumi_eccesso_min = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtFumi_diam = New System.Windows.Forms.TextBox()
        Me.txtFumi_TempAria = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtFumi_fattore = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelPressioni = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtPressione_Max_Gen = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtPressione_Min_gen = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.chkPressione_MaxTiraggio = New System.Windows.Forms.CheckBox()
        Me.txtPressione_Max_tiraggio = New System.Windows.Forms.TextBox()
        Me.txtPressione_Min_tiraggio = New System.Windows.Forms.TextBox()
        Me.chkPressione_Ventilatore = New System.Windows.Forms.CheckBox()
        Me.txtPressione_Prevalenza_Ventilatore = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelCoeffCalcolo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtB0_1 = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtB1_1 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtB0_3 = New System.Windows.Forms.TextBox()
        Me.txtB1_3 = New System.Windows.Forms.TextBox()
        Me.txtY0_1 = New System.Windows.Forms.TextBox()
        Me.txtB2_1 = New System.Windows.Forms.TextBox()
        Me.txtB3_1 = New System.Windows.Forms.TextBox()
        Me.txtB4_1 = New System.Windows.Forms.TextBox()
        Me.txtB0_2 = New System.Windows.Forms.TextBox()
        Me.txtB1_2 = New System.Windows.Forms.TextBox()
        Me.txtB2_2 = New System.Windows.Forms.TextBox()
        Me.txtB2_3 = New System.Windows.Forms.TextBox()
        Me.txtB3_2 = New System.Windows.Forms.TextBox()
        Me.txtB3_3 = New System.Windows.Forms.TextBox()
        Me.txtB4_2 = New System.Windows.Forms.TextBox()
        Me.txtB4_3 = New System.Windows.Forms.TextBox()
        Me.txtY1_1 = New System.Windows.Forms.TextBox()
        Me.txtY2_1 = New System.Windows.Forms.TextBox()
        Me.txtY0_2 = New System.Windows.Forms.TextBox()
        Me.txtY0_3 = New System.Windows.Forms.TextBox()
        Me.txtY1_2 = New System.Windows.Forms.TextBox()
        Me.txtY1_3 = New System.Windows.Forms.TextBox()
        Me.txtY2_2 = New System.Windows.Forms.TextBox()
        Me.txtY2_3 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpandablePanelGeneratore.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ExpandablePanelFumi.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ExpandablePanelPressioni.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ExpandablePanelCoeffCalcolo.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpandablePanelGeneratore
        '
        resources.ApplyResources(Me.ExpandablePanelGeneratore, "ExpandablePanelGeneratore")
        Me.ExpandablePanelGeneratore.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelGeneratore.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpandablePanelGeneratore.Controls.Add(Me.Panel3)
        Me.ExpandablePanelGeneratore.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelGeneratore.HideControlsWhenCollapsed = True
        Me.ExpandablePanelGeneratore.Name = "ExpandablePanelGeneratore"
        Me.ExpandablePanelGeneratore.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeneratore.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeneratore.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelGeneratore.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelGeneratore.Style.GradientAngle = 90
        Me.ExpandablePanelGeneratore.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeneratore.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeneratore.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelGeneratore.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelGeneratore.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelGeneratore.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMarca, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtModello, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoGeneratore, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbModulante, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbCombustibile, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chhCondensazione, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label59, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNome, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnArchivio, 5, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtMarca
        '
        resources.ApplyResources(Me.txtMarca, "txtMarca")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtMarca, 3)
        Me.txtMarca.Name = "txtMarca"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtModello, 3)
        Me.txtModello.Name = "txtModello"
        '
        'cmbTipoGeneratore
        '
        resources.ApplyResources(Me.cmbTipoGeneratore, "cmbTipoGeneratore")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoGeneratore, 3)
        Me.cmbTipoGeneratore.DisplayMember = "Text"
        Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGeneratore.FormattingEnabled = True
        Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
        Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'cmbModulante
        '
        resources.ApplyResources(Me.cmbModulante, "cmbModulante")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbModulante, 3)
        Me.cmbModulante.DisplayMember = "Text"
        Me.cmbModulante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbModulante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModulante.ForeColor = System.Drawing.Color.Black
        Me.cmbModulante.FormattingEnabled = True
        Me.cmbModulante.Name = "cmbModulante"
        Me.cmbModulante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCombustibile
        '
        resources.ApplyResources(Me.cmbCombustibile, "cmbCombustibile")
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbCombustibile, 3)
        Me.cmbCombustibile.DisplayMember = "Text"
        Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbCombustibile.FormattingEnabled = True
        Me.cmbCombustibile.Name = "cmbCombustibile"
        Me.cmbCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chhCondensazione
        '
        resources.ApplyResources(Me.chhCondensazione, "chhCondensazione")
        Me.chhCondensazione.Name = "chhCondensazione"
        Me.chhCondensazione.UseVisualStyleBackColor = True
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtNome, 3)
        Me.txtNome.Name = "txtNome"
        '
        'btnArchivio
        '
        resources.ApplyResources(Me.btnArchivio, "btnArchivio")
        Me.btnArchivio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnArchivio.Name = "btnArchivio"
        Me.ToolTip1.SetToolTip(Me.btnArchivio, resources.GetString("btnArchivio.ToolTip"))
        Me.btnArchivio.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'ExpandablePanelFumi
        '
        resources.ApplyResources(Me.ExpandablePanelFumi, "ExpandablePanelFumi")
        Me.ExpandablePanelFumi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelFumi.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpandablePanelFumi.Controls.Add(Me.Panel1)
        Me.ExpandablePanelFumi.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFumi.HideControlsWhenCollapsed = True
        Me.ExpandablePanelFumi.Name = "ExpandablePanelFumi"
        Me.ExpandablePanelFumi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFumi.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFumi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelFumi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelFumi.Style.GradientAngle = 90
        Me.ExpandablePanelFumi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFumi.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFumi.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelFumi.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelFumi.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelFumi.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Pmax, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Perdite_max, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_CO2_max, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Tf_max, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Pmin, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Perdite_min, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_CO2_min, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Tf_min, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Portata_max, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Portata_min, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_eccesso_max, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_eccesso_min, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label20, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label21, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label22, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label25, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label27, 4, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label28, 4, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_diam, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_TempAria, 2, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label26, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_fattore, 2, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label32, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label33, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label34, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label35, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label29, 3, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label30, 3, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label31, 3, 11)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtFumi_Pmax
        '
        resources.ApplyResources(Me.txtFumi_Pmax, "txtFumi_Pmax")
        Me.txtFumi_Pmax.Name = "txtFumi_Pmax"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtFumi_Perdite_max
        '
        resources.ApplyResources(Me.txtFumi_Perdite_max, "txtFumi_Perdite_max")
        Me.txtFumi_Perdite_max.Name = "txtFumi_Perdite_max"
        '
        'txtFumi_CO2_max
        '
        resources.ApplyResources(Me.txtFumi_CO2_max, "txtFumi_CO2_max")
        Me.txtFumi_CO2_max.Name = "txtFumi_CO2_max"
        '
        'txtFumi_Tf_max
        '
        resources.ApplyResources(Me.txtFumi_Tf_max, "txtFumi_Tf_max")
        Me.txtFumi_Tf_max.Name = "txtFumi_Tf_max"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtFumi_Pmin
        '
        resources.ApplyResources(Me.txtFumi_Pmin, "txtFumi_Pmin")
        Me.txtFumi_Pmin.Name = "txtFumi_Pmin"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtFumi_Perdite_min
        '
        resources.ApplyResources(Me.txtFumi_Perdite_min, "txtFumi_Perdite_min")
        Me.txtFumi_Perdite_min.Name = "txtFumi_Perdite_min"
        '
        'txtFumi_CO2_min
        '
        resources.ApplyResources(Me.txtFumi_CO2_min, "txtFumi_CO2_min")
        Me.txtFumi_CO2_min.Name = "txtFumi_CO2_min"
        '
        'txtFumi_Tf_min
        '
        resources.ApplyResources(Me.txtFumi_Tf_min, "txtFumi_Tf_min")
        Me.txtFumi_Tf_min.Name = "txtFumi_Tf_min"
        '
        'txtFumi_Portata_max
        '
        resources.ApplyResources(Me.txtFumi_Portata_max, "txtFumi_Portata_max")
        Me.txtFumi_Portata_max.Name = "txtFumi_Portata_max"
        '
        'txtFumi_Portata_min
        '
        resources.ApplyResources(Me.txtFumi_Portata_min, "txtFumi_Portata_min")
        Me.txtFumi_Portata_min.Name = "txtFumi_Portata_min"
        '
        'txtFumi_eccesso_max
        '
        resources.ApplyResources(Me.txtFumi_eccesso_max, "txtFumi_eccesso_max")
        Me.txtFumi_eccesso_max.Name = "txtFumi_eccesso_max"
        '
        'txtFumi_eccesso_min
        '
        resources.ApplyResources(Me.txtFumi_eccesso_min, "txtFumi_eccesso_min")
        Me.txtFumi_eccesso_min.Name = "txtFumi_eccesso_min"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'txtFumi_diam
        '
        resources.ApplyResources(Me.txtFumi_diam, "txtFumi_diam")
        Me.txtFumi_diam.Name = "txtFumi_diam"
        '
        'txtFumi_TempAria
        '
        resources.ApplyResources(Me.txtFumi_TempAria, "txtFumi_TempAria")
        Me.txtFumi_TempAria.Name = "txtFumi_TempAria"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtFumi_fattore
        '
        resources.ApplyResources(Me.txtFumi_fattore, "txtFumi_fattore")
        Me.txtFumi_fattore.Name = "txtFumi_fattore"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ExpandablePanelPressioni
        '
        resources.ApplyResources(Me.ExpandablePanelPressioni, "ExpandablePanelPressioni")
        Me.ExpandablePanelPressioni.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPressioni.Controls.Add(Me.TableLayoutPanel3)
        Me.ExpandablePanelPressioni.Controls.Add(Me.Panel2)
        Me.ExpandablePanelPressioni.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPressioni.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPressioni.Name = "ExpandablePanelPressioni"
        Me.ExpandablePanelPressioni.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPressioni.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPressioni.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPressioni.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPressioni.Style.GradientAngle = 90
        Me.ExpandablePanelPressioni.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPressioni.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPressioni.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPressioni.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPressioni.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPressioni.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.Controls.Add(Me.Label37, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label38, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPressione_Max_Gen, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label39, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label40, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label41, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPressione_Min_gen, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label42, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label43, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPressione_MaxTiraggio, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPressione_Max_tiraggio, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPressione_Min_tiraggio, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPressione_Ventilatore, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPressione_Prevalenza_Ventilatore, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label36, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label45, 4, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label44, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label46, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label47, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label48, 1, 6)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'txtPressione_Max_Gen
        '
        resources.ApplyResources(Me.txtPressione_Max_Gen, "txtPressione_Max_Gen")
        Me.txtPressione_Max_Gen.Name = "txtPressione_Max_Gen"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'txtPressione_Min_gen
        '
        resources.ApplyResources(Me.txtPressione_Min_gen, "txtPressione_Min_gen")
        Me.txtPressione_Min_gen.Name = "txtPressione_Min_gen"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'chkPressione_MaxTiraggio
        '
        resources.ApplyResources(Me.chkPressione_MaxTiraggio, "chkPressione_MaxTiraggio")
        Me.chkPressione_MaxTiraggio.Name = "chkPressione_MaxTiraggio"
        Me.chkPressione_MaxTiraggio.UseVisualStyleBackColor = True
        '
        'txtPressione_Max_tiraggio
        '
        resources.ApplyResources(Me.txtPressione_Max_tiraggio, "txtPressione_Max_tiraggio")
        Me.txtPressione_Max_tiraggio.Name = "txtPressione_Max_tiraggio"
        '
        'txtPressione_Min_tiraggio
        '
        resources.ApplyResources(Me.txtPressione_Min_tiraggio, "txtPressione_Min_tiraggio")
        Me.txtPressione_Min_tiraggio.Name = "txtPressione_Min_tiraggio"
        '
        'chkPressione_Ventilatore
        '
        resources.ApplyResources(Me.chkPressione_Ventilatore, "chkPressione_Ventilatore")
        Me.chkPressione_Ventilatore.Name = "chkPressione_Ventilatore"
        Me.chkPressione_Ventilatore.UseVisualStyleBackColor = True
        '
        'txtPressione_Prevalenza_Ventilatore
        '
        resources.ApplyResources(Me.txtPressione_Prevalenza_Ventilatore, "txtPressione_Prevalenza_Ventilatore")
        Me.txtPressione_Prevalenza_Ventilatore.Name = "txtPressione_Prevalenza_Ventilatore"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ExpandablePanelCoeffCalcolo
        '
        resources.ApplyResources(Me.ExpandablePanelCoeffCalcolo, "ExpandablePanelCoeffCalcolo")
        Me.ExpandablePanelCoeffCalcolo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCoeffCalcolo.Controls.Add(Me.TableLayoutPanel4)
        Me.ExpandablePanelCoeffCalcolo.Controls.Add(Me.Panel4)
        Me.ExpandablePanelCoeffCalcolo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCoeffCalcolo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCoeffCalcolo.Name = "ExpandablePanelCoeffCalcolo"
        Me.ExpandablePanelCoeffCalcolo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCoeffCalcolo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCoeffCalcolo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCoeffCalcolo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCoeffCalcolo.Style.GradientAngle = 90
        Me.ExpandablePanelCoeffCalcolo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCoeffCalcolo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCoeffCalcolo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCoeffCalcolo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCoeffCalcolo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCoeffCalcolo.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel4.Controls.Add(Me.Label49, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label50, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB0_1, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label51, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label53, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB1_1, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label54, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label55, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB0_3, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB1_3, 3, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.txtY0_1, 2, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB2_1, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB3_1, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB4_1, 6, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB0_2, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB1_2, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB2_2, 4, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB2_3, 4, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB3_2, 5, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB3_3, 5, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB4_2, 6, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtB4_3, 6, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.txtY1_1, 3, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.txtY2_1, 4, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.txtY0_2, 2, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.txtY0_3, 2, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.txtY1_2, 3, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.txtY1_3, 3, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.txtY2_2, 4, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.txtY2_3, 4, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.Label52, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.Label56, 0, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.Label57, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label58, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label62, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label63, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label64, 3, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label65, 4, 4)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'txtB0_1
        '
        resources.ApplyResources(Me.txtB0_1, "txtB0_1")
        Me.txtB0_1.Name = "txtB0_1"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'txtB1_1
        '
        resources.ApplyResources(Me.txtB1_1, "txtB1_1")
        Me.txtB1_1.Name = "txtB1_1"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'txtB0_3
        '
        resources.ApplyResources(Me.txtB0_3, "txtB0_3")
        Me.txtB0_3.Name = "txtB0_3"
        '
        'txtB1_3
        '
        resources.ApplyResources(Me.txtB1_3, "txtB1_3")
        Me.txtB1_3.Name = "txtB1_3"
        '
        'txtY0_1
        '
        resources.ApplyResources(Me.txtY0_1, "txtY0_1")
        Me.txtY0_1.Name = "txtY0_1"
        '
        'txtB2_1
        '
        resources.ApplyResources(Me.txtB2_1, "txtB2_1")
        Me.txtB2_1.Name = "txtB2_1"
        '
        'txtB3_1
        '
        resources.ApplyResources(Me.txtB3_1, "txtB3_1")
        Me.txtB3_1.Name = "txtB3_1"
        '
        'txtB4_1
        '
        resources.ApplyResources(Me.txtB4_1, "txtB4_1")
        Me.txtB4_1.Name = "txtB4_1"
        '
        'txtB0_2
        '
        resources.ApplyResources(Me.txtB0_2, "txtB0_2")
        Me.txtB0_2.Name = "txtB0_2"
        '
        'txtB1_2
        '
        resources.ApplyResources(Me.txtB1_2, "txtB1_2")
        Me.txtB1_2.Name = "txtB1_2"
        '
        'txtB2_2
        '
        resources.ApplyResources(Me.txtB2_2, "txtB2_2")
        Me.txtB2_2.Name = "txtB2_2"
        '
        'txtB2_3
        '
        resources.ApplyResources(Me.txtB2_3, "txtB2_3")
        Me.txtB2_3.Name = "txtB2_3"
        '
        'txtB3_2
        '
        resources.ApplyResources(Me.txtB3_2, "txtB3_2")
        Me.txtB3_2.Name = "txtB3_2"
        '
        'txtB3_3
        '
        resources.ApplyResources(Me.txtB3_3, "txtB3_3")
        Me.txtB3_3.Name = "txtB3_3"
        '
        'txtB4_2
        '
        resources.ApplyResources(Me.txtB4_2, "txtB4_2")
        Me.txtB4_2.Name = "txtB4_2"
        '
        'txtB4_3
        '
        resources.ApplyResources(Me.txtB4_3, "txtB4_3")
        Me.txtB4_3.Name = "txtB4_3"
        '
        'txtY1_1
        '
        resources.ApplyResources(Me.txtY1_1, "txtY1_1")
        Me.txtY1_1.Name = "txtY1_1"
        '
        'txtY2_1
        '
        resources.ApplyResources(Me.txtY2_1, "txtY2_1")
        Me.txtY2_1.Name = "txtY2_1"
        '
        'txtY0_2
        '
        resources.ApplyResources(Me.txtY0_2, "txtY0_2")
        Me.txtY0_2.Name = "txtY0_2"
        '
        'txtY0_3
        '
        resources.ApplyResources(Me.txtY0_3, "txtY0_3")
        Me.txtY0_3.Name = "txtY0_3"
        '
        'txtY1_2
        '
        resources.ApplyResources(Me.txtY1_2, "txtY1_2")
        Me.txtY1_2.Name = "txtY1_2"
        '
        'txtY1_3
        '
        resources.ApplyResources(Me.txtY1_3, "txtY1_3")
        Me.txtY1_3.Name = "txtY1_3"
        '
        'txtY2_2
        '
        resources.ApplyResources(Me.txtY2_2, "txtY2_2")
        Me.txtY2_2.Name = "txtY2_2"
        '
        'txtY2_3
        '
        resources.ApplyResources(Me.txtY2_3, "txtY2_3")
        Me.txtY2_3.Name = "txtY2_3"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'ctrGeneratore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanelCoeffCalcolo)
        Me.Controls.Add(Me.ExpandablePanelPressioni)
        Me.Controls.Add(Me.ExpandablePanelFumi)
        Me.Controls.Add(Me.ExpandablePanelGeneratore)
        Me.Name = "ctrGeneratore"
        Me.ExpandablePanelGeneratore.ResumeLayout(False)
        Me.ExpandablePanelGeneratore.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ExpandablePanelFumi.ResumeLayout(False)
        Me.ExpandablePanelFumi.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ExpandablePanelPressioni.ResumeLayout(False)
        Me.ExpandablePanelPressioni.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ExpandablePanelCoeffCalcolo.ResumeLayout(False)
        Me.ExpandablePanelCoeffCalcolo.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ExpandablePanelGeneratore As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMarca As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtModello As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbModulante As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chhCondensazione As System.Windows.Forms.CheckBox
    Friend WithEvents ExpandablePanelFumi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_Pmax As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_Perdite_max As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_CO2_max As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_Tf_max As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_Pmin As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_Perdite_min As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_CO2_min As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_Tf_min As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_Portata_max As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_Portata_min As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_eccesso_max As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_eccesso_min As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_diam As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_TempAria As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_fattore As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelPressioni As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtPressione_Max_Gen As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtPressione_Min_gen As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents chkPressione_MaxTiraggio As System.Windows.Forms.CheckBox
    Friend WithEvents txtPressione_Max_tiraggio As System.Windows.Forms.TextBox
    Friend WithEvents txtPressione_Min_tiraggio As System.Windows.Forms.TextBox
    Friend WithEvents chkPressione_Ventilatore As System.Windows.Forms.CheckBox
    Friend WithEvents txtPressione_Prevalenza_Ventilatore As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelCoeffCalcolo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtB0_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtB1_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtB0_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtB1_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtY0_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtB2_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtB3_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtB4_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtB0_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtB1_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtB2_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtB2_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtB3_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtB3_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtB4_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtB4_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtY1_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtY2_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtY0_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtY0_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtY1_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtY1_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtY2_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtY2_3 As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents btnArchivio As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
