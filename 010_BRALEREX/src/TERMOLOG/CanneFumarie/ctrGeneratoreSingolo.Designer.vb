Namespace TERMOLOG.CanneFumarie
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrGeneratoreSingolo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrGeneratoreSingolo))
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFumi_Perdite_min = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtFumi_Pmin = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFumi_Tf_max = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFumi_CO2_min = New System.Windows.Forms.TextBox()
        Me.txtFumi_Tf_min = New System.Windows.Forms.TextBox()
        Me.txtFumi_Portata_min = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFumi_Pmax = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFumi_Perdite_max = New System.Windows.Forms.TextBox()
        Me.txtFumi_Portata_max = New System.Windows.Forms.TextBox()
        Me.txtFumi_CO2_max = New System.Windows.Forms.TextBox()
        Me.txtFumi_eccesso_max = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnArchivio = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtFumi_fattore = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtFumi_eccesso_min = New System.Windows.Forms.TextBox()
        Me.txtFumi_TempAria = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtFumi_diam = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelFumi = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtPw0_max = New System.Windows.Forms.TextBox()
        Me.txtPw0_min = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtPw0min_max = New System.Windows.Forms.TextBox()
        Me.txtPw0min_min = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.btnPortata = New System.Windows.Forms.Button()
        Me.btnRendimento = New System.Windows.Forms.Button()
        Me.btnCO2 = New System.Windows.Forms.Button()
        Me.btnTiraggioMin = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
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
        Me.ExpandablePanelGeneratore = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ExpandablePanelFumi.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ExpandablePanelGeneratore.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        'txtFumi_Perdite_min
        '
        resources.ApplyResources(Me.txtFumi_Perdite_min, "txtFumi_Perdite_min")
        Me.txtFumi_Perdite_min.Name = "txtFumi_Perdite_min"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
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
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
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
        'txtFumi_Portata_min
        '
        resources.ApplyResources(Me.txtFumi_Portata_min, "txtFumi_Portata_min")
        Me.txtFumi_Portata_min.Name = "txtFumi_Portata_min"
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
        'txtFumi_Portata_max
        '
        resources.ApplyResources(Me.txtFumi_Portata_max, "txtFumi_Portata_max")
        Me.txtFumi_Portata_max.Name = "txtFumi_Portata_max"
        '
        'txtFumi_CO2_max
        '
        resources.ApplyResources(Me.txtFumi_CO2_max, "txtFumi_CO2_max")
        Me.txtFumi_CO2_max.Name = "txtFumi_CO2_max"
        '
        'txtFumi_eccesso_max
        '
        resources.ApplyResources(Me.txtFumi_eccesso_max, "txtFumi_eccesso_max")
        Me.txtFumi_eccesso_max.Name = "txtFumi_eccesso_max"
        '
        'btnArchivio
        '
        resources.ApplyResources(Me.btnArchivio, "btnArchivio")
        Me.btnArchivio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnArchivio.Name = "btnArchivio"
        Me.ToolTip1.SetToolTip(Me.btnArchivio, resources.GetString("btnArchivio.ToolTip"))
        Me.btnArchivio.UseVisualStyleBackColor = True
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
        'txtFumi_eccesso_min
        '
        resources.ApplyResources(Me.txtFumi_eccesso_min, "txtFumi_eccesso_min")
        Me.txtFumi_eccesso_min.Name = "txtFumi_eccesso_min"
        '
        'txtFumi_TempAria
        '
        resources.ApplyResources(Me.txtFumi_TempAria, "txtFumi_TempAria")
        Me.txtFumi_TempAria.Name = "txtFumi_TempAria"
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
        'txtFumi_diam
        '
        resources.ApplyResources(Me.txtFumi_diam, "txtFumi_diam")
        Me.txtFumi_diam.Name = "txtFumi_diam"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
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
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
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
        Me.TableLayoutPanel2.Controls.Add(Me.Label20, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label21, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label22, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_fattore, 2, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Label35, 1, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Label33, 0, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Label31, 3, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Label30, 3, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_TempAria, 2, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label34, 1, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label32, 0, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_diam, 2, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label29, 3, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label26, 1, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Portata_max, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label36, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPw0_max, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPw0_min, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label37, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPw0min_max, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPw0min_min, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label38, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label39, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label25, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_eccesso_max, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label28, 4, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_eccesso_min, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label40, 4, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label41, 4, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Tf_min, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFumi_Portata_min, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label27, 4, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnPortata, 5, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRendimento, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCO2, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnTiraggioMin, 5, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'txtPw0_max
        '
        resources.ApplyResources(Me.txtPw0_max, "txtPw0_max")
        Me.txtPw0_max.Name = "txtPw0_max"
        '
        'txtPw0_min
        '
        resources.ApplyResources(Me.txtPw0_min, "txtPw0_min")
        Me.txtPw0_min.Name = "txtPw0_min"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'txtPw0min_max
        '
        resources.ApplyResources(Me.txtPw0min_max, "txtPw0min_max")
        Me.txtPw0min_max.Name = "txtPw0min_max"
        '
        'txtPw0min_min
        '
        resources.ApplyResources(Me.txtPw0min_min, "txtPw0min_min")
        Me.txtPw0min_min.Name = "txtPw0min_min"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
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
        'btnPortata
        '
        resources.ApplyResources(Me.btnPortata, "btnPortata")
        Me.btnPortata.Name = "btnPortata"
        Me.btnPortata.UseVisualStyleBackColor = True
        '
        'btnRendimento
        '
        resources.ApplyResources(Me.btnRendimento, "btnRendimento")
        Me.btnRendimento.Name = "btnRendimento"
        Me.btnRendimento.UseVisualStyleBackColor = True
        '
        'btnCO2
        '
        resources.ApplyResources(Me.btnCO2, "btnCO2")
        Me.btnCO2.Name = "btnCO2"
        Me.btnCO2.UseVisualStyleBackColor = True
        '
        'btnTiraggioMin
        '
        resources.ApplyResources(Me.btnTiraggioMin, "btnTiraggioMin")
        Me.btnTiraggioMin.Name = "btnTiraggioMin"
        Me.btnTiraggioMin.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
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
        'ctrGeneratoreSingolo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanelFumi)
        Me.Controls.Add(Me.ExpandablePanelGeneratore)
        Me.Name = "ctrGeneratoreSingolo"
        Me.ExpandablePanelFumi.ResumeLayout(False)
        Me.ExpandablePanelFumi.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ExpandablePanelGeneratore.ResumeLayout(False)
        Me.ExpandablePanelGeneratore.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_Perdite_min As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_Pmin As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_Tf_max As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_CO2_min As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_Tf_min As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_Portata_min As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_Pmax As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_Perdite_max As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_Portata_max As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_CO2_max As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_eccesso_max As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnArchivio As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_fattore As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_eccesso_min As System.Windows.Forms.TextBox
    Friend WithEvents txtFumi_TempAria As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtFumi_diam As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelFumi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMarca As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtModello As System.Windows.Forms.TextBox
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbModulante As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chhCondensazione As System.Windows.Forms.CheckBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents ExpandablePanelGeneratore As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtPw0_max As System.Windows.Forms.TextBox
    Friend WithEvents txtPw0_min As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtPw0min_max As System.Windows.Forms.TextBox
    Friend WithEvents txtPw0min_min As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents btnPortata As System.Windows.Forms.Button
    Friend WithEvents btnRendimento As System.Windows.Forms.Button
    Friend WithEvents btnCO2 As System.Windows.Forms.Button
    Friend WithEvents btnTiraggioMin As System.Windows.Forms.Button

End Class
End Namespace
