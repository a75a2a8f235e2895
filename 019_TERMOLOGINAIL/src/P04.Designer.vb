Partial Class P04
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ExpValvolaTreVie = New System.Windows.Forms.Panel()
        Me.CtrTitolo4 = New ctrTitolo()
        Me.LogicalLabel36 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel35 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_V3VDiam = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_V3VDiamInt = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel14 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel18 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ExpVasoEspansioneAperto = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkCalcTubazioneSicurezza = New System.Windows.Forms.CheckBox()
        Me.LogicalLabel29 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel31 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_selsVaso_VA_TSProtGelo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel39 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_Vaso_VA_TSDiamMinIn = New RensaTra.Controlli.LogicalTextBox()
        Me.ButCalcTuboSic = New DevComponents.DotNetBar.ButtonX()
        Me.LogicalLabel30 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkCalcTuboCarico = New System.Windows.Forms.CheckBox()
        Me.LogicalLabel34 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel33 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_selsVaso_VA_TCProtGelo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel40 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_Vaso_VA_TCDiamMinIn = New RensaTra.Controlli.LogicalTextBox()
        Me.ButCalcTuboCar = New DevComponents.DotNetBar.ButtonX()
        Me.LogicalLabel32 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.PanelCalcolaTubazioneSicurezza = New System.Windows.Forms.Panel()
        Me.LogicalLabel92 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dDveroT = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel93 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel94 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel95 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dDminT = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_dQT = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel96 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel97 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.PanelCalcolaTuboCarico = New System.Windows.Forms.Panel()
        Me.LogicalLabel98 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dDveroT_2 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel99 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel100 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel101 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dDminT_2 = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_dQT_2 = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel102 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel103 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.P04_VA_TPDiamInt = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel26 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel25 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_selsVaso_VA_TPProtGelo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel27 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel28 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_selsVaso_VA_TPScaricoVisibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel38 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.P04_VA_SfogoDiamInt = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel6 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_selsVaso_VA_SfogoProtGelo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel37 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chkCalcoloVasoAperto = New System.Windows.Forms.CheckBox()
        Me.LogicalLabel7 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VA_CapTot = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_VA_CapUt = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_VA_Dis = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel83 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel81 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel82 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.PanelCalcoloVasoAperto = New System.Windows.Forms.Panel()
        Me.LogicalLabel104 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel105 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel106 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dVA_VolVero = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_dVA_VolVA = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel107 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel108 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_dVA_tm = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel111 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.CtrTitolo2 = New ctrTitolo()
        Me.ExpDatiTecnici = New System.Windows.Forms.Panel()
        Me.CtrTitolo1 = New ctrTitolo()
        Me.tipBoxTipoVaso = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipBoxSelezioneGeneratori = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LogicalLabel60 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel59 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_selVaso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P04_VC_PotGlob = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_Cont_Acqua = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_Rif_Gen = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel10 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ExpDispSicurezzaTemp = New System.Windows.Forms.Panel()
        Me.CtrTitolo7 = New ctrTitolo()
        Me.P04_sels_DSTValvComb = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel43 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_DSTValvFlu = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel42 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_DSTSistFlu = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel41 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel21 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_DSTtemp = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel8 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ExpValvolaScaricoTermico = New System.Windows.Forms.Panel()
        Me.CtrTitolo6 = New ctrTitolo()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelValvolaScaricoTermico = New System.Windows.Forms.Panel()
        Me.chkCalcoloScaricoTer = New System.Windows.Forms.CheckBox()
        Me.P04_VSCPortata = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel19 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel16 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_VSC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel15 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.PanelCalcoloValScaricoTer = New System.Windows.Forms.Panel()
        Me.butSelezionaValScar = New DevComponents.DotNetBar.ButtonX()
        Me.LogicalLabel112 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel113 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_QScaricoVera = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel114 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel115 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel116 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_QminScarico = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_dQScarico = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel117 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_ModelloValvScarT = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_MarcaValvScarT = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel118 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel119 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.PanelValvolaScaricoTermico2 = New System.Windows.Forms.Panel()
        Me.P04_sel_VSCrei = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel17 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VSCDesc = New RensaTra.Controlli.LogicalTextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.chkValvolaScaricoPresente = New System.Windows.Forms.CheckBox()
        Me.ExpDispositiviControllo = New System.Windows.Forms.Panel()
        Me.CtrTitolo5 = New ctrTitolo()
        Me.LogicalLabel20 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_DCfino = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_DCgradi = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_DCMan = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel22 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel23 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel24 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ExpDispProtezione = New System.Windows.Forms.Panel()
        Me.CtrTitolo8 = New ctrTitolo()
        Me.P04_sels_DPFlus = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel46 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_DPIntBloc2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel48 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_DPProtliv = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel49 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_DPIntReg = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel9 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_DPIntBloc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel44 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_DPPresBloc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel45 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_DPTar = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel47 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ExpDispSistSpecCombSol = New System.Windows.Forms.Panel()
        Me.CtrTitolo9 = New ctrTitolo()
        Me.P04_Note = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel58 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_chk_CSScam = New System.Windows.Forms.CheckBox()
        Me.P04_chk_CSDis = New System.Windows.Forms.CheckBox()
        Me.P04_chk_CSRisc = New System.Windows.Forms.CheckBox()
        Me.LogicalLabel57 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_CSCircNat = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel50 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_CSScar = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel51 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_CSFoc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel52 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_CSAllAcu = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel53 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_CSAllOttico = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel54 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sels_CSAria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel55 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_Allegati = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel56 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ExpVasoEspansioneChiuso = New System.Windows.Forms.Panel()
        Me.CtrTitolo3 = New ctrTitolo()
        Me.butSelezionaVasoChiuso = New DevComponents.DotNetBar.ButtonX()
        Me.P04_VC_Modello = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P04_VC_Fabbricante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.LogicalLabel91 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel90 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel71 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VC_Nfabbrica = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel89 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel88 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel87 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel86 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel67 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VC_PorScar = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel70 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VC_SovrP = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel73 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VC_PresTar = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_VC_DiaOri = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel75 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel85 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VC_Ncirc = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_selVaso_VC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LogicalLabel84 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel61 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel62 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel63 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel64 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel65 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VC_NValvole = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel66 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel68 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VC_DiaTC = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel69 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel72 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VC_PresPT = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel74 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_sel_VC_Tipovalvole = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.P04_VC_PresP1 = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_VC_DisVS = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel76 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.P04_VC_Dis = New RensaTra.Controlli.LogicalTextBox()
        Me.P04_VC_CapTot = New RensaTra.Controlli.LogicalTextBox()
        Me.LogicalLabel77 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel78 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel79 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel80 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.ExpValvolaTreVie.SuspendLayout()
        Me.ExpVasoEspansioneAperto.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelCalcolaTubazioneSicurezza.SuspendLayout()
        Me.PanelCalcolaTuboCarico.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.PanelCalcoloVasoAperto.SuspendLayout()
        Me.ExpDatiTecnici.SuspendLayout()
        CType(Me.tipBoxTipoVaso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipBoxSelezioneGeneratori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpDispSicurezzaTemp.SuspendLayout()
        Me.ExpValvolaScaricoTermico.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelValvolaScaricoTermico.SuspendLayout()
        Me.PanelCalcoloValScaricoTer.SuspendLayout()
        Me.PanelValvolaScaricoTermico2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.ExpDispositiviControllo.SuspendLayout()
        Me.ExpDispProtezione.SuspendLayout()
        Me.ExpDispSistSpecCombSol.SuspendLayout()
        Me.ExpVasoEspansioneChiuso.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpValvolaTreVie
        '
        Me.ExpValvolaTreVie.AutoSize = True
        Me.ExpValvolaTreVie.Controls.Add(Me.CtrTitolo4)
        Me.ExpValvolaTreVie.Controls.Add(Me.LogicalLabel36)
        Me.ExpValvolaTreVie.Controls.Add(Me.LogicalLabel35)
        Me.ExpValvolaTreVie.Controls.Add(Me.P04_V3VDiam)
        Me.ExpValvolaTreVie.Controls.Add(Me.P04_V3VDiamInt)
        Me.ExpValvolaTreVie.Controls.Add(Me.LogicalLabel14)
        Me.ExpValvolaTreVie.Controls.Add(Me.LogicalLabel18)
        Me.ExpValvolaTreVie.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpValvolaTreVie.Location = New System.Drawing.Point(10, 1490)
        Me.ExpValvolaTreVie.Name = "ExpValvolaTreVie"
        Me.ExpValvolaTreVie.Padding = New System.Windows.Forms.Padding(1, 1, 1, 10)
        Me.ExpValvolaTreVie.Size = New System.Drawing.Size(837, 153)
        Me.ExpValvolaTreVie.TabIndex = 3
        Me.ExpValvolaTreVie.Text = "VALVOLA A TRE VIE DI INTERCETTAZIONE DEL GENERATORE"
        '
        'CtrTitolo4
        '
        Me.CtrTitolo4.BackColor = System.Drawing.Color.White
        Me.CtrTitolo4.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTitolo4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTitolo4.Location = New System.Drawing.Point(1, 1)
        Me.CtrTitolo4.Name = "CtrTitolo4"
        Me.CtrTitolo4.Size = New System.Drawing.Size(835, 36)
        Me.CtrTitolo4.TabIndex = 17
        Me.CtrTitolo4.Titolo = "INSTALLATORE"
        '
        'LogicalLabel36
        '
        Me.LogicalLabel36.AutoSize = True
        Me.LogicalLabel36.BackColor = System.Drawing.Color.White
        Me.LogicalLabel36.Location = New System.Drawing.Point(114, 121)
        Me.LogicalLabel36.Name = "LogicalLabel36"
        Me.LogicalLabel36.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel36.TabIndex = 5
        Me.LogicalLabel36.Text = "mm"
        '
        'LogicalLabel35
        '
        Me.LogicalLabel35.AutoSize = True
        Me.LogicalLabel35.BackColor = System.Drawing.Color.White
        Me.LogicalLabel35.Location = New System.Drawing.Point(114, 67)
        Me.LogicalLabel35.Name = "LogicalLabel35"
        Me.LogicalLabel35.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel35.TabIndex = 2
        Me.LogicalLabel35.Text = "mm"
        '
        'P04_V3VDiam
        '
        Me.P04_V3VDiam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_V3VDiam.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_V3VDiam.Location = New System.Drawing.Point(18, 61)
        Me.P04_V3VDiam.Name = "P04_V3VDiam"
        Me.P04_V3VDiam.Size = New System.Drawing.Size(91, 25)
        Me.P04_V3VDiam.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PartiteDecimali
        Me.P04_V3VDiam.TabIndex = 41
        Me.P04_V3VDiam.Text = "0"
        Me.P04_V3VDiam.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_V3VDiam.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.LimiteAMeZero
        Me.P04_V3VDiam.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeriDecimali
        Me.P04_V3VDiam.ValoreMaxValidazione = 0R
        Me.P04_V3VDiam.ValoreMinValidazione = 0R
        '
        'P04_V3VDiamInt
        '
        Me.P04_V3VDiamInt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_V3VDiamInt.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_V3VDiamInt.Location = New System.Drawing.Point(18, 115)
        Me.P04_V3VDiamInt.Name = "P04_V3VDiamInt"
        Me.P04_V3VDiamInt.Size = New System.Drawing.Size(91, 25)
        Me.P04_V3VDiamInt.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PartiteDecimali
        Me.P04_V3VDiamInt.TabIndex = 42
        Me.P04_V3VDiamInt.Text = "0"
        Me.P04_V3VDiamInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_V3VDiamInt.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.LimiteAMeZero
        Me.P04_V3VDiamInt.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeriDecimali
        Me.P04_V3VDiamInt.ValoreMaxValidazione = 0R
        Me.P04_V3VDiamInt.ValoreMinValidazione = 0R
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.AutoSize = True
        Me.LogicalLabel14.BackColor = System.Drawing.Color.White
        Me.LogicalLabel14.Location = New System.Drawing.Point(12, 99)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(173, 13)
        Me.LogicalLabel14.TabIndex = 3
        Me.LogicalLabel14.Text = "Tubo di sfogo: diametro interno"
        '
        'LogicalLabel18
        '
        Me.LogicalLabel18.AutoSize = True
        Me.LogicalLabel18.BackColor = System.Drawing.Color.White
        Me.LogicalLabel18.Location = New System.Drawing.Point(12, 45)
        Me.LogicalLabel18.Name = "LogicalLabel18"
        Me.LogicalLabel18.Size = New System.Drawing.Size(120, 13)
        Me.LogicalLabel18.TabIndex = 0
        Me.LogicalLabel18.Text = "Diametro della valvola"
        '
        'ExpVasoEspansioneAperto
        '
        Me.ExpVasoEspansioneAperto.AutoSize = True
        Me.ExpVasoEspansioneAperto.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpVasoEspansioneAperto.Controls.Add(Me.CtrTitolo2)
        Me.ExpVasoEspansioneAperto.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpVasoEspansioneAperto.Location = New System.Drawing.Point(10, 158)
        Me.ExpVasoEspansioneAperto.Name = "ExpVasoEspansioneAperto"
        Me.ExpVasoEspansioneAperto.Padding = New System.Windows.Forms.Padding(1, 1, 1, 10)
        Me.ExpVasoEspansioneAperto.Size = New System.Drawing.Size(837, 824)
        Me.ExpVasoEspansioneAperto.TabIndex = 1
        Me.ExpVasoEspansioneAperto.Text = "VASO DI ESPANSIONE APERTO"
        Me.ExpVasoEspansioneAperto.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelCalcolaTubazioneSicurezza, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelCalcolaTuboCarico, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelCalcoloVasoAperto, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 37)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(835, 777)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.chkCalcTubazioneSicurezza)
        Me.Panel1.Controls.Add(Me.LogicalLabel29)
        Me.Panel1.Controls.Add(Me.LogicalLabel31)
        Me.Panel1.Controls.Add(Me.P04_selsVaso_VA_TSProtGelo)
        Me.Panel1.Controls.Add(Me.LogicalLabel39)
        Me.Panel1.Controls.Add(Me.P04_Vaso_VA_TSDiamMinIn)
        Me.Panel1.Controls.Add(Me.ButCalcTuboSic)
        Me.Panel1.Controls.Add(Me.LogicalLabel30)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 373)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(835, 56)
        Me.Panel1.TabIndex = 4
        '
        'chkCalcTubazioneSicurezza
        '
        Me.chkCalcTubazioneSicurezza.AutoSize = True
        Me.chkCalcTubazioneSicurezza.BackColor = System.Drawing.Color.White
        Me.chkCalcTubazioneSicurezza.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkCalcTubazioneSicurezza.Location = New System.Drawing.Point(372, 24)
        Me.chkCalcTubazioneSicurezza.Name = "chkCalcTubazioneSicurezza"
        Me.chkCalcTubazioneSicurezza.Size = New System.Drawing.Size(107, 23)
        Me.chkCalcTubazioneSicurezza.TabIndex = 11
        Me.chkCalcTubazioneSicurezza.Text = "Ricava valore"
        Me.chkCalcTubazioneSicurezza.UseVisualStyleBackColor = False
        '
        'LogicalLabel29
        '
        Me.LogicalLabel29.AutoSize = True
        Me.LogicalLabel29.BackColor = System.Drawing.Color.White
        Me.LogicalLabel29.Location = New System.Drawing.Point(12, 6)
        Me.LogicalLabel29.Name = "LogicalLabel29"
        Me.LogicalLabel29.Size = New System.Drawing.Size(93, 13)
        Me.LogicalLabel29.TabIndex = 24
        Me.LogicalLabel29.Text = "Tubazione di sic."
        '
        'LogicalLabel31
        '
        Me.LogicalLabel31.AutoSize = True
        Me.LogicalLabel31.BackColor = System.Drawing.Color.White
        Me.LogicalLabel31.Location = New System.Drawing.Point(241, 9)
        Me.LogicalLabel31.Name = "LogicalLabel31"
        Me.LogicalLabel31.Size = New System.Drawing.Size(107, 13)
        Me.LogicalLabel31.TabIndex = 28
        Me.LogicalLabel31.Text = "Protezione dal gelo"
        '
        'P04_selsVaso_VA_TSProtGelo
        '
        Me.P04_selsVaso_VA_TSProtGelo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_selsVaso_VA_TSProtGelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_selsVaso_VA_TSProtGelo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_selsVaso_VA_TSProtGelo.ForeColor = System.Drawing.Color.Black
        Me.P04_selsVaso_VA_TSProtGelo.FormattingEnabled = True
        Me.P04_selsVaso_VA_TSProtGelo.ItemHeight = 19
        Me.P04_selsVaso_VA_TSProtGelo.Location = New System.Drawing.Point(241, 28)
        Me.P04_selsVaso_VA_TSProtGelo.Name = "P04_selsVaso_VA_TSProtGelo"
        Me.P04_selsVaso_VA_TSProtGelo.Size = New System.Drawing.Size(71, 25)
        Me.P04_selsVaso_VA_TSProtGelo.TabIndex = 10
        '
        'LogicalLabel39
        '
        Me.LogicalLabel39.AutoSize = True
        Me.LogicalLabel39.BackColor = System.Drawing.Color.White
        Me.LogicalLabel39.Location = New System.Drawing.Point(110, 28)
        Me.LogicalLabel39.Name = "LogicalLabel39"
        Me.LogicalLabel39.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel39.TabIndex = 27
        Me.LogicalLabel39.Text = "mm"
        '
        'P04_Vaso_VA_TSDiamMinIn
        '
        Me.P04_Vaso_VA_TSDiamMinIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_Vaso_VA_TSDiamMinIn.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_Vaso_VA_TSDiamMinIn.Location = New System.Drawing.Point(12, 22)
        Me.P04_Vaso_VA_TSDiamMinIn.Name = "P04_Vaso_VA_TSDiamMinIn"
        Me.P04_Vaso_VA_TSDiamMinIn.Size = New System.Drawing.Size(91, 25)
        Me.P04_Vaso_VA_TSDiamMinIn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PartiteDecimali
        Me.P04_Vaso_VA_TSDiamMinIn.TabIndex = 9
        Me.P04_Vaso_VA_TSDiamMinIn.Text = "0"
        Me.P04_Vaso_VA_TSDiamMinIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_Vaso_VA_TSDiamMinIn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.LimiteAMeZero
        Me.P04_Vaso_VA_TSDiamMinIn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeriDecimali
        Me.P04_Vaso_VA_TSDiamMinIn.ValoreMaxValidazione = 0R
        Me.P04_Vaso_VA_TSDiamMinIn.ValoreMinValidazione = 0R
        '
        'ButCalcTuboSic
        '
        Me.ButCalcTuboSic.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButCalcTuboSic.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.ButCalcTuboSic.Location = New System.Drawing.Point(479, 24)
        Me.ButCalcTuboSic.Name = "ButCalcTuboSic"
        Me.ButCalcTuboSic.Size = New System.Drawing.Size(21, 21)
        Me.ButCalcTuboSic.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButCalcTuboSic.TabIndex = 12
        Me.ButCalcTuboSic.Tooltip = "Calcola"
        Me.ButCalcTuboSic.Visible = False
        '
        'LogicalLabel30
        '
        Me.LogicalLabel30.AutoSize = True
        Me.LogicalLabel30.BackColor = System.Drawing.Color.White
        Me.LogicalLabel30.Location = New System.Drawing.Point(109, 6)
        Me.LogicalLabel30.Name = "LogicalLabel30"
        Me.LogicalLabel30.Size = New System.Drawing.Size(99, 13)
        Me.LogicalLabel30.TabIndex = 25
        Me.LogicalLabel30.Text = "Diametro min. int."
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.chkCalcTuboCarico)
        Me.Panel2.Controls.Add(Me.LogicalLabel34)
        Me.Panel2.Controls.Add(Me.LogicalLabel33)
        Me.Panel2.Controls.Add(Me.P04_selsVaso_VA_TCProtGelo)
        Me.Panel2.Controls.Add(Me.LogicalLabel40)
        Me.Panel2.Controls.Add(Me.P04_Vaso_VA_TCDiamMinIn)
        Me.Panel2.Controls.Add(Me.ButCalcTuboCar)
        Me.Panel2.Controls.Add(Me.LogicalLabel32)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 579)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(835, 51)
        Me.Panel2.TabIndex = 6
        '
        'chkCalcTuboCarico
        '
        Me.chkCalcTuboCarico.AutoSize = True
        Me.chkCalcTuboCarico.BackColor = System.Drawing.Color.White
        Me.chkCalcTuboCarico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkCalcTuboCarico.Location = New System.Drawing.Point(345, 24)
        Me.chkCalcTuboCarico.Name = "chkCalcTuboCarico"
        Me.chkCalcTuboCarico.Size = New System.Drawing.Size(107, 23)
        Me.chkCalcTuboCarico.TabIndex = 18
        Me.chkCalcTuboCarico.Text = "Ricava valore"
        Me.chkCalcTuboCarico.UseVisualStyleBackColor = False
        '
        'LogicalLabel34
        '
        Me.LogicalLabel34.AutoSize = True
        Me.LogicalLabel34.BackColor = System.Drawing.Color.White
        Me.LogicalLabel34.Location = New System.Drawing.Point(12, 7)
        Me.LogicalLabel34.Name = "LogicalLabel34"
        Me.LogicalLabel34.Size = New System.Drawing.Size(80, 13)
        Me.LogicalLabel34.TabIndex = 41
        Me.LogicalLabel34.Text = "Tubo di carico"
        '
        'LogicalLabel33
        '
        Me.LogicalLabel33.AutoSize = True
        Me.LogicalLabel33.BackColor = System.Drawing.Color.White
        Me.LogicalLabel33.Location = New System.Drawing.Point(241, 7)
        Me.LogicalLabel33.Name = "LogicalLabel33"
        Me.LogicalLabel33.Size = New System.Drawing.Size(107, 13)
        Me.LogicalLabel33.TabIndex = 45
        Me.LogicalLabel33.Text = "Protezione dal gelo"
        '
        'P04_selsVaso_VA_TCProtGelo
        '
        Me.P04_selsVaso_VA_TCProtGelo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.P04_selsVaso_VA_TCProtGelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.P04_selsVaso_VA_TCProtGelo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_selsVaso_VA_TCProtGelo.ForeColor = System.Drawing.Color.Black
        Me.P04_selsVaso_VA_TCProtGelo.FormattingEnabled = True
        Me.P04_selsVaso_VA_TCProtGelo.ItemHeight = 19
        Me.P04_selsVaso_VA_TCProtGelo.Location = New System.Drawing.Point(241, 23)
        Me.P04_selsVaso_VA_TCProtGelo.Name = "P04_selsVaso_VA_TCProtGelo"
        Me.P04_selsVaso_VA_TCProtGelo.Size = New System.Drawing.Size(71, 25)
        Me.P04_selsVaso_VA_TCProtGelo.TabIndex = 17
        '
        'LogicalLabel40
        '
        Me.LogicalLabel40.AutoSize = True
        Me.LogicalLabel40.BackColor = System.Drawing.Color.White
        Me.LogicalLabel40.Location = New System.Drawing.Point(110, 29)
        Me.LogicalLabel40.Name = "LogicalLabel40"
        Me.LogicalLabel40.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel40.TabIndex = 44
        Me.LogicalLabel40.Text = "mm"
        '
        'P04_Vaso_VA_TCDiamMinIn
        '
        Me.P04_Vaso_VA_TCDiamMinIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_Vaso_VA_TCDiamMinIn.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_Vaso_VA_TCDiamMinIn.Location = New System.Drawing.Point(12, 23)
        Me.P04_Vaso_VA_TCDiamMinIn.Name = "P04_Vaso_VA_TCDiamMinIn"
        Me.P04_Vaso_VA_TCDiamMinIn.Size = New System.Drawing.Size(91, 25)
        Me.P04_Vaso_VA_TCDiamMinIn.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PartiteDecimali
        Me.P04_Vaso_VA_TCDiamMinIn.TabIndex = 16
        Me.P04_Vaso_VA_TCDiamMinIn.Text = "0"
        Me.P04_Vaso_VA_TCDiamMinIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_Vaso_VA_TCDiamMinIn.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.LimiteAMeZero
        Me.P04_Vaso_VA_TCDiamMinIn.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeriDecimali
        Me.P04_Vaso_VA_TCDiamMinIn.ValoreMaxValidazione = 0R
        Me.P04_Vaso_VA_TCDiamMinIn.ValoreMinValidazione = 0R
        '
        'ButCalcTuboCar
        '
        Me.ButCalcTuboCar.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButCalcTuboCar.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.ButCalcTuboCar.Location = New System.Drawing.Point(458, 25)
        Me.ButCalcTuboCar.Name = "ButCalcTuboCar"
        Me.ButCalcTuboCar.Size = New System.Drawing.Size(21, 21)
        Me.ButCalcTuboCar.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButCalcTuboCar.TabIndex = 19
        Me.ButCalcTuboCar.Tooltip = "Calcola"
        Me.ButCalcTuboCar.Visible = False
        '
        'LogicalLabel32
        '
        Me.LogicalLabel32.AutoSize = True
        Me.LogicalLabel32.BackColor = System.Drawing.Color.White
        Me.LogicalLabel32.Location = New System.Drawing.Point(98, 7)
        Me.LogicalLabel32.Name = "LogicalLabel32"
        Me.LogicalLabel32.Size = New System.Drawing.Size(99, 13)
        Me.LogicalLabel32.TabIndex = 42
        Me.LogicalLabel32.Text = "Diametro min. int."
        '
        'PanelCalcolaTubazioneSicurezza
        '
        Me.PanelCalcolaTubazioneSicurezza.BackColor = System.Drawing.Color.White
        Me.PanelCalcolaTubazioneSicurezza.Controls.Add(Me.LogicalLabel92)
        Me.PanelCalcolaTubazioneSicurezza.Controls.Add(Me.P04_dDveroT)
        Me.PanelCalcolaTubazioneSicurezza.Controls.Add(Me.LogicalLabel93)
        Me.PanelCalcolaTubazioneSicurezza.Controls.Add(Me.LogicalLabel94)
        Me.PanelCalcolaTubazioneSicurezza.Controls.Add(Me.LogicalLabel95)
        Me.PanelCalcolaTubazioneSicurezza.Controls.Add(Me.P04_dDminT)
        Me.PanelCalcolaTubazioneSicurezza.Controls.Add(Me.P04_dQT)
        Me.PanelCalcolaTubazioneSicurezza.Controls.Add(Me.LogicalLabel96)
        Me.PanelCalcolaTubazioneSicurezza.Controls.Add(Me.LogicalLabel97)
        Me.PanelCalcolaTubazioneSicurezza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCalcolaTubazioneSicurezza.Location = New System.Drawing.Point(0, 429)
        Me.PanelCalcolaTubazioneSicurezza.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelCalcolaTubazioneSicurezza.Name = "PanelCalcolaTubazioneSicurezza"
        Me.PanelCalcolaTubazioneSicurezza.Size = New System.Drawing.Size(835, 150)
        Me.PanelCalcolaTubazioneSicurezza.TabIndex = 5
        Me.PanelCalcolaTubazioneSicurezza.Visible = False
        '
        'LogicalLabel92
        '
        Me.LogicalLabel92.AutoSize = True
        Me.LogicalLabel92.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel92.Location = New System.Drawing.Point(110, 119)
        Me.LogicalLabel92.Name = "LogicalLabel92"
        Me.LogicalLabel92.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel92.TabIndex = 40
        Me.LogicalLabel92.Text = "mm"
        '
        'P04_dDveroT
        '
        Me.P04_dDveroT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dDveroT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dDveroT.Location = New System.Drawing.Point(12, 116)
        Me.P04_dDveroT.Name = "P04_dDveroT"
        Me.P04_dDveroT.Size = New System.Drawing.Size(90, 25)
        Me.P04_dDveroT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PartiteDecimali
        Me.P04_dDveroT.TabIndex = 15
        Me.P04_dDveroT.Text = "0"
        Me.P04_dDveroT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dDveroT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.LimiteAMeZero
        Me.P04_dDveroT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeriDecimali
        Me.P04_dDveroT.ValoreMaxValidazione = 0R
        Me.P04_dDveroT.ValoreMinValidazione = 0R
        '
        'LogicalLabel93
        '
        Me.LogicalLabel93.AutoSize = True
        Me.LogicalLabel93.BackColor = System.Drawing.Color.White
        Me.LogicalLabel93.Location = New System.Drawing.Point(12, 100)
        Me.LogicalLabel93.Name = "LogicalLabel93"
        Me.LogicalLabel93.Size = New System.Drawing.Size(204, 13)
        Me.LogicalLabel93.TabIndex = 38
        Me.LogicalLabel93.Text = "Diametro interno del tubo di sicurezza"
        '
        'LogicalLabel94
        '
        Me.LogicalLabel94.AutoSize = True
        Me.LogicalLabel94.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel94.Location = New System.Drawing.Point(110, 73)
        Me.LogicalLabel94.Name = "LogicalLabel94"
        Me.LogicalLabel94.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel94.TabIndex = 37
        Me.LogicalLabel94.Text = "mm"
        '
        'LogicalLabel95
        '
        Me.LogicalLabel95.AutoSize = True
        Me.LogicalLabel95.BackColor = System.Drawing.Color.Transparent
        Me.LogicalLabel95.Location = New System.Drawing.Point(110, 25)
        Me.LogicalLabel95.Name = "LogicalLabel95"
        Me.LogicalLabel95.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel95.TabIndex = 34
        Me.LogicalLabel95.Text = "kW"
        '
        'P04_dDminT
        '
        Me.P04_dDminT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dDminT.Enabled = False
        Me.P04_dDminT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dDminT.Location = New System.Drawing.Point(12, 67)
        Me.P04_dDminT.Name = "P04_dDminT"
        Me.P04_dDminT.Size = New System.Drawing.Size(90, 25)
        Me.P04_dDminT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PartiteDecimali
        Me.P04_dDminT.TabIndex = 14
        Me.P04_dDminT.Text = "0"
        Me.P04_dDminT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dDminT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.LimiteAMeZero
        Me.P04_dDminT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeriDecimali
        Me.P04_dDminT.ValoreMaxValidazione = 0R
        Me.P04_dDminT.ValoreMinValidazione = 0R
        '
        'P04_dQT
        '
        Me.P04_dQT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dQT.Enabled = False
        Me.P04_dQT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dQT.Location = New System.Drawing.Point(12, 22)
        Me.P04_dQT.Name = "P04_dQT"
        Me.P04_dQT.Size = New System.Drawing.Size(90, 25)
        Me.P04_dQT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PartiteDecimali
        Me.P04_dQT.TabIndex = 13
        Me.P04_dQT.Text = "0"
        Me.P04_dQT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dQT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.LimiteAMeZero
        Me.P04_dQT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeriDecimali
        Me.P04_dQT.ValoreMaxValidazione = 0R
        Me.P04_dQT.ValoreMinValidazione = 0R
        '
        'LogicalLabel96
        '
        Me.LogicalLabel96.AutoSize = True
        Me.LogicalLabel96.BackColor = System.Drawing.Color.White
        Me.LogicalLabel96.Location = New System.Drawing.Point(12, 6)
        Me.LogicalLabel96.Name = "LogicalLabel96"
        Me.LogicalLabel96.Size = New System.Drawing.Size(204, 13)
        Me.LogicalLabel96.TabIndex = 32
        Me.LogicalLabel96.Text = "Potenza nominale del o dei generatori"
        '
        'LogicalLabel97
        '
        Me.LogicalLabel97.AutoSize = True
        Me.LogicalLabel97.BackColor = System.Drawing.Color.White
        Me.LogicalLabel97.Location = New System.Drawing.Point(12, 51)
        Me.LogicalLabel97.Name = "LogicalLabel97"
        Me.LogicalLabel97.Size = New System.Drawing.Size(245, 13)
        Me.LogicalLabel97.TabIndex = 35
        Me.LogicalLabel97.Text = "Diametro interno minimo del tubo di sicurezza"
        '
        'PanelCalcolaTuboCarico
        '
        Me.PanelCalcolaTuboCarico.AutoSize = True
        Me.PanelCalcolaTuboCarico.BackColor = System.Drawing.Color.White
        Me.PanelCalcolaTuboCarico.Controls.Add(Me.LogicalLabel98)
        Me.PanelCalcolaTuboCarico.Controls.Add(Me.P04_dDveroT_2)
        Me.PanelCalcolaTuboCarico.Controls.Add(Me.LogicalLabel99)
        Me.PanelCalcolaTuboCarico.Controls.Add(Me.LogicalLabel100)
        Me.PanelCalcolaTuboCarico.Controls.Add(Me.LogicalLabel101)
        Me.PanelCalcolaTuboCarico.Controls.Add(Me.P04_dDminT_2)
        Me.PanelCalcolaTuboCarico.Controls.Add(Me.P04_dQT_2)
        Me.PanelCalcolaTuboCarico.Controls.Add(Me.LogicalLabel102)
        Me.PanelCalcolaTuboCarico.Controls.Add(Me.LogicalLabel103)
        Me.PanelCalcolaTuboCarico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCalcolaTuboCarico.Location = New System.Drawing.Point(0, 630)
        Me.PanelCalcolaTuboCarico.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelCalcolaTuboCarico.Name = "PanelCalcolaTuboCarico"
        Me.PanelCalcolaTuboCarico.Size = New System.Drawing.Size(835, 147)
        Me.PanelCalcolaTuboCarico.TabIndex = 7
        Me.PanelCalcolaTuboCarico.Visible = False
        '
        'LogicalLabel98
        '
        Me.LogicalLabel98.AutoSize = True
        Me.LogicalLabel98.BackColor = System.Drawing.Color.White
        Me.LogicalLabel98.Location = New System.Drawing.Point(110, 123)
        Me.LogicalLabel98.Name = "LogicalLabel98"
        Me.LogicalLabel98.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel98.TabIndex = 57
        Me.LogicalLabel98.Text = "mm"
        '
        'P04_dDveroT_2
        '
        Me.P04_dDveroT_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dDveroT_2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dDveroT_2.Location = New System.Drawing.Point(12, 119)
        Me.P04_dDveroT_2.Name = "P04_dDveroT_2"
        Me.P04_dDveroT_2.Size = New System.Drawing.Size(90, 25)
        Me.P04_dDveroT_2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PartiteDecimali
        Me.P04_dDveroT_2.TabIndex = 22
        Me.P04_dDveroT_2.Text = "0"
        Me.P04_dDveroT_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dDveroT_2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.LimiteAMeZero
        Me.P04_dDveroT_2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeriDecimali
        Me.P04_dDveroT_2.ValoreMaxValidazione = 0R
        Me.P04_dDveroT_2.ValoreMinValidazione = 0R
        '
        'LogicalLabel99
        '
        Me.LogicalLabel99.AutoSize = True
        Me.LogicalLabel99.BackColor = System.Drawing.Color.White
        Me.LogicalLabel99.Location = New System.Drawing.Point(12, 103)
        Me.LogicalLabel99.Name = "LogicalLabel99"
        Me.LogicalLabel99.Size = New System.Drawing.Size(188, 13)
        Me.LogicalLabel99.TabIndex = 55
        Me.LogicalLabel99.Text = "Diametro interno del tubo di carico"
        '
        'LogicalLabel100
        '
        Me.LogicalLabel100.AutoSize = True
        Me.LogicalLabel100.BackColor = System.Drawing.Color.White
        Me.LogicalLabel100.Location = New System.Drawing.Point(110, 74)
        Me.LogicalLabel100.Name = "LogicalLabel100"
        Me.LogicalLabel100.Size = New System.Drawing.Size(25, 13)
        Me.LogicalLabel100.TabIndex = 54
        Me.LogicalLabel100.Text = "mm"
        '
        'LogicalLabel101
        '
        Me.LogicalLabel101.AutoSize = True
        Me.LogicalLabel101.BackColor = System.Drawing.Color.White
        Me.LogicalLabel101.Location = New System.Drawing.Point(110, 27)
        Me.LogicalLabel101.Name = "LogicalLabel101"
        Me.LogicalLabel101.Size = New System.Drawing.Size(24, 13)
        Me.LogicalLabel101.TabIndex = 51
        Me.LogicalLabel101.Text = "kW"
        '
        'P04_dDminT_2
        '
        Me.P04_dDminT_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.P04_dDminT_2.Enabled = False
        Me.P04_dDminT_2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.P04_dDminT_2.Location = New System.Drawing.Point(12, 70)
        Me.P04_dDminT_2.Name = "P04_dDminT_2"
        Me.P04_dDminT_2.Size = New System.Drawing.Size(90, 25)
        Me.P04_dDminT_2.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PartiteDecimali
        Me.P04_dDminT_2.TabIndex = 21
        Me.P04_dDminT_2.Text = "0"
        Me.P04_dDminT_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.P04_dDminT_2.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.LimiteAMeZero
        Me.P04_dDminT_2.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeriDecimali
        Me.P04_dDminT_2.ValoreMaxValidazione = 0R
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()

    End Sub
End Class
