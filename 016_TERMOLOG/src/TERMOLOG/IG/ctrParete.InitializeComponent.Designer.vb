Namespace TERMOLOG.IG
Partial Class ctrParete
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrParete))
        Me.TableLayoutPanelStruttura = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbStruttura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.RadioIncludi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblSole = New System.Windows.Forms.Label()
        Me.lblSchermo = New System.Windows.Forms.Label()
        Me.cmbSchermo_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.lblColorazioneinterna = New System.Windows.Forms.Label()
        Me.cmbColorazioneInterna = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbbtrgAmbienteConfinante_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblbtrg = New System.Windows.Forms.Label()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbAllinea = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.lblDisperdeVerso = New System.Windows.Forms.Label()
        Me.lblAllineamento = New System.Windows.Forms.Label()
        Me.lblbtrg2 = New System.Windows.Forms.Label()
        Me.txtBtrg_11300 = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.chkAggettiAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblP1 = New System.Windows.Forms.Label()
        Me.txtDistanzaP1 = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.CtrColore1 = New TERMOLOG.Strumenti.ctrColore()
        Me.txtLL = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.chkMisuraManuale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAltezza = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAltezzaPartenza = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLn = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtHp = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtH1L = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.txtH1n = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.txtH2L = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.txtH2n = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblS = New System.Windows.Forms.Label()
        Me.txtS = New System.Windows.Forms.NumericUpDown()
        Me.lblH = New System.Windows.Forms.Label()
        Me.lblHm = New System.Windows.Forms.Label()
        Me.lblSm = New System.Windows.Forms.Label()
        Me.txtHfin = New System.Windows.Forms.NumericUpDown()
        Me.lblL = New System.Windows.Forms.Label()
        Me.lblLm = New System.Windows.Forms.Label()
        Me.lblHPavm = New System.Windows.Forms.Label()
        Me.txtLfin = New System.Windows.Forms.NumericUpDown()
        Me.txtHPav = New System.Windows.Forms.NumericUpDown()
        Me.lblHPav = New System.Windows.Forms.Label()
        Me.lblRiflettiX = New System.Windows.Forms.Label()
        Me.lblRiflettiY = New System.Windows.Forms.Label()
        Me.chkRilfettiX = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRilfettiY = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblAlli = New System.Windows.Forms.Label()
        Me.cmbAllineamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtLocaleAsopp = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.txtLocaleHc = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.txtLocaleHp = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.chkLocaleOccupato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmbZonaLocale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtLocaleNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelGrafica = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbAllineaCodice = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtGruppo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanelParete = New System.Windows.Forms.TableLayoutPanel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtHP2 = New Syncfusion.Windows.Forms.Tools.DoubleTextBox()
        Me.TableLayoutPanelFinestra = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelParetePavimento = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelLocale = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelStruttura.SuspendLayout()
        CType(Me.txtBtrg_11300, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDistanzaP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH1L, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH1n, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH2L, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH2n, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHfin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLfin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHPav, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocaleAsopp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocaleHc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocaleHp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelGrafica.SuspendLayout()
        Me.TableLayoutPanelParete.SuspendLayout()
        CType(Me.txtHP2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelFinestra.SuspendLayout()
        Me.TableLayoutPanelParetePavimento.SuspendLayout()
        Me.PanelLocale.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanelStruttura
        '
        resources.ApplyResources(Me.TableLayoutPanelStruttura, "TableLayoutPanelStruttura")
        Me.TableLayoutPanelStruttura.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.cmbStruttura, 2, 0)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.RadioIncludi, 2, 6)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.lblSole, 0, 6)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.lblSchermo, 0, 7)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.cmbSchermo_11300, 2, 7)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.lblColorazioneinterna, 0, 8)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.cmbColorazioneInterna, 2, 8)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.cmbbtrgAmbienteConfinante_11300, 2, 4)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.lblbtrg, 0, 4)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.cmbDisperdeVerso, 2, 3)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.cmbAllinea, 2, 1)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.lblDisperdeVerso, 0, 3)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.lblAllineamento, 0, 1)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.lblbtrg2, 0, 5)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.txtBtrg_11300, 2, 5)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.Label31, 0, 9)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.chkAggettiAuto, 2, 9)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.lblP1, 0, 2)
        Me.TableLayoutPanelStruttura.Controls.Add(Me.txtDistanzaP1, 2, 2)
        Me.TableLayoutPanelStruttura.Name = "TableLayoutPanelStruttura"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbStruttura
        '
        resources.ApplyResources(Me.cmbStruttura, "cmbStruttura")
        Me.cmbStruttura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStruttura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStruttura.ForeColor = System.Drawing.Color.Black
        Me.cmbStruttura.FormattingEnabled = True
        Me.cmbStruttura.Name = "cmbStruttura"
        Me.cmbStruttura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'RadioIncludi
        '
        resources.ApplyResources(Me.RadioIncludi, "RadioIncludi")
        Me.RadioIncludi.BackColor = System.Drawing.Color.Transparent
        Me.RadioIncludi.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Tile
        Me.RadioIncludi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioIncludi.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioIncludi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioIncludi.Name = "RadioIncludi"
        Me.RadioIncludi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblSole
        '
        resources.ApplyResources(Me.lblSole, "lblSole")
        Me.lblSole.Name = "lblSole"
        '
        'lblSchermo
        '
        resources.ApplyResources(Me.lblSchermo, "lblSchermo")
        Me.lblSchermo.Name = "lblSchermo"
        '
        'cmbSchermo_11300
        '
        resources.ApplyResources(Me.cmbSchermo_11300, "cmbSchermo_11300")
        Me.cmbSchermo_11300.DisplayMember = "Text"
        Me.cmbSchermo_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSchermo_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchermo_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbSchermo_11300.FormattingEnabled = True
        Me.cmbSchermo_11300.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbSchermo_11300.Name = "cmbSchermo_11300"
        Me.cmbSchermo_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'lblColorazioneinterna
        '
        resources.ApplyResources(Me.lblColorazioneinterna, "lblColorazioneinterna")
        Me.lblColorazioneinterna.Name = "lblColorazioneinterna"
        '
        'cmbColorazioneInterna
        '
        resources.ApplyResources(Me.cmbColorazioneInterna, "cmbColorazioneInterna")
        Me.cmbColorazioneInterna.AutoItemHeight = False
        Me.cmbColorazioneInterna.DisplayMember = "Text"
        Me.cmbColorazioneInterna.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColorazioneInterna.DropDownHeight = 150
        Me.cmbColorazioneInterna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColorazioneInterna.EnablePopupResize = False
        Me.cmbColorazioneInterna.ForeColor = System.Drawing.Color.Black
        Me.cmbColorazioneInterna.FormattingEnabled = True
        Me.cmbColorazioneInterna.Name = "cmbColorazioneInterna"
        Me.cmbColorazioneInterna.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbbtrgAmbienteConfinante_11300
        '
        resources.ApplyResources(Me.cmbbtrgAmbienteConfinante_11300, "cmbbtrgAmbienteConfinante_11300")
        Me.cmbbtrgAmbienteConfinante_11300.DisplayMember = "Text"
        Me.cmbbtrgAmbienteConfinante_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbbtrgAmbienteConfinante_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbbtrgAmbienteConfinante_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbbtrgAmbienteConfinante_11300.FormattingEnabled = True
        Me.cmbbtrgAmbienteConfinante_11300.Name = "cmbbtrgAmbienteConfinante_11300"
        Me.cmbbtrgAmbienteConfinante_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblbtrg
        '
        resources.ApplyResources(Me.lblbtrg, "lblbtrg")
        Me.lblbtrg.Name = "lblbtrg"
        '
        'cmbDisperdeVerso
        '
        resources.ApplyResources(Me.cmbDisperdeVerso, "cmbDisperdeVerso")
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbAllinea
        '
        resources.ApplyResources(Me.cmbAllinea, "cmbAllinea")
        Me.cmbAllinea.AutoItemHeight = False
        Me.cmbAllinea.DisplayMember = "Text"
        Me.cmbAllinea.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAllinea.DropDownHeight = 150
        Me.cmbAllinea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllinea.EnablePopupResize = False
        Me.cmbAllinea.ForeColor = System.Drawing.Color.Black
        Me.cmbAllinea.FormattingEnabled = True
        Me.cmbAllinea.Items.AddRange(New Object() {Me.ComboItem4, Me.ComboItem5, Me.ComboItem6})
        Me.cmbAllinea.Name = "cmbAllinea"
        Me.cmbAllinea.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'lblDisperdeVerso
        '
        resources.ApplyResources(Me.lblDisperdeVerso, "lblDisperdeVerso")
        Me.lblDisperdeVerso.Name = "lblDisperdeVerso"
        '
        'lblAllineamento
        '
        resources.ApplyResources(Me.lblAllineamento, "lblAllineamento")
        Me.lblAllineamento.Name = "lblAllineamento"
        '
        'lblbtrg2
        '
        resources.ApplyResources(Me.lblbtrg2, "lblbtrg2")
        Me.lblbtrg2.Name = "lblbtrg2"
        '
        'txtBtrg_11300
        '
        Me.txtBtrg_11300.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtBtrg_11300.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBtrg_11300.DoubleValue = 0R
        resources.ApplyResources(Me.txtBtrg_11300, "txtBtrg_11300")
        Me.txtBtrg_11300.Name = "txtBtrg_11300"
        Me.txtBtrg_11300.ThemeName = "Default"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'chkAggettiAuto
        '
        resources.ApplyResources(Me.chkAggettiAuto, "chkAggettiAuto")
        Me.chkAggettiAuto.BackColor = System.Drawing.Color.Transparent
        Me.chkAggettiAuto.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Tile
        Me.chkAggettiAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAggettiAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAggettiAuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAggettiAuto.Name = "chkAggettiAuto"
        Me.chkAggettiAuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblP1
        '
        resources.ApplyResources(Me.lblP1, "lblP1")
        Me.lblP1.Name = "lblP1"
        '
        'txtDistanzaP1
        '
        Me.txtDistanzaP1.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtDistanzaP1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistanzaP1.DoubleValue = 0R
        resources.ApplyResources(Me.txtDistanzaP1, "txtDistanzaP1")
        Me.txtDistanzaP1.Name = "txtDistanzaP1"
        Me.txtDistanzaP1.ThemeName = "Default"
        '
        'CtrColore1
        '
        resources.ApplyResources(Me.CtrColore1, "CtrColore1")
        Me.CtrColore1.BackColor = System.Drawing.Color.White
        Me.CtrColore1.ColoreBordo = System.Drawing.Color.White
        Me.CtrColore1.ColoreRiempiemento = System.Drawing.Color.White
        Me.CtrColore1.Name = "CtrColore1"
        Me.CtrColore1.NoSalva = True
        Me.CtrColore1.Solido = False
        Me.CtrColore1.Spessore = 0!
        Me.CtrColore1.Stile = -1
        Me.CtrColore1.TestoPulsante = "Salva combinazione"
        '
        'txtLL
        '
        Me.txtLL.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtLL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLL.DoubleValue = 0R
        resources.ApplyResources(Me.txtLL, "txtLL")
        Me.txtLL.Name = "txtLL"
        Me.txtLL.ThemeName = "Default"
        '
        'chkMisuraManuale
        '
        resources.ApplyResources(Me.chkMisuraManuale, "chkMisuraManuale")
        Me.chkMisuraManuale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMisuraManuale.Name = "chkMisuraManuale"
        Me.chkMisuraManuale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkAltezza
        '
        resources.ApplyResources(Me.chkAltezza, "chkAltezza")
        Me.chkAltezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAltezza.Checked = True
        Me.chkAltezza.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAltezza.CheckValue = "Y"
        Me.chkAltezza.Name = "chkAltezza"
        Me.chkAltezza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkAltezzaPartenza
        '
        resources.ApplyResources(Me.chkAltezzaPartenza, "chkAltezzaPartenza")
        Me.chkAltezzaPartenza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAltezzaPartenza.Name = "chkAltezzaPartenza"
        Me.chkAltezzaPartenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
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
        'txtLn
        '
        Me.txtLn.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtLn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLn.DoubleValue = 0R
        resources.ApplyResources(Me.txtLn, "txtLn")
        Me.txtLn.Name = "txtLn"
        Me.txtLn.ThemeName = "Default"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtHp
        '
        Me.txtHp.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtHp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHp.DoubleValue = 0R
        resources.ApplyResources(Me.txtHp, "txtHp")
        Me.txtHp.Name = "txtHp"
        Me.txtHp.ThemeName = "Default"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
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
        'txtH1L
        '
        Me.txtH1L.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtH1L.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtH1L.DoubleValue = 0R
        resources.ApplyResources(Me.txtH1L, "txtH1L")
        Me.txtH1L.Name = "txtH1L"
        Me.txtH1L.ThemeName = "Default"
        '
        'txtH1n
        '
        Me.txtH1n.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtH1n.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtH1n.DoubleValue = 0R
        resources.ApplyResources(Me.txtH1n, "txtH1n")
        Me.txtH1n.Name = "txtH1n"
        Me.txtH1n.ThemeName = "Default"
        '
        'txtH2L
        '
        Me.txtH2L.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtH2L.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtH2L.DoubleValue = 0R
        resources.ApplyResources(Me.txtH2L, "txtH2L")
        Me.txtH2L.Name = "txtH2L"
        Me.txtH2L.ThemeName = "Default"
        '
        'txtH2n
        '
        Me.txtH2n.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtH2n.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtH2n.DoubleValue = 0R
        resources.ApplyResources(Me.txtH2n, "txtH2n")
        Me.txtH2n.Name = "txtH2n"
        Me.txtH2n.ThemeName = "Default"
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
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'lblS
        '
        resources.ApplyResources(Me.lblS, "lblS")
        Me.lblS.Name = "lblS"
        '
        'txtS
        '
        Me.txtS.DecimalPlaces = 2
        resources.ApplyResources(Me.txtS, "txtS")
        Me.txtS.Name = "txtS"
        '
        'lblH
        '
        resources.ApplyResources(Me.lblH, "lblH")
        Me.lblH.Name = "lblH"
        '
        'lblHm
        '
        resources.ApplyResources(Me.lblHm, "lblHm")
        Me.lblHm.Name = "lblHm"
        '
        'lblSm
        '
        resources.ApplyResources(Me.lblSm, "lblSm")
        Me.lblSm.Name = "lblSm"
        '
        'txtHfin
        '
        Me.txtHfin.DecimalPlaces = 2
        resources.ApplyResources(Me.txtHfin, "txtHfin")
        Me.txtHfin.Name = "txtHfin"
        '
        'lblL
        '
        resources.ApplyResources(Me.lblL, "lblL")
        Me.lblL.Name = "lblL"
        '
        'lblLm
        '
        resources.ApplyResources(Me.lblLm, "lblLm")
        Me.lblLm.Name = "lblLm"
        '
        'lblHPavm
        '
        resources.ApplyResources(Me.lblHPavm, "lblHPavm")
        Me.lblHPavm.Name = "lblHPavm"
        '
        'txtLfin
        '
        Me.txtLfin.DecimalPlaces = 2
        resources.ApplyResources(Me.txtLfin, "txtLfin")
        Me.txtLfin.Name = "txtLfin"
        '
        'txtHPav
        '
        Me.txtHPav.DecimalPlaces = 2
        resources.ApplyResources(Me.txtHPav, "txtHPav")
        Me.txtHPav.Name = "txtHPav"
        '
        'lblHPav
        '
        resources.ApplyResources(Me.lblHPav, "lblHPav")
        Me.lblHPav.Name = "lblHPav"
        '
        'lblRiflettiX
        '
        resources.ApplyResources(Me.lblRiflettiX, "lblRiflettiX")
        Me.lblRiflettiX.Name = "lblRiflettiX"
        '
        'lblRiflettiY
        '
        resources.ApplyResources(Me.lblRiflettiY, "lblRiflettiY")
        Me.lblRiflettiY.Name = "lblRiflettiY"
        '
        'chkRilfettiX
        '
        resources.ApplyResources(Me.chkRilfettiX, "chkRilfettiX")
        Me.chkRilfettiX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRilfettiX.Name = "chkRilfettiX"
        Me.chkRilfettiX.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkRilfettiY
        '
        resources.ApplyResources(Me.chkRilfettiY, "chkRilfettiY")
        Me.chkRilfettiY.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRilfettiY.Name = "chkRilfettiY"
        Me.chkRilfettiY.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblAlli
        '
        resources.ApplyResources(Me.lblAlli, "lblAlli")
        Me.lblAlli.Name = "lblAlli"
        '
        'cmbAllineamento
        '
        resources.ApplyResources(Me.cmbAllineamento, "cmbAllineamento")
        Me.cmbAllineamento.AutoItemHeight = False
        Me.TableLayoutPanelFinestra.SetColumnSpan(Me.cmbAllineamento, 2)
        Me.cmbAllineamento.DisplayMember = "Text"
        Me.cmbAllineamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAllineamento.DropDownHeight = 150
        Me.cmbAllineamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllineamento.EnablePopupResize = False
        Me.cmbAllineamento.ForeColor = System.Drawing.Color.Black
        Me.cmbAllineamento.FormattingEnabled = True
        Me.cmbAllineamento.Items.AddRange(New Object() {Me.ComboItem10, Me.ComboItem8, Me.ComboItem9, Me.ComboItem7})
        Me.cmbAllineamento.Name = "cmbAllineamento"
        Me.cmbAllineamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ComboItem10
        '
        resources.ApplyResources(Me.ComboItem10, "ComboItem10")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'ComboItem9
        '
        resources.ApplyResources(Me.ComboItem9, "ComboItem9")
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtLocaleAsopp
        '
        Me.txtLocaleAsopp.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtLocaleAsopp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocaleAsopp.DoubleValue = 0R
        resources.ApplyResources(Me.txtLocaleAsopp, "txtLocaleAsopp")
        Me.txtLocaleAsopp.Name = "txtLocaleAsopp"
        Me.txtLocaleAsopp.ThemeName = "Default"
        '
        'txtLocaleHc
        '
        Me.txtLocaleHc.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtLocaleHc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocaleHc.DoubleValue = 0R
        resources.ApplyResources(Me.txtLocaleHc, "txtLocaleHc")
        Me.txtLocaleHc.Name = "txtLocaleHc"
        Me.txtLocaleHc.ThemeName = "Default"
        '
        'txtLocaleHp
        '
        Me.txtLocaleHp.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtLocaleHp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocaleHp.DoubleValue = 0R
        resources.ApplyResources(Me.txtLocaleHp, "txtLocaleHp")
        Me.txtLocaleHp.Name = "txtLocaleHp"
        Me.txtLocaleHp.ThemeName = "Default"
        '
        'chkLocaleOccupato
        '
        resources.ApplyResources(Me.chkLocaleOccupato, "chkLocaleOccupato")
        Me.chkLocaleOccupato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLocaleOccupato.Name = "chkLocaleOccupato"
        Me.chkLocaleOccupato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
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
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'cmbZonaLocale
        '
        Me.cmbZonaLocale.AutoItemHeight = False
        Me.cmbZonaLocale.DisplayMember = "Text"
        Me.cmbZonaLocale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZonaLocale.DropDownHeight = 150
        Me.cmbZonaLocale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZonaLocale.EnablePopupResize = False
        Me.cmbZonaLocale.ForeColor = System.Drawing.Color.Black
        Me.cmbZonaLocale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbZonaLocale, "cmbZonaLocale")
        Me.cmbZonaLocale.Name = "cmbZonaLocale"
        Me.cmbZonaLocale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtLocaleNome
        '
        Me.txtLocaleNome.BackColor = System.Drawing.Color.White
        Me.txtLocaleNome.Border.Class = "TextBoxBorder"
        Me.txtLocaleNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtLocaleNome.DisabledBackColor = System.Drawing.Color.White
        Me.txtLocaleNome.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtLocaleNome, "txtLocaleNome")
        Me.txtLocaleNome.Name = "txtLocaleNome"
        Me.txtLocaleNome.PreventEnterBeep = True
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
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
        'TableLayoutPanelGrafica
        '
        resources.ApplyResources(Me.TableLayoutPanelGrafica, "TableLayoutPanelGrafica")
        Me.TableLayoutPanelGrafica.Controls.Add(Me.cmbAllineaCodice, 2, 2)
        Me.TableLayoutPanelGrafica.Controls.Add(Me.CtrColore1, 2, 1)
        Me.TableLayoutPanelGrafica.Controls.Add(Me.Label34, 0, 2)
        Me.TableLayoutPanelGrafica.Controls.Add(Me.Label20, 0, 1)
        Me.TableLayoutPanelGrafica.Controls.Add(Me.Label30, 0, 0)
        Me.TableLayoutPanelGrafica.Controls.Add(Me.txtGruppo, 2, 0)
        Me.TableLayoutPanelGrafica.Name = "TableLayoutPanelGrafica"
        '
        'cmbAllineaCodice
        '
        resources.ApplyResources(Me.cmbAllineaCodice, "cmbAllineaCodice")
        Me.cmbAllineaCodice.AutoItemHeight = False
        Me.cmbAllineaCodice.DisplayMember = "Text"
        Me.cmbAllineaCodice.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAllineaCodice.DropDownHeight = 150
        Me.cmbAllineaCodice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllineaCodice.EnablePopupResize = False
        Me.cmbAllineaCodice.ForeColor = System.Drawing.Color.Black
        Me.cmbAllineaCodice.FormattingEnabled = True
        Me.cmbAllineaCodice.Name = "cmbAllineaCodice"
        Me.cmbAllineaCodice.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.TableLayoutPanelGrafica.SetColumnSpan(Me.Label34, 2)
        Me.Label34.Name = "Label34"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtGruppo
        '
        resources.ApplyResources(Me.txtGruppo, "txtGruppo")
        Me.txtGruppo.BackColor = System.Drawing.Color.White
        Me.txtGruppo.Border.Class = "TextBoxBorder"
        Me.txtGruppo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtGruppo.DisabledBackColor = System.Drawing.Color.White
        Me.txtGruppo.ForeColor = System.Drawing.Color.Black
        Me.txtGruppo.Name = "txtGruppo"
        Me.txtGruppo.PreventEnterBeep = True
        '
        'TableLayoutPanelParete
        '
        resources.ApplyResources(Me.TableLayoutPanelParete, "TableLayoutPanelParete")
        Me.TableLayoutPanelParete.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label6, 1, 0)
        Me.TableLayoutPanelParete.Controls.Add(Me.chkAltezzaPartenza, 2, 5)
        Me.TableLayoutPanelParete.Controls.Add(Me.chkAltezza, 2, 0)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanelParete.Controls.Add(Me.txtHp, 2, 6)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label13, 1, 6)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label12, 0, 6)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label16, 1, 1)
        Me.TableLayoutPanelParete.Controls.Add(Me.txtH1L, 2, 1)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label17, 1, 2)
        Me.TableLayoutPanelParete.Controls.Add(Me.txtH1n, 2, 2)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label14, 0, 3)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label18, 1, 3)
        Me.TableLayoutPanelParete.Controls.Add(Me.txtH2n, 2, 4)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label15, 0, 4)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label19, 1, 4)
        Me.TableLayoutPanelParete.Controls.Add(Me.txtH2L, 2, 3)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label32, 0, 7)
        Me.TableLayoutPanelParete.Controls.Add(Me.Label33, 1, 7)
        Me.TableLayoutPanelParete.Controls.Add(Me.txtHP2, 2, 7)
        Me.TableLayoutPanelParete.Name = "TableLayoutPanelParete"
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
        'txtHP2
        '
        Me.txtHP2.BeforeTouchSize = New System.Drawing.Size(58, 22)
        Me.txtHP2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHP2.DoubleValue = 0R
        resources.ApplyResources(Me.txtHP2, "txtHP2")
        Me.txtHP2.Name = "txtHP2"
        Me.txtHP2.ThemeName = "Default"
        '
        'TableLayoutPanelFinestra
        '
        resources.ApplyResources(Me.TableLayoutPanelFinestra, "TableLayoutPanelFinestra")
        Me.TableLayoutPanelFinestra.Controls.Add(Me.lblHm, 1, 0)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.lblLm, 1, 1)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.lblHPav, 0, 2)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.lblHPavm, 1, 2)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.txtHPav, 2, 2)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.lblAlli, 0, 3)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.cmbAllineamento, 2, 3)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.lblRiflettiX, 0, 4)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.chkRilfettiX, 2, 4)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.lblRiflettiY, 0, 5)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.chkRilfettiY, 2, 5)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.txtHfin, 2, 1)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.txtLfin, 2, 0)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.lblH, 0, 1)
        Me.TableLayoutPanelFinestra.Controls.Add(Me.lblL, 0, 0)
        Me.TableLayoutPanelFinestra.Name = "TableLayoutPanelFinestra"
        '
        'TableLayoutPanelParetePavimento
        '
        resources.ApplyResources(Me.TableLayoutPanelParetePavimento, "TableLayoutPanelParetePavimento")
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.txtLn, 2, 3)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.Label11, 1, 3)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.Label9, 0, 3)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.txtLL, 2, 2)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.lblS, 0, 0)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.Label10, 1, 2)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.chkMisuraManuale, 2, 1)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.lblSm, 1, 0)
        Me.TableLayoutPanelParetePavimento.Controls.Add(Me.txtS, 2, 0)
        Me.TableLayoutPanelParetePavimento.Name = "TableLayoutPanelParetePavimento"
        '
        'PanelLocale
        '
        resources.ApplyResources(Me.PanelLocale, "PanelLocale")
        Me.PanelLocale.Controls.Add(Me.Label28)
        Me.PanelLocale.Controls.Add(Me.txtLocaleHp)
        Me.PanelLocale.Controls.Add(Me.txtLocaleHc)
        Me.PanelLocale.Controls.Add(Me.Label27)
        Me.PanelLocale.Controls.Add(Me.Label26)
        Me.PanelLocale.Controls.Add(Me.txtLocaleAsopp)
        Me.PanelLocale.Controls.Add(Me.txtLocaleNome)
        Me.PanelLocale.Controls.Add(Me.Label24)
        Me.PanelLocale.Controls.Add(Me.cmbZonaLocale)
        Me.PanelLocale.Controls.Add(Me.Label25)
        Me.PanelLocale.Controls.Add(Me.Label29)
        Me.PanelLocale.Controls.Add(Me.chkLocaleOccupato)
        Me.PanelLocale.Controls.Add(Me.Label21)
        Me.PanelLocale.Controls.Add(Me.Label22)
        Me.PanelLocale.Controls.Add(Me.Label23)
        Me.PanelLocale.Name = "PanelLocale"
        '
        'ctrParete
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanelGrafica)
        Me.Controls.Add(Me.PanelLocale)
        Me.Controls.Add(Me.TableLayoutPanelParete)
        Me.Controls.Add(Me.TableLayoutPanelParetePavimento)
        Me.Controls.Add(Me.TableLayoutPanelFinestra)
        Me.Controls.Add(Me.TableLayoutPanelStruttura)
        Me.Name = "ctrParete"
        Me.TableLayoutPanelStruttura.ResumeLayout(False)
        Me.TableLayoutPanelStruttura.PerformLayout()
        CType(Me.txtBtrg_11300, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDistanzaP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH1L, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH1n, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH2L, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH2n, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHfin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLfin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHPav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocaleAsopp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocaleHc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocaleHp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelGrafica.ResumeLayout(False)
        Me.TableLayoutPanelGrafica.PerformLayout()
        Me.TableLayoutPanelParete.ResumeLayout(False)
        Me.TableLayoutPanelParete.PerformLayout()
        CType(Me.txtHP2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelFinestra.ResumeLayout(False)
        Me.TableLayoutPanelFinestra.PerformLayout()
        Me.TableLayoutPanelParetePavimento.ResumeLayout(False)
        Me.TableLayoutPanelParetePavimento.PerformLayout()
        Me.PanelLocale.ResumeLayout(False)
        Me.PanelLocale.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
