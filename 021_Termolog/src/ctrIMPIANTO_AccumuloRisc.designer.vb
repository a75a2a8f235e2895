Partial Class ctrIMPIANTO_AccumuloRisc
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIMPIANTO_AccumuloRisc))
        Me.GroupBoxAccumulo = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtVolumeAccumulo = New RensaTra.Controlli.LogicalTextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBoxRicavaKboll = New System.Windows.Forms.Panel()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.txtFi = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanaDiRocciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PoliuretanoEspansopreformatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkConoscoDim = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtH = New RensaTra.Controlli.LogicalTextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtLambda_s = New RensaTra.Controlli.LogicalTextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.txtds = New RensaTra.Controlli.LogicalTextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.txtSs = New RensaTra.Controlli.LogicalTextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkRicavaKboll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblTeta_s2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblTeta_s = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtVbu = New RensaTra.Controlli.LogicalTextBox()
        Me.LookupBollitori1 = New TERMOLOG.Archivi.Lookup.LookupBollitori()
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.chkAccumuloUsatoDaPannello = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmb2014_SIC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNomeAccumulo = New System.Windows.Forms.TextBox()
        Me.cmb2014_SIW = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmb2014_SIH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmb2014_Servizio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_SistemaAccumulo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel_SistemaAccumulo = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelBollitore = New System.Windows.Forms.Panel()
        Me.Panel_Teta = New System.Windows.Forms.Panel()
        Me.txtKboll = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtTeta_s = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTeta_s2 = New RensaTra.Controlli.LogicalTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panelmgm = New System.Windows.Forms.Panel()
        Me.txtmgm = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelUbicazione = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LinkLabelIntegrazione = New System.Windows.Forms.LinkLabel()
        Me.chkBackup = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblZonaCompetenza = New System.Windows.Forms.Label()
        Me.cmbZonaCompetenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LabelUbicazione = New System.Windows.Forms.Label()
        Me.cmbUbicazioneAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_Ubicazione_Altro = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBoxAccumulo.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBoxRicavaKboll.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.SuspendLayout()
        Me.ExpandablePanel_SistemaAccumulo.SuspendLayout()
        Me.Panel_SistemaAccumulo.SuspendLayout()
        Me.PanelBollitore.SuspendLayout()
        Me.Panel_Teta.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panelmgm.SuspendLayout()
        Me.PanelUbicazione.SuspendLayout()
        Me.ExpandablePanel_Ubicazione_Altro.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxAccumulo
        '
        resources.ApplyResources(Me.GroupBoxAccumulo, "GroupBoxAccumulo")
        Me.GroupBoxAccumulo.BackColor = System.Drawing.Color.White
        Me.GroupBoxAccumulo.Controls.Add(Me.Panel2)
        Me.GroupBoxAccumulo.Controls.Add(Me.GroupBoxRicavaKboll)
        Me.GroupBoxAccumulo.Controls.Add(Me.Panel1)
        Me.GroupBoxAccumulo.Name = "GroupBoxAccumulo"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.txtVolumeAccumulo)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Name = "Panel2"
        '
        'txtVolumeAccumulo
        '
        Me.txtVolumeAccumulo.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtVolumeAccumulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtVolumeAccumulo, "txtVolumeAccumulo")
        Me.txtVolumeAccumulo.Name = "txtVolumeAccumulo"
        Me.txtVolumeAccumulo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtVolumeAccumulo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtVolumeAccumulo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtVolumeAccumulo.ValoreMaxValidazione = 0R
        Me.txtVolumeAccumulo.ValoreMinValidazione = 0R
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'GroupBoxRicavaKboll
        '
        resources.ApplyResources(Me.GroupBoxRicavaKboll, "GroupBoxRicavaKboll")
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label97)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.txtFi)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label4)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label1)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Button1)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.chkConoscoDim)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.txtH)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label104)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label105)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label106)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.txtLambda_s)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label107)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label100)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label102)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.txtds)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label96)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label98)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.txtSs)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label99)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label101)
        Me.GroupBoxRicavaKboll.Controls.Add(Me.Label103)
        Me.GroupBoxRicavaKboll.Name = "GroupBoxRicavaKboll"
        '
        'Label97
        '
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.Name = "Label97"
        '
        'txtFi
        '
        Me.txtFi.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtFi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtFi, "txtFi")
        Me.txtFi.Name = "txtFi"
        Me.txtFi.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtFi.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtFi.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtFi.ValoreMaxValidazione = 0R
        Me.txtFi.ValoreMinValidazione = 0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Button1
        '
        Me.Button1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem, Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem, Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem, Me.LanaDiRocciaToolStripMenuItem, Me.PoliuretanoEspansopreformatiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem
        '
        resources.ApplyResources(Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem, "MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem")
        Me.MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem.Name = "MaterialiEspansiOrganiciACellaChiusaToolStripMenuItem"
        '
        'LanaDiVetroMassaVolumica50kgmToolStripMenuItem
        '
        resources.ApplyResources(Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem, "LanaDiVetroMassaVolumica50kgmToolStripMenuItem")
        Me.LanaDiVetroMassaVolumica50kgmToolStripMenuItem.Name = "LanaDiVetroMassaVolumica50kgmToolStripMenuItem"
        '
        'LanaDiVetroMassaVolumica100KgmToolStripMenuItem
        '
        resources.ApplyResources(Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem, "LanaDiVetroMassaVolumica100KgmToolStripMenuItem")
        Me.LanaDiVetroMassaVolumica100KgmToolStripMenuItem.Name = "LanaDiVetroMassaVolumica100KgmToolStripMenuItem"
        '
        'LanaDiRocciaToolStripMenuItem
        '
        resources.ApplyResources(Me.LanaDiRocciaToolStripMenuItem, "LanaDiRocciaToolStripMenuItem")
        Me.LanaDiRocciaToolStripMenuItem.Name = "LanaDiRocciaToolStripMenuItem"
        '
        'PoliuretanoEspansopreformatiToolStripMenuItem
        '
        resources.ApplyResources(Me.PoliuretanoEspansopreformatiToolStripMenuItem, "PoliuretanoEspansopreformatiToolStripMenuItem")
        Me.PoliuretanoEspansopreformatiToolStripMenuItem.Name = "PoliuretanoEspansopreformatiToolStripMenuItem"
        '
        'chkConoscoDim
        '
        resources.ApplyResources(Me.chkConoscoDim, "chkConoscoDim")
        '
        '
        '
        Me.chkConoscoDim.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkConoscoDim.Name = "chkConoscoDim"
        Me.chkConoscoDim.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtH
        '
        Me.txtH.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        Me.txtH.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtH.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtH.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtH.ValoreMaxValidazione = 0R
        Me.txtH.ValoreMinValidazione = 0R
        '
        'Label104
        '
        resources.ApplyResources(Me.Label104, "Label104")
        Me.Label104.Name = "Label104"
        '
        'Label105
        '
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.Name = "Label105"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        '
        'txtLambda_s
        '
        Me.txtLambda_s.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtLambda_s.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtLambda_s, "txtLambda_s")
        Me.txtLambda_s.Name = "txtLambda_s"
        Me.txtLambda_s.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtLambda_s.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtLambda_s.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtLambda_s.ValoreMaxValidazione = 0R
        Me.txtLambda_s.ValoreMinValidazione = 0R
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.Name = "Label107"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.Name = "Label100"
        '
        'Label102
        '
        resources.ApplyResources(Me.Label102, "Label102")
        Me.Label102.Name = "Label102"
        '
        'txtds
        '
        Me.txtds.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtds.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtds, "txtds")
        Me.txtds.Name = "txtds"
        Me.txtds.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtds.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtds.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtds.ValoreMaxValidazione = 0R
        Me.txtds.ValoreMinValidazione = 0R
        '
        'Label96
        '
        resources.ApplyResources(Me.Label96, "Label96")
        Me.Label96.Name = "Label96"
        '
        'Label98
        '
        resources.ApplyResources(Me.Label98, "Label98")
        Me.Label98.Name = "Label98"
        '
        'txtSs
        '
        Me.txtSs.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtSs.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtSs, "txtSs")
        Me.txtSs.Name = "txtSs"
        Me.txtSs.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtSs.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtSs.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtSs.ValoreMaxValidazione = 0R
        Me.txtSs.ValoreMinValidazione = 0R
        '
        'Label99
        '
        resources.ApplyResources(Me.Label99, "Label99")
        Me.Label99.Name = "Label99"
        '
        'Label101
        '
        resources.ApplyResources(Me.Label101, "Label101")
        Me.Label101.Name = "Label101"
        '
        'Label103
        '
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.Name = "Label103"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.chkRicavaKboll)
        Me.Panel1.Name = "Panel1"
        '
        'chkRicavaKboll
        '
        resources.ApplyResources(Me.chkRicavaKboll, "chkRicavaKboll")
        '
        '
        '
        Me.chkRicavaKboll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRicavaKboll.Name = "chkRicavaKboll"
        Me.chkRicavaKboll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'lblTeta_s2
        '
        resources.ApplyResources(Me.lblTeta_s2, "lblTeta_s2")
        Me.lblTeta_s2.Name = "lblTeta_s2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        'lblTeta_s
        '
        resources.ApplyResources(Me.lblTeta_s, "lblTeta_s")
        Me.lblTeta_s.Name = "lblTeta_s"
        '
        'Label94
        '
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.Name = "Label94"
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.Name = "Label93"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.Name = "Label90"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        '
        'txtVbu
        '
        Me.txtVbu.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtVbu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtVbu, "txtVbu")
        Me.txtVbu.Name = "txtVbu"
        Me.txtVbu.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtVbu.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtVbu.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.ToolTip1.SetToolTip(Me.txtVbu, resources.GetString("txtVbu.ToolTip"))
        Me.txtVbu.ValoreMaxValidazione = 0R
        Me.txtVbu.ValoreMinValidazione = 0R
        '
        'LookupBollitori1
        '
        resources.ApplyResources(Me.LookupBollitori1, "LookupBollitori1")
        Me.LookupBollitori1.BackColor = System.Drawing.Color.White
        Me.LookupBollitori1.CampoID = "IDBollitore"
        Me.LookupBollitori1.CampoRicerca = "Nome"
        Me.LookupBollitori1.ID = -1
        Me.LookupBollitori1.ModalitaDropDown = RensaTra.Controlli.LogicalLookup.Modalità.DropDown
        Me.LookupBollitori1.Name = "LookupBollitori1"
        Me.LookupBollitori1.TextRicerca = Nothing
        Me.ToolTip1.SetToolTip(Me.LookupBollitori1, resources.GetString("LookupBollitori1.ToolTip"))
        '
        'ExpandablePanel_Servizio_SistemaImpiantistico_2013
        '
        resources.ApplyResources(Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013, "ExpandablePanel_Servizio_SistemaImpiantistico_2013")
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.chkAccumuloUsatoDaPannello)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.cmb2014_SIC)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.Label9)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.txtNomeAccumulo)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.cmb2014_SIW)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.Label7)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.cmb2014_SIH)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.Label6)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.cmb2014_Servizio)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.Label8)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Controls.Add(Me.Label5)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Name = "ExpandablePanel_Servizio_SistemaImpiantistico_2013"
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.Style.GradientAngle = 90
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.TitleStyle.GradientAngle = 90
        '
        'chkAccumuloUsatoDaPannello
        '
        resources.ApplyResources(Me.chkAccumuloUsatoDaPannello, "chkAccumuloUsatoDaPannello")
        Me.chkAccumuloUsatoDaPannello.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkAccumuloUsatoDaPannello.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAccumuloUsatoDaPannello.Name = "chkAccumuloUsatoDaPannello"
        Me.chkAccumuloUsatoDaPannello.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmb2014_SIC
        '
        Me.cmb2014_SIC.DisplayMember = "Text"
        Me.cmb2014_SIC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb2014_SIC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmb2014_SIC, "cmb2014_SIC")
        Me.cmb2014_SIC.ForeColor = System.Drawing.Color.Black
        Me.cmb2014_SIC.FormattingEnabled = True
        Me.cmb2014_SIC.Name = "cmb2014_SIC"
        Me.cmb2014_SIC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        '
        'txtNomeAccumulo
        '
        resources.ApplyResources(Me.txtNomeAccumulo, "txtNomeAccumulo")
        Me.txtNomeAccumulo.Name = "txtNomeAccumulo"
        '
        'cmb2014_SIW
        '
        Me.cmb2014_SIW.DisplayMember = "Text"
        Me.cmb2014_SIW.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb2014_SIW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmb2014_SIW, "cmb2014_SIW")
        Me.cmb2014_SIW.ForeColor = System.Drawing.Color.Black
        Me.cmb2014_SIW.FormattingEnabled = True
        Me.cmb2014_SIW.Name = "cmb2014_SIW"
        Me.cmb2014_SIW.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'cmb2014_SIH
        '
        Me.cmb2014_SIH.DisplayMember = "Text"
        Me.cmb2014_SIH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb2014_SIH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmb2014_SIH, "cmb2014_SIH")
        Me.cmb2014_SIH.ForeColor = System.Drawing.Color.Black
        Me.cmb2014_SIH.FormattingEnabled = True
        Me.cmb2014_SIH.Name = "cmb2014_SIH"
        Me.cmb2014_SIH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'cmb2014_Servizio
        '
        Me.cmb2014_Servizio.DisplayMember = "Text"
        Me.cmb2014_Servizio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb2014_Servizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmb2014_Servizio, "cmb2014_Servizio")
        Me.cmb2014_Servizio.ForeColor = System.Drawing.Color.Black
        Me.cmb2014_Servizio.FormattingEnabled = True
        Me.cmb2014_Servizio.Name = "cmb2014_Servizio"
        Me.cmb2014_Servizio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Name = "Label8"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        '
        'ExpandablePanel_SistemaAccumulo
        '
        resources.ApplyResources(Me.ExpandablePanel_SistemaAccumulo, "ExpandablePanel_SistemaAccumulo")
        Me.ExpandablePanel_SistemaAccumulo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_SistemaAccumulo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_SistemaAccumulo.Controls.Add(Me.Panel_SistemaAccumulo)
        Me.ExpandablePanel_SistemaAccumulo.Controls.Add(Me.Panel4)
        Me.ExpandablePanel_SistemaAccumulo.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_SistemaAccumulo.Name = "ExpandablePanel_SistemaAccumulo"
        Me.ExpandablePanel_SistemaAccumulo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_SistemaAccumulo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_SistemaAccumulo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_SistemaAccumulo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_SistemaAccumulo.Style.GradientAngle = 90
        Me.ExpandablePanel_SistemaAccumulo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_SistemaAccumulo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_SistemaAccumulo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_SistemaAccumulo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_SistemaAccumulo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_SistemaAccumulo.TitleStyle.GradientAngle = 90
        '
        'Panel_SistemaAccumulo
        '
        resources.ApplyResources(Me.Panel_SistemaAccumulo, "Panel_SistemaAccumulo")
        Me.Panel_SistemaAccumulo.BackColor = System.Drawing.Color.White
        Me.Panel_SistemaAccumulo.Controls.Add(Me.PanelBollitore, 0, 0)
        Me.Panel_SistemaAccumulo.Controls.Add(Me.GroupBoxAccumulo, 0, 4)
        Me.Panel_SistemaAccumulo.Controls.Add(Me.Panel_Teta, 0, 2)
        Me.Panel_SistemaAccumulo.Controls.Add(Me.Panelmgm, 0, 5)
        Me.Panel_SistemaAccumulo.Name = "Panel_SistemaAccumulo"
        '
        'PanelBollitore
        '
        resources.ApplyResources(Me.PanelBollitore, "PanelBollitore")
        Me.PanelBollitore.BackColor = System.Drawing.Color.White
        Me.PanelBollitore.Controls.Add(Me.LookupBollitori1)
        Me.PanelBollitore.Name = "PanelBollitore"
        '
        'Panel_Teta
        '
        resources.ApplyResources(Me.Panel_Teta, "Panel_Teta")
        Me.Panel_Teta.Controls.Add(Me.Label90)
        Me.Panel_Teta.Controls.Add(Me.Label14)
        Me.Panel_Teta.Controls.Add(Me.Label93)
        Me.Panel_Teta.Controls.Add(Me.txtKboll)
        Me.Panel_Teta.Controls.Add(Me.txtTeta_s)
        Me.Panel_Teta.Controls.Add(Me.txtTeta_s2)
        Me.Panel_Teta.Controls.Add(Me.Label63)
        Me.Panel_Teta.Controls.Add(Me.Label92)
        Me.Panel_Teta.Controls.Add(Me.Label15)
        Me.Panel_Teta.Controls.Add(Me.lblTeta_s2)
        Me.Panel_Teta.Controls.Add(Me.Label60)
        Me.Panel_Teta.Controls.Add(Me.Label3)
        Me.Panel_Teta.Controls.Add(Me.Label94)
        Me.Panel_Teta.Controls.Add(Me.Label91)
        Me.Panel_Teta.Controls.Add(Me.lblTeta_s)
        Me.Panel_Teta.Name = "Panel_Teta"
        '
        'txtKboll
        '
        Me.txtKboll.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtKboll.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtKboll, "txtKboll")
        Me.txtKboll.Name = "txtKboll"
        Me.txtKboll.TipDistanza = 6
        Me.txtKboll.TipVisibile = False
        '
        'txtTeta_s
        '
        Me.txtTeta_s.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtTeta_s.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTeta_s, "txtTeta_s")
        Me.txtTeta_s.Name = "txtTeta_s"
        Me.txtTeta_s.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtTeta_s.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTeta_s.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTeta_s.ValoreMaxValidazione = 0R
        Me.txtTeta_s.ValoreMinValidazione = 0R
        '
        'txtTeta_s2
        '
        Me.txtTeta_s2.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtTeta_s2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTeta_s2, "txtTeta_s2")
        Me.txtTeta_s2.Name = "txtTeta_s2"
        Me.txtTeta_s2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtTeta_s2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTeta_s2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTeta_s2.ValoreMaxValidazione = 0R
        Me.txtTeta_s2.ValoreMinValidazione = 0R
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Name = "Panel4"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Name = "Label22"
        '
        'Panelmgm
        '
        resources.ApplyResources(Me.Panelmgm, "Panelmgm")
        Me.Panelmgm.Controls.Add(Me.txtmgm)
        Me.Panelmgm.Controls.Add(Me.Label17)
        Me.Panelmgm.Controls.Add(Me.Label19)
        Me.Panelmgm.Controls.Add(Me.Label18)
        Me.Panelmgm.Name = "Panelmgm"
        '
        'txtmgm
        '
        Me.txtmgm.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txtmgm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtmgm, "txtmgm")
        Me.txtmgm.Name = "txtmgm"
        Me.txtmgm.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtmgm.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtmgm.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtmgm.ValoreMaxValidazione = 0R
        Me.txtmgm.ValoreMinValidazione = 0R
        '
        'PanelUbicazione
        '
        resources.ApplyResources(Me.PanelUbicazione, "PanelUbicazione")
        Me.PanelUbicazione.BackColor = System.Drawing.Color.White
        Me.PanelUbicazione.Controls.Add(Me.Label12)
        Me.PanelUbicazione.Controls.Add(Me.LinkLabelIntegrazione)
        Me.PanelUbicazione.Controls.Add(Me.chkBackup)
        Me.PanelUbicazione.Controls.Add(Me.Label2)
        Me.PanelUbicazione.Controls.Add(Me.lblZonaCompetenza)
        Me.PanelUbicazione.Controls.Add(Me.cmbZonaCompetenza)
        Me.PanelUbicazione.Controls.Add(Me.Label11)
        Me.PanelUbicazione.Controls.Add(Me.LabelUbicazione)
        Me.PanelUbicazione.Controls.Add(Me.cmbUbicazioneAccumulo)
        Me.PanelUbicazione.Controls.Add(Me.txtVbu)
        Me.PanelUbicazione.Controls.Add(Me.Label13)
        Me.PanelUbicazione.Name = "PanelUbicazione"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'LinkLabelIntegrazione
        '
        resources.ApplyResources(Me.LinkLabelIntegrazione, "LinkLabelIntegrazione")
        Me.LinkLabelIntegrazione.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelIntegrazione.Name = "LinkLabelIntegrazione"
        Me.LinkLabelIntegrazione.TabStop = True
        '
        'chkBackup
        '
        resources.ApplyResources(Me.chkBackup, "chkBackup")
        Me.chkBackup.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkBackup.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkBackup.Name = "chkBackup"
        Me.chkBackup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblZonaCompetenza
        '
        resources.ApplyResources(Me.lblZonaCompetenza, "lblZonaCompetenza")
        Me.lblZonaCompetenza.Name = "lblZonaCompetenza"
        '
        'cmbZonaCompetenza
        '
        Me.cmbZonaCompetenza.DisplayMember = "Text"
        Me.cmbZonaCompetenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZonaCompetenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbZonaCompetenza, "cmbZonaCompetenza")
        Me.cmbZonaCompetenza.ForeColor = System.Drawing.Color.Black
        Me.cmbZonaCompetenza.FormattingEnabled = True
        Me.cmbZonaCompetenza.Name = "cmbZonaCompetenza"
        Me.cmbZonaCompetenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'LabelUbicazione
        '
        resources.ApplyResources(Me.LabelUbicazione, "LabelUbicazione")
        Me.LabelUbicazione.Name = "LabelUbicazione"
        '
        'cmbUbicazioneAccumulo
        '
        Me.cmbUbicazioneAccumulo.DisplayMember = "Text"
        Me.cmbUbicazioneAccumulo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUbicazioneAccumulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUbicazioneAccumulo.ForeColor = System.Drawing.Color.Black
        Me.cmbUbicazioneAccumulo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUbicazioneAccumulo, "cmbUbicazioneAccumulo")
        Me.cmbUbicazioneAccumulo.Name = "cmbUbicazioneAccumulo"
        Me.cmbUbicazioneAccumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Name = "Label20"
        '
        'ExpandablePanel_Ubicazione_Altro
        '
        resources.ApplyResources(Me.ExpandablePanel_Ubicazione_Altro, "ExpandablePanel_Ubicazione_Altro")
        Me.ExpandablePanel_Ubicazione_Altro.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_Ubicazione_Altro.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_Ubicazione_Altro.Controls.Add(Me.PanelUbicazione)
        Me.ExpandablePanel_Ubicazione_Altro.Controls.Add(Me.Panel3)
        Me.ExpandablePanel_Ubicazione_Altro.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_Ubicazione_Altro.Name = "ExpandablePanel_Ubicazione_Altro"
        Me.ExpandablePanel_Ubicazione_Altro.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Ubicazione_Altro.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Ubicazione_Altro.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_Ubicazione_Altro.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_Ubicazione_Altro.Style.GradientAngle = 90
        Me.ExpandablePanel_Ubicazione_Altro.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Ubicazione_Altro.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Ubicazione_Altro.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_Ubicazione_Altro.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_Ubicazione_Altro.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_Ubicazione_Altro.TitleStyle.GradientAngle = 90
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Name = "Panel3"
        '
        'ctrIMPIANTO_AccumuloRisc
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel_SistemaAccumulo)
        Me.Controls.Add(Me.ExpandablePanel_Ubicazione_Altro)
        Me.Controls.Add(Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013)
        Me.Name = "ctrIMPIANTO_AccumuloRisc"
        Me.GroupBoxAccumulo.ResumeLayout(False)
        Me.GroupBoxAccumulo.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBoxRicavaKboll.ResumeLayout(False)
        Me.GroupBoxRicavaKboll.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.ResumeLayout(False)
        Me.ExpandablePanel_Servizio_SistemaImpiantistico_2013.PerformLayout()
        Me.ExpandablePanel_SistemaAccumulo.ResumeLayout(False)
        Me.ExpandablePanel_SistemaAccumulo.PerformLayout()
        Me.Panel_SistemaAccumulo.ResumeLayout(False)
        Me.Panel_SistemaAccumulo.PerformLayout()
        Me.PanelBollitore.ResumeLayout(False)
        Me.PanelBollitore.PerformLayout()
        Me.Panel_Teta.ResumeLayout(False)
        Me.Panel_Teta.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panelmgm.ResumeLayout(False)
        Me.Panelmgm.PerformLayout()
        Me.PanelUbicazione.ResumeLayout(False)
        Me.PanelUbicazione.PerformLayout()
        Me.ExpandablePanel_Ubicazione_Altro.ResumeLayout(False)
        Me.ExpandablePanel_Ubicazione_Altro.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
