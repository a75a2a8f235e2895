Partial Class ctrConfronta_Intervento
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.PanelStruttura = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.pnlAnteprimaPrima = New System.Windows.Forms.Panel
        Me.cmbPrima = New DevComponents.DotNetBar.Controls.ComboTree
        Me.pnlAnteprimaDopo = New System.Windows.Forms.Panel
        Me.cmbDopo = New DevComponents.DotNetBar.Controls.ComboTree
        Me.RadioSostituisciStruttura = New System.Windows.Forms.RadioButton
        Me.RadioEliminaStruttura = New System.Windows.Forms.RadioButton
        Me.PanelOpzioni = New System.Windows.Forms.Panel
        Me.PanelOpzioni_CalcoloArea = New System.Windows.Forms.Panel
        Me.chkCappottoInterno = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtVarAreaLocali = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtVarAreaDisperdente = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.chkCalcolaArea = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelOpzioni_PonteTermico = New System.Windows.Forms.Panel
        Me.PanelOpzioni_Finestre = New System.Windows.Forms.Panel
        Me.btnCreazioneRapida = New DevComponents.DotNetBar.ButtonX
        Me.btnLimiteNormativa = New DevComponents.DotNetBar.ButtonItem
        Me.btnContoTermico = New DevComponents.DotNetBar.ButtonItem
        Me.btnTrasmittanzaUtente = New DevComponents.DotNetBar.ButtonItem
        Me.btnCappotto5 = New DevComponents.DotNetBar.ButtonItem
        Me.btnCappotto10 = New DevComponents.DotNetBar.ButtonItem
        Me.btnCappotto15 = New DevComponents.DotNetBar.ButtonItem
        Me.btnCappotto = New DevComponents.DotNetBar.ButtonItem
        Me.btnFinestraNormativa = New DevComponents.DotNetBar.ButtonItem
        Me.btnFinestraNormativaSel = New DevComponents.DotNetBar.ButtonItem
        Me.btnFinestraNormativaTutte = New DevComponents.DotNetBar.ButtonItem
        Me.btnFinestraContoTermico = New DevComponents.DotNetBar.ButtonItem
        Me.btnFinestraContoTermicoSel = New DevComponents.DotNetBar.ButtonItem
        Me.btnFinestraContoTermicoTutte = New DevComponents.DotNetBar.ButtonItem
        Me.btnFinestraUtente = New DevComponents.DotNetBar.ButtonItem
        Me.btnFinestraUtenteSel = New DevComponents.DotNetBar.ButtonItem
        Me.btnFinestraUtenteTutte = New DevComponents.DotNetBar.ButtonItem
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonItem
        Me.chkTutteFinestre = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelOpzioni_Colore = New System.Windows.Forms.Panel
        Me.chkColore = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem1 = New DevComponents.Editors.ComboItem
        Me.ComboItem2 = New DevComponents.Editors.ComboItem
        Me.ComboItem3 = New DevComponents.Editors.ComboItem
        Me.PanelTipoStru = New System.Windows.Forms.Panel
        Me.lbltitolo = New System.Windows.Forms.Label
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.PanelRangeInt = New System.Windows.Forms.Panel
        Me.PanelEsposizione = New System.Windows.Forms.Panel
        Me.chkEsposizioneNW = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkEsposizioneW = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkEsposizioneSW = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkEsposizioneS = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkEsposizioneSE = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkEsposizioneE = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkEsposizioneNE = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkEsposizioneN = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cmbEstensione = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItem7 = New DevComponents.Editors.ComboItem
        Me.ComboItem9 = New DevComponents.Editors.ComboItem
        Me.ComboItem10 = New DevComponents.Editors.ComboItem
        Me.ComboItem8 = New DevComponents.Editors.ComboItem
        Me.listaEstensione = New System.Windows.Forms.CheckedListBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.PanelCosto = New System.Windows.Forms.Panel
        Me.CtrConfronta_Costi1 = New Termolog.ctrConfronta_Costi
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelDescrizione = New System.Windows.Forms.Panel
        Me.txtDescrizioneSostituzione = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.ExpandablePanelIntervento = New DevComponents.DotNetBar.ExpandablePanel
        Me.ExpandablePanelEstensione = New DevComponents.DotNetBar.ExpandablePanel
        Me.ExpandablePanelDescrizione = New DevComponents.DotNetBar.ExpandablePanel
        Me.ExpandablePanelCosti = New DevComponents.DotNetBar.ExpandablePanel
        Me.ExpandablePanelOpzioni = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelTiles = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.BtnCopertura = New DevComponents.DotNetBar.ButtonX
        Me.BtnPorta = New DevComponents.DotNetBar.ButtonX
        Me.BtnPavimento = New DevComponents.DotNetBar.ButtonX
        Me.BtnSoffitto = New DevComponents.DotNetBar.ButtonX
        Me.BtnSerramento = New DevComponents.DotNetBar.ButtonX
        Me.BtnPonte = New DevComponents.DotNetBar.ButtonX
        Me.BtnCassonetto = New DevComponents.DotNetBar.ButtonX
        Me.BtnParete = New DevComponents.DotNetBar.ButtonX
        Me.PanelStruttura.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.PanelOpzioni.SuspendLayout()
        Me.PanelOpzioni_CalcoloArea.SuspendLayout()
        Me.PanelOpzioni_PonteTermico.SuspendLayout()
        Me.PanelOpzioni_Finestre.SuspendLayout()
        Me.PanelOpzioni_Colore.SuspendLayout()
        Me.PanelTipoStru.SuspendLayout()
        Me.PanelRangeInt.SuspendLayout()
        Me.PanelEsposizione.SuspendLayout()
        Me.PanelCosto.SuspendLayout()
        Me.PanelDescrizione.SuspendLayout()
        Me.ExpandablePanelIntervento.SuspendLayout()
        Me.ExpandablePanelEstensione.SuspendLayout()
        Me.ExpandablePanelDescrizione.SuspendLayout()
        Me.ExpandablePanelCosti.SuspendLayout()
        Me.ExpandablePanelOpzioni.SuspendLayout()
        Me.PanelTiles.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelStruttura
        '
        Me.PanelStruttura.BackColor = System.Drawing.Color.White
        Me.PanelStruttura.Controls.Add(Me.SplitContainer1)
        Me.PanelStruttura.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelStruttura.Location = New System.Drawing.Point(0, 26)
        Me.PanelStruttura.Name = "PanelStruttura"
        Me.PanelStruttura.Size = New System.Drawing.Size(729, 335)
        Me.PanelStruttura.TabIndex = 26
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlAnteprimaPrima)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbPrima)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlAnteprimaDopo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbDopo)
        Me.SplitContainer1.Size = New System.Drawing.Size(729, 335)
        Me.SplitContainer1.SplitterDistance = 342
        Me.SplitContainer1.TabIndex = 33
        '
        'pnlAnteprimaPrima
        '
        Me.pnlAnteprimaPrima.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAnteprimaPrima.Location = New System.Drawing.Point(7, 35)
        Me.pnlAnteprimaPrima.Name = "pnlAnteprimaPrima"
        Me.pnlAnteprimaPrima.Size = New System.Drawing.Size(332, 297)
        Me.pnlAnteprimaPrima.TabIndex = 24
        '
        'cmbPrima
        '
        Me.cmbPrima.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPrima.AntiAlias = True
        Me.cmbPrima.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbPrima.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbPrima.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbPrima.ButtonCustom.Visible = True
        Me.cmbPrima.ButtonCustom2.Visible = True
        Me.cmbPrima.ButtonDropDown.Visible = True
        Me.cmbPrima.DropDownHeight = 200
        Me.cmbPrima.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbPrima.GridRowLines = True
        Me.cmbPrima.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbPrima.Location = New System.Drawing.Point(7, 8)
        Me.cmbPrima.Name = "cmbPrima"
        Me.cmbPrima.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells
        Me.cmbPrima.Size = New System.Drawing.Size(332, 21)
        Me.cmbPrima.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbPrima.TabIndex = 21
        Me.cmbPrima.WatermarkAlignment = DevComponents.Editors.eTextAlignment.Right
        Me.cmbPrima.WatermarkFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPrima.WatermarkText = "1. seleziona la struttura dello STATO DI FATTO"
        '
        'pnlAnteprimaDopo
        '
        Me.pnlAnteprimaDopo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAnteprimaDopo.Location = New System.Drawing.Point(7, 35)
        Me.pnlAnteprimaDopo.Name = "pnlAnteprimaDopo"
        Me.pnlAnteprimaDopo.Size = New System.Drawing.Size(373, 297)
        Me.pnlAnteprimaDopo.TabIndex = 23
        '
        'cmbDopo
        '
        Me.cmbDopo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDopo.AntiAlias = True
        Me.cmbDopo.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.cmbDopo.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbDopo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbDopo.ButtonCustom.Visible = True
        Me.cmbDopo.ButtonCustom2.Visible = True
        Me.cmbDopo.ButtonDropDown.Visible = True
        Me.cmbDopo.DropDownHeight = 200
        Me.cmbDopo.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbDopo.GridRowLines = True
        Me.cmbDopo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbDopo.Location = New System.Drawing.Point(7, 8)
        Me.cmbDopo.Name = "cmbDopo"
        Me.cmbDopo.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells
        Me.cmbDopo.Size = New System.Drawing.Size(373, 21)
        Me.cmbDopo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbDopo.TabIndex = 22
        Me.cmbDopo.WatermarkAlignment = DevComponents.Editors.eTextAlignment.Right
        Me.cmbDopo.WatermarkFont = New System.Drawing.Font("Arial", 8.25!)
        Me.cmbDopo.WatermarkText = "2. crea la struttura dopo l'intervento"
        '
        'RadioSostituisciStruttura
        '
        Me.RadioSostituisciStruttura.AutoSize = True
        Me.RadioSostituisciStruttura.Checked = True
        Me.RadioSostituisciStruttura.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioSostituisciStruttura.Location = New System.Drawing.Point(10, 6)
        Me.RadioSostituisciStruttura.Name = "RadioSostituisciStruttura"
        Me.RadioSostituisciStruttura.Size = New System.Drawing.Size(164, 17)
        Me.RadioSostituisciStruttura.TabIndex = 18
        Me.RadioSostituisciStruttura.TabStop = True
        Me.RadioSostituisciStruttura.Text = "Intervengo sul ponte termico"
        Me.RadioSostituisciStruttura.UseVisualStyleBackColor = True
        '
        'RadioEliminaStruttura
        '
        Me.RadioEliminaStruttura.AutoSize = True
        Me.RadioEliminaStruttura.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioEliminaStruttura.Location = New System.Drawing.Point(180, 6)
        Me.RadioEliminaStruttura.Name = "RadioEliminaStruttura"
        Me.RadioEliminaStruttura.Size = New System.Drawing.Size(133, 17)
        Me.RadioEliminaStruttura.TabIndex = 17
        Me.RadioEliminaStruttura.Text = "Elimino il ponte termico"
        Me.RadioEliminaStruttura.UseVisualStyleBackColor = True
        '
        'PanelOpzioni
        '
        Me.PanelOpzioni.AutoSize = True
        Me.PanelOpzioni.BackColor = System.Drawing.Color.White
        Me.PanelOpzioni.Controls.Add(Me.PanelOpzioni_CalcoloArea)
        Me.PanelOpzioni.Controls.Add(Me.PanelOpzioni_PonteTermico)
        Me.PanelOpzioni.Controls.Add(Me.PanelOpzioni_Finestre)
        Me.PanelOpzioni.Controls.Add(Me.PanelOpzioni_Colore)
        Me.PanelOpzioni.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOpzioni.Location = New System.Drawing.Point(0, 26)
        Me.PanelOpzioni.Name = "PanelOpzioni"
        Me.PanelOpzioni.Padding = New System.Windows.Forms.Padding(0, 10, 0, 5)
        Me.PanelOpzioni.Size = New System.Drawing.Size(729, 151)
        Me.PanelOpzioni.TabIndex = 34
        '
        'PanelOpzioni_CalcoloArea
        '
        Me.PanelOpzioni_CalcoloArea.AutoSize = True
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.chkCappottoInterno)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label2)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label4)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label3)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.Label1)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.txtVarAreaLocali)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.txtVarAreaDisperdente)
        Me.PanelOpzioni_CalcoloArea.Controls.Add(Me.chkCalcolaArea)
        Me.PanelOpzioni_CalcoloArea.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOpzioni_CalcoloArea.Location = New System.Drawing.Point(0, 86)
        Me.PanelOpzioni_CalcoloArea.Name = "PanelOpzioni_CalcoloArea"
        Me.PanelOpzioni_CalcoloArea.Size = New System.Drawing.Size(729, 60)
        Me.PanelOpzioni_CalcoloArea.TabIndex = 36
        '
        'chkCappottoInterno
        '
        Me.chkCappottoInterno.AutoSize = True
        '
        '
        '
        Me.chkCappottoInterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCappottoInterno.Location = New System.Drawing.Point(10, 36)
        Me.chkCappottoInterno.Name = "chkCappottoInterno"
        Me.chkCappottoInterno.Size = New System.Drawing.Size(308, 16)
        Me.chkCappottoInterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkCappottoInterno.TabIndex = 2
        Me.chkCappottoInterno.Text = "Cappotto interno: calcola la variazione della superficie utile"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(563, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "%"
        Me.Label2.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(340, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(167, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Per le strutture in input tabellare:"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(340, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(167, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Per le strutture in input tabellare:"
        Me.Label3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(563, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "%"
        Me.Label1.Visible = False
        '
        'txtVarAreaLocali
        '
        Me.txtVarAreaLocali.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtVarAreaLocali.Border.Class = "TextBoxBorder"
        Me.txtVarAreaLocali.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVarAreaLocali.DisabledBackColor = System.Drawing.Color.White
        Me.txtVarAreaLocali.ForeColor = System.Drawing.Color.Black
        Me.txtVarAreaLocali.Location = New System.Drawing.Point(513, 36)
        Me.txtVarAreaLocali.Name = "txtVarAreaLocali"
        Me.txtVarAreaLocali.PreventEnterBeep = True
        Me.txtVarAreaLocali.Size = New System.Drawing.Size(44, 21)
        Me.txtVarAreaLocali.TabIndex = 4
        Me.txtVarAreaLocali.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVarAreaLocali.Visible = False
        '
        'txtVarAreaDisperdente
        '
        Me.txtVarAreaDisperdente.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtVarAreaDisperdente.Border.Class = "TextBoxBorder"
        Me.txtVarAreaDisperdente.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVarAreaDisperdente.DisabledBackColor = System.Drawing.Color.White
        Me.txtVarAreaDisperdente.ForeColor = System.Drawing.Color.Black
        Me.txtVarAreaDisperdente.Location = New System.Drawing.Point(513, 9)
        Me.txtVarAreaDisperdente.Name = "txtVarAreaDisperdente"
        Me.txtVarAreaDisperdente.PreventEnterBeep = True
        Me.txtVarAreaDisperdente.Size = New System.Drawing.Size(44, 21)
        Me.txtVarAreaDisperdente.TabIndex = 1
        Me.txtVarAreaDisperdente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVarAreaDisperdente.Visible = False
        '
        'chkCalcolaArea
        '
        Me.chkCalcolaArea.AutoSize = True
        '
        '
        '
        Me.chkCalcolaArea.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCalcolaArea.Location = New System.Drawing.Point(10, 9)
        Me.chkCalcolaArea.Name = "chkCalcolaArea"
        Me.chkCalcolaArea.Size = New System.Drawing.Size(303, 16)
        Me.chkCalcolaArea.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkCalcolaArea.TabIndex = 1
        Me.chkCalcolaArea.Text = "Valuta la variazione dell'area disperdente di ogni struttura"
        '
        'PanelOpzioni_PonteTermico
        '
        Me.PanelOpzioni_PonteTermico.AutoSize = True
        Me.PanelOpzioni_PonteTermico.Controls.Add(Me.RadioSostituisciStruttura)
        Me.PanelOpzioni_PonteTermico.Controls.Add(Me.RadioEliminaStruttura)
        Me.PanelOpzioni_PonteTermico.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOpzioni_PonteTermico.Location = New System.Drawing.Point(0, 60)
        Me.PanelOpzioni_PonteTermico.Name = "PanelOpzioni_PonteTermico"
        Me.PanelOpzioni_PonteTermico.Size = New System.Drawing.Size(729, 26)
        Me.PanelOpzioni_PonteTermico.TabIndex = 35
        '
        'PanelOpzioni_Finestre
        '
        Me.PanelOpzioni_Finestre.AutoSize = True
        Me.PanelOpzioni_Finestre.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelOpzioni_Finestre.Controls.Add(Me.btnCreazioneRapida)
        Me.PanelOpzioni_Finestre.Controls.Add(Me.chkTutteFinestre)
        Me.PanelOpzioni_Finestre.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOpzioni_Finestre.Location = New System.Drawing.Point(0, 35)
        Me.PanelOpzioni_Finestre.Name = "PanelOpzioni_Finestre"
        Me.PanelOpzioni_Finestre.Size = New System.Drawing.Size(729, 25)
        Me.PanelOpzioni_Finestre.TabIndex = 34
        '
        'btnCreazioneRapida
        '
        Me.btnCreazioneRapida.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCreazioneRapida.AutoCheckOnClick = True
        Me.btnCreazioneRapida.AutoExpandOnClick = True
        Me.btnCreazioneRapida.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCreazioneRapida.EnableMarkup = False
        Me.btnCreazioneRapida.FadeEffect = False
        Me.btnCreazioneRapida.Image = My.Resources.Resources._112_Plus_Grey_16x16_72
        Me.btnCreazioneRapida.Location = New System.Drawing.Point(6, 3)
        Me.btnCreazioneRapida.Name = "btnCreazioneRapida"
        Me.btnCreazioneRapida.PopupSide = DevComponents.DotNetBar.ePopupSide.Bottom
        Me.btnCreazioneRapida.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor
        Me.btnCreazioneRapida.Size = New System.Drawing.Size(148, 19)
        Me.btnCreazioneRapida.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnCreazioneRapida.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnLimiteNormativa, Me.btnContoTermico, Me.btnTrasmittanzaUtente, Me.btnCappotto5, Me.btnCappotto10, Me.btnCappotto15, Me.btnCappotto, Me.btnFinestraNormativa, Me.btnFinestraContoTermico, Me.btnFinestraUtente, Me.btnDuplica})
        Me.btnCreazioneRapida.SymbolSize = 1.0!
        Me.btnCreazioneRapida.TabIndex = 31
        Me.btnCreazioneRapida.Text = "Creazione rapida"
        Me.btnCreazioneRapida.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.btnCreazioneRapida, "Crea rapidamente una struttura di sostituzione")
        '
        'btnLimiteNormativa
        '
        Me.btnLimiteNormativa.GlobalItem = False
        Me.btnLimiteNormativa.Name = "btnLimiteNormativa"
        Me.btnLimiteNormativa.Text = "Struttura con trasmittanza limite da normativa"
        Me.btnLimiteNormativa.Visible = False
        '
        'btnContoTermico
        '
        Me.btnContoTermico.GlobalItem = False
        Me.btnContoTermico.Name = "btnContoTermico"
        Me.btnContoTermico.Text = "Struttura con trasmittanza limite da Conto Termico"
        Me.btnContoTermico.Visible = False
        '
        'btnTrasmittanzaUtente
        '
        Me.btnTrasmittanzaUtente.BeginGroup = True
        Me.btnTrasmittanzaUtente.Name = "btnTrasmittanzaUtente"
        Me.btnTrasmittanzaUtente.Text = "Struttura con trasmittanza utente"
        Me.btnTrasmittanzaUtente.Visible = False
        '
        'btnCappotto5
        '
        Me.btnCappotto5.GlobalItem = False
        Me.btnCappotto5.Name = "btnCappotto5"
        Me.btnCappotto5.Text = "Struttura con cappotto di 5 cm"
        Me.btnCappotto5.Visible = False
        '
        'btnCappotto10
        '
        Me.btnCappotto10.GlobalItem = False
        Me.btnCappotto10.Name = "btnCappotto10"
        Me.btnCappotto10.Text = "Struttura con cappotto di 10 cm"
        Me.btnCappotto10.Visible = False
        '
        'btnCappotto15
        '
        Me.btnCappotto15.GlobalItem = False
        Me.btnCappotto15.Name = "btnCappotto15"
        Me.btnCappotto15.Text = "Struttura con cappotto di 15 cm"
        Me.btnCappotto15.Visible = False
        '
        'btnCappotto
        '
        Me.btnCappotto.GlobalItem = False
        Me.btnCappotto.Name = "btnCappotto"
        Me.btnCappotto.Text = "Struttura con cappotto"
        Me.btnCappotto.Visible = False
        '
        'btnFinestraNormativa
        '
        Me.btnFinestraNormativa.GlobalItem = False
        Me.btnFinestraNormativa.Name = "btnFinestraNormativa"
        Me.btnFinestraNormativa.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFinestraNormativaSel, Me.btnFinestraNormativaTutte})
        Me.btnFinestraNormativa.Text = "Finestra con trasmittanza limite da normativa"
        '
        'btnFinestraNormativaSel
        '
        Me.btnFinestraNormativaSel.Name = "btnFinestraNormativaSel"
        Me.btnFinestraNormativaSel.Text = "Solo la struttura indicata"
        '
        'btnFinestraNormativaTutte
        '
        Me.btnFinestraNormativaTutte.Name = "btnFinestraNormativaTutte"
        Me.btnFinestraNormativaTutte.Text = "Tutte le strutture"
        '
        'btnFinestraContoTermico
        '
        Me.btnFinestraContoTermico.Name = "btnFinestraContoTermico"
        Me.btnFinestraContoTermico.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFinestraContoTermicoSel, Me.btnFinestraContoTermicoTutte})
        Me.btnFinestraContoTermico.Text = "Finestra con trasmittanza limite da Conto Termico"
        '
        'btnFinestraContoTermicoSel
        '
        Me.btnFinestraContoTermicoSel.Name = "btnFinestraContoTermicoSel"
        Me.btnFinestraContoTermicoSel.Text = "Solo la struttura indicata"
        '
        'btnFinestraContoTermicoTutte
        '
        Me.btnFinestraContoTermicoTutte.Name = "btnFinestraContoTermicoTutte"
        Me.btnFinestraContoTermicoTutte.Text = "Tutte le strutture"
        '
        'btnFinestraUtente
        '
        Me.btnFinestraUtente.Name = "btnFinestraUtente"
        Me.btnFinestraUtente.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFinestraUtenteSel, Me.btnFinestraUtenteTutte})
        Me.btnFinestraUtente.Text = "Finestra con trasmittanza utente"
        '
        'btnFinestraUtenteSel
        '
        Me.btnFinestraUtenteSel.Name = "btnFinestraUtenteSel"
        Me.btnFinestraUtenteSel.Text = "Solo le strutture indicate"
        '
        'btnFinestraUtenteTutte
        '
        Me.btnFinestraUtenteTutte.Name = "btnFinestraUtenteTutte"
        Me.btnFinestraUtenteTutte.Text = "Tutte le strutture"
        '
        'btnDuplica
        '
        Me.btnDuplica.GlobalItem = False
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Text = "Duplica la struttura da sostituire"
        Me.btnDuplica.Visible = False
        '
        'chkTutteFinestre
        '
        Me.chkTutteFinestre.AutoSize = True
        '
        '
        '
        Me.chkTutteFinestre.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTutteFinestre.Location = New System.Drawing.Point(164, 4)
        Me.chkTutteFinestre.Name = "chkTutteFinestre"
        Me.chkTutteFinestre.Size = New System.Drawing.Size(210, 16)
        Me.chkTutteFinestre.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkTutteFinestre.TabIndex = 32
        Me.chkTutteFinestre.Text = "Crea una sostituzione per ogni finestra"
        Me.chkTutteFinestre.Visible = False
        '
        'PanelOpzioni_Colore
        '
        Me.PanelOpzioni_Colore.AutoSize = True
        Me.PanelOpzioni_Colore.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelOpzioni_Colore.Controls.Add(Me.chkColore)
        Me.PanelOpzioni_Colore.Controls.Add(Me.cmbColore)
        Me.PanelOpzioni_Colore.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOpzioni_Colore.Location = New System.Drawing.Point(0, 10)
        Me.PanelOpzioni_Colore.Name = "PanelOpzioni_Colore"
        Me.PanelOpzioni_Colore.Size = New System.Drawing.Size(729, 25)
        Me.PanelOpzioni_Colore.TabIndex = 33
        '
        'chkColore
        '
        Me.chkColore.AutoSize = True
        '
        '
        '
        Me.chkColore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkColore.Location = New System.Drawing.Point(12, 3)
        Me.chkColore.Name = "chkColore"
        Me.chkColore.Size = New System.Drawing.Size(91, 16)
        Me.chkColore.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkColore.TabIndex = 25
        Me.chkColore.Text = "Cambia colore"
        '
        'cmbColore
        '
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.Enabled = False
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        Me.cmbColore.ItemHeight = 15
        Me.cmbColore.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbColore.Location = New System.Drawing.Point(109, 1)
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Size = New System.Drawing.Size(88, 21)
        Me.cmbColore.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbColore.TabIndex = 24
        Me.cmbColore.Visible = False
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Chiaro"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Medio"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Scuro"
        '
        'PanelTipoStru
        '
        Me.PanelTipoStru.Controls.Add(Me.lbltitolo)
        Me.PanelTipoStru.Controls.Add(Me.cmbTipo)
        Me.PanelTipoStru.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTipoStru.Location = New System.Drawing.Point(0, 0)
        Me.PanelTipoStru.Name = "PanelTipoStru"
        Me.PanelTipoStru.Size = New System.Drawing.Size(729, 30)
        Me.PanelTipoStru.TabIndex = 35
        '
        'lbltitolo
        '
        Me.lbltitolo.AutoSize = True
        Me.lbltitolo.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.lbltitolo.Location = New System.Drawing.Point(323, 4)
        Me.lbltitolo.Name = "lbltitolo"
        Me.lbltitolo.Size = New System.Drawing.Size(326, 17)
        Me.lbltitolo.TabIndex = 13
        Me.lbltitolo.Text = "Seleziona il tipo di struttura su cui vuoi intervenire"
        Me.lbltitolo.Visible = False
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.ItemHeight = 15
        Me.cmbTipo.Location = New System.Drawing.Point(7, 5)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(275, 21)
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbTipo.TabIndex = 12
        Me.cmbTipo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'PanelRangeInt
        '
        Me.PanelRangeInt.AutoSize = True
        Me.PanelRangeInt.BackColor = System.Drawing.Color.White
        Me.PanelRangeInt.Controls.Add(Me.PanelEsposizione)
        Me.PanelRangeInt.Controls.Add(Me.cmbEstensione)
        Me.PanelRangeInt.Controls.Add(Me.listaEstensione)
        Me.PanelRangeInt.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRangeInt.Location = New System.Drawing.Point(0, 26)
        Me.PanelRangeInt.Name = "PanelRangeInt"
        Me.PanelRangeInt.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelRangeInt.Size = New System.Drawing.Size(729, 170)
        Me.PanelRangeInt.TabIndex = 34
        '
        'PanelEsposizione
        '
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneNW)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneW)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneSW)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneS)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneSE)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneE)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneNE)
        Me.PanelEsposizione.Controls.Add(Me.chkEsposizioneN)
        Me.PanelEsposizione.Location = New System.Drawing.Point(69, 37)
        Me.PanelEsposizione.Name = "PanelEsposizione"
        Me.PanelEsposizione.Size = New System.Drawing.Size(120, 120)
        Me.PanelEsposizione.TabIndex = 31
        Me.PanelEsposizione.Visible = False
        '
        'chkEsposizioneNW
        '
        '
        '
        '
        Me.chkEsposizioneNW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneNW.CheckSignSize = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneNW.Location = New System.Drawing.Point(19, 27)
        Me.chkEsposizioneNW.Name = "chkEsposizioneNW"
        Me.chkEsposizioneNW.Size = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneNW.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkEsposizioneNW.TabIndex = 7
        '
        'chkEsposizioneW
        '
        '
        '
        '
        Me.chkEsposizioneW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneW.CheckSignSize = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneW.Location = New System.Drawing.Point(10, 56)
        Me.chkEsposizioneW.Name = "chkEsposizioneW"
        Me.chkEsposizioneW.Size = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneW.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkEsposizioneW.TabIndex = 6
        '
        'chkEsposizioneSW
        '
        '
        '
        '
        Me.chkEsposizioneSW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneSW.CheckSignSize = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneSW.Location = New System.Drawing.Point(31, 85)
        Me.chkEsposizioneSW.Name = "chkEsposizioneSW"
        Me.chkEsposizioneSW.Size = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneSW.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkEsposizioneSW.TabIndex = 5
        '
        'chkEsposizioneS
        '
        '
        '
        '
        Me.chkEsposizioneS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneS.CheckSignSize = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneS.Location = New System.Drawing.Point(48, 95)
        Me.chkEsposizioneS.Name = "chkEsposizioneS"
        Me.chkEsposizioneS.Size = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneS.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkEsposizioneS.TabIndex = 4
        '
        'chkEsposizioneSE
        '
        '
        '
        '
        Me.chkEsposizioneSE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneSE.CheckSignSize = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneSE.Location = New System.Drawing.Point(80, 85)
        Me.chkEsposizioneSE.Name = "chkEsposizioneSE"
        Me.chkEsposizioneSE.Size = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneSE.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkEsposizioneSE.TabIndex = 3
        '
        'chkEsposizioneE
        '
        '
        '
        '
        Me.chkEsposizioneE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneE.CheckSignSize = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneE.Location = New System.Drawing.Point(95, 56)
        Me.chkEsposizioneE.Name = "chkEsposizioneE"
        Me.chkEsposizioneE.Size = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneE.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkEsposizioneE.TabIndex = 2
        '
        'chkEsposizioneNE
        '
        '
        '
        '
        Me.chkEsposizioneNE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneNE.CheckSignSize = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneNE.Location = New System.Drawing.Point(80, 27)
        Me.chkEsposizioneNE.Name = "chkEsposizioneNE"
        Me.chkEsposizioneNE.Size = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneNE.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkEsposizioneNE.TabIndex = 1
        '
        'chkEsposizioneN
        '
        '
        '
        '
        Me.chkEsposizioneN.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEsposizioneN.CheckSignSize = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneN.Location = New System.Drawing.Point(48, 8)
        Me.chkEsposizioneN.Name = "chkEsposizioneN"
        Me.chkEsposizioneN.Size = New System.Drawing.Size(14, 14)
        Me.chkEsposizioneN.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkEsposizioneN.TabIndex = 0
        '
        'cmbEstensione
        '
        Me.cmbEstensione.DisplayMember = "Text"
        Me.cmbEstensione.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbEstensione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEstensione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstensione.ForeColor = System.Drawing.Color.Black
        Me.cmbEstensione.FormattingEnabled = True
        Me.cmbEstensione.ItemHeight = 15
        Me.cmbEstensione.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem9, Me.ComboItem10, Me.ComboItem8})
        Me.cmbEstensione.Location = New System.Drawing.Point(10, 10)
        Me.cmbEstensione.MaximumSize = New System.Drawing.Size(235, 0)
        Me.cmbEstensione.Name = "cmbEstensione"
        Me.cmbEstensione.Size = New System.Drawing.Size(235, 21)
        Me.cmbEstensione.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbEstensione.TabIndex = 29
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "Intervieni su tutte le strutture"
        '
        'ComboItem9
        '
        Me.ComboItem9.Text = "Intervieni in base all'esposizione"
        '
        'ComboItem10
        '
        Me.ComboItem10.Text = "Intervieni sul gruppo"
        '
        'ComboItem8
        '
        Me.ComboItem8.Text = "Intervieni sulla selezione corrente"
        '
        'listaEstensione
        '
        Me.listaEstensione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listaEstensione.CheckOnClick = True
        Me.listaEstensione.FormattingEnabled = True
        Me.listaEstensione.Location = New System.Drawing.Point(10, 37)
        Me.listaEstensione.MultiColumn = True
        Me.listaEstensione.Name = "listaEstensione"
        Me.listaEstensione.Size = New System.Drawing.Size(709, 52)
        Me.listaEstensione.TabIndex = 30
        Me.listaEstensione.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label52.Location = New System.Drawing.Point(703, 35)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(13, 13)
        Me.Label52.TabIndex = 20
        Me.Label52.Text = "€"
        '
        'PanelCosto
        '
        Me.PanelCosto.AutoSize = True
        Me.PanelCosto.BackColor = System.Drawing.Color.White
        Me.PanelCosto.Controls.Add(Me.CtrConfronta_Costi1)
        Me.PanelCosto.Controls.Add(Me.Label52)
        Me.PanelCosto.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCosto.Location = New System.Drawing.Point(0, 26)
        Me.PanelCosto.Name = "PanelCosto"
        Me.PanelCosto.Size = New System.Drawing.Size(729, 416)
        Me.PanelCosto.TabIndex = 29
        '
        'CtrConfronta_Costi1
        '
        Me.CtrConfronta_Costi1.AutoSize = True
        Me.CtrConfronta_Costi1.BackColor = System.Drawing.Color.White
        Me.CtrConfronta_Costi1.CostoIntervento = Nothing
        Me.CtrConfronta_Costi1.Dettagliato = False
        Me.CtrConfronta_Costi1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrConfronta_Costi1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrConfronta_Costi1.Location = New System.Drawing.Point(0, 0)
        Me.CtrConfronta_Costi1.Modificato = False
        Me.CtrConfronta_Costi1.Name = "CtrConfronta_Costi1"
        Me.CtrConfronta_Costi1.Serramento = False
        Me.CtrConfronta_Costi1.Servizio = CType(0, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)
        Me.CtrConfronta_Costi1.Size = New System.Drawing.Size(729, 416)
        Me.CtrConfronta_Costi1.Sostituzione = Nothing
        Me.CtrConfronta_Costi1.TabIndex = 21
        Me.CtrConfronta_Costi1.Tipo = CType(0, TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES)
        Me.CtrConfronta_Costi1.TipoREN = CType(0, TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN)
        Me.CtrConfronta_Costi1.TipoStruttura = CType(0, TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS)
        '
        'PanelDescrizione
        '
        Me.PanelDescrizione.BackColor = System.Drawing.Color.White
        Me.PanelDescrizione.Controls.Add(Me.txtDescrizioneSostituzione)
        Me.PanelDescrizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDescrizione.Location = New System.Drawing.Point(0, 26)
        Me.PanelDescrizione.Name = "PanelDescrizione"
        Me.PanelDescrizione.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelDescrizione.Size = New System.Drawing.Size(729, 70)
        Me.PanelDescrizione.TabIndex = 30
        '
        'txtDescrizioneSostituzione
        '
        Me.txtDescrizioneSostituzione.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtDescrizioneSostituzione.Border.Class = "TextBoxBorder"
        Me.txtDescrizioneSostituzione.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDescrizioneSostituzione.DisabledBackColor = System.Drawing.Color.White
        Me.txtDescrizioneSostituzione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDescrizioneSostituzione.ForeColor = System.Drawing.Color.Black
        Me.txtDescrizioneSostituzione.Location = New System.Drawing.Point(10, 10)
        Me.txtDescrizioneSostituzione.Multiline = True
        Me.txtDescrizioneSostituzione.Name = "txtDescrizioneSostituzione"
        Me.txtDescrizioneSostituzione.PreventEnterBeep = True
        Me.txtDescrizioneSostituzione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescrizioneSostituzione.Size = New System.Drawing.Size(709, 50)
        Me.txtDescrizioneSostituzione.TabIndex = 0
        Me.txtDescrizioneSostituzione.WatermarkText = "descrizione opevlarix"
        '
        'ExpandablePanelIntervento
        '
        Me.ExpandablePanelIntervento.AutoSize = True
        Me.ExpandablePanelIntervento.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelIntervento.Controls.Add(Me.PanelStruttura)
        Me.ExpandablePanelIntervento.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelIntervento.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelIntervento.HideControlsWhenCollapsed = True
        Me.ExpandablePanelIntervento.Location = New System.Drawing.Point(0, 30)
        Me.ExpandablePanelIntervento.Name = "ExpandablePanelIntervento"
        Me.ExpandablePanelIntervento.Size = New System.Drawing.Size(729, 361)
        '
        '
        '
        Me.ExpandablePanelIntervento.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIntervento.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIntervento.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelIntervento.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelIntervento.Style.GradientAngle = 90
        Me.ExpandablePanelIntervento.TabIndex = 1
        '
        '
        '
        Me.ExpandablePanelIntervento.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelIntervento.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelIntervento.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelIntervento.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelIntervento.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelIntervento.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelIntervento.TitleText = "Stato di fatto e intervento"
        Me.ExpandablePanelIntervento.Visible = False
        '
        'ExpandablePanelEstensione
        '
        Me.ExpandablePanelEstensione.AutoSize = True
        Me.ExpandablePanelEstensione.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        '
        '
        '
        Me.ExpandablePanelEstensione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelEstensione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelEstensione.Controls.Add(Me.PanelRangeInt)
        Me.ExpandablePanelEstensione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelEstensione.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelEstensione.HideControlsWhenCollapsed = True
        Me.ExpandablePanelEstensione.Location = New System.Drawing.Point(0, 568)
        Me.ExpandablePanelEstensione.Name = "ExpandablePanelEstensione"
        Me.ExpandablePanelEstensione.Size = New System.Drawing.Size(729, 196)
        '
        '
        '
        Me.ExpandablePanelEstensione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelEstensione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelEstensione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelEstensione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelEstensione.Style.GradientAngle = 90
        Me.ExpandablePanelEstensione.TabIndex = 36
        '
        '
        '
        Me.ExpandablePanelEstensione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelEstensione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelEstensione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelEstensione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelEstensione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelEstensione.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelEstensione.TitleText = "Estensione dell'intervento"
        Me.ExpandablePanelEstensione.Visible = False
        '
        'ExpandablePanelDescrizione
        '
        Me.ExpandablePanelDescrizione.AutoSize = True
        Me.ExpandablePanelDescrizione.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        '
        '
        '
        Me.ExpandablePanelDescrizione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDescrizione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelDescrizione.Controls.Add(Me.PanelDescrizione)
        Me.ExpandablePanelDescrizione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDescrizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelDescrizione.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDescrizione.Location = New System.Drawing.Point(0, 1206)
        Me.ExpandablePanelDescrizione.Name = "ExpandablePanelDescrizione"
        Me.ExpandablePanelDescrizione.Size = New System.Drawing.Size(729, 96)
        '
        '
        '
        Me.ExpandablePanelDescrizione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDescrizione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDescrizione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDescrizione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDescrizione.Style.GradientAngle = 90
        Me.ExpandablePanelDescrizione.TabIndex = 40
        '
        '
        '
        Me.ExpandablePanelDescrizione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDescrizione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDescrizione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDescrizione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDescrizione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDescrizione.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelDescrizione.TitleText = "Descrizione"
        Me.ExpandablePanelDescrizione.Visible = False
        '
        'ExpandablePanelCosti
        '
        Me.ExpandablePanelCosti.AutoSize = True
        Me.ExpandablePanelCosti.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        '
        '
        '
        Me.ExpandablePanelCosti.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCosti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelCosti.Controls.Add(Me.PanelCosto)
        Me.ExpandablePanelCosti.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCosti.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelCosti.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCosti.Location = New System.Drawing.Point(0, 764)
        Me.ExpandablePanelCosti.Name = "ExpandablePanelCosti"
        Me.ExpandablePanelCosti.Size = New System.Drawing.Size(729, 442)
        '
        '
        '
        Me.ExpandablePanelCosti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCosti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCosti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCosti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCosti.Style.GradientAngle = 90
        Me.ExpandablePanelCosti.TabIndex = 44
        '
        '
        '
        Me.ExpandablePanelCosti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCosti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCosti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCosti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCosti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCosti.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelCosti.TitleText = "Costi"
        Me.ExpandablePanelCosti.Visible = False
        '
        'ExpandablePanelOpzioni
        '
        Me.ExpandablePanelOpzioni.AutoSize = True
        Me.ExpandablePanelOpzioni.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        '
        '
        '
        Me.ExpandablePanelOpzioni.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelOpzioni.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanelOpzioni.Controls.Add(Me.PanelOpzioni)
        Me.ExpandablePanelOpzioni.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelOpzioni.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelOpzioni.HideControlsWhenCollapsed = True
        Me.ExpandablePanelOpzioni.Location = New System.Drawing.Point(0, 391)
        Me.ExpandablePanelOpzioni.Name = "ExpandablePanelOpzioni"
        Me.ExpandablePanelOpzioni.Size = New System.Drawing.Size(729, 177)
        '
        '
        '
        Me.ExpandablePanelOpzioni.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelOpzioni.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelOpzioni.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelOpzioni.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelOpzioni.Style.GradientAngle = 90
        Me.ExpandablePanelOpzioni.TabIndex = 48
        '
        '
        '
        Me.ExpandablePanelOpzioni.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelOpzioni.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelOpzioni.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelOpzioni.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelOpzioni.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelOpzioni.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelOpzioni.TitleText = "Opzioni"
        Me.ExpandablePanelOpzioni.Visible = False
        '
        'PanelTiles
        '
        Me.PanelTiles.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelTiles.Location = New System.Drawing.Point(0, 0)
        Me.PanelTiles.Name = "PanelTiles"
        Me.PanelTiles.Size = New System.Drawing.Size(607, 577)
        Me.PanelTiles.TabIndex = 0
        Me.PanelTiles.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.BtnCopertura, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnPorta, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnPavimento, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnSoffitto, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnSerramento, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnPonte, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnCassonetto, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnParete, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(607, 577)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'BtnCopertura
        '
        Me.BtnCopertura.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnCopertura.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.BtnCopertura.Location = New System.Drawing.Point(154, 3)
        Me.BtnCopertura.Name = "BtnCopertura"
        Me.BtnCopertura.Size = New System.Drawing.Size(145, 282)
        Me.BtnCopertura.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.BtnCopertura.TabIndex = 1
        '
        'BtnPorta
        '
        Me.BtnPorta.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnPorta.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.BtnPorta.Location = New System.Drawing.Point(305, 3)
        Me.BtnPorta.Name = "BtnPorta"
        Me.BtnPorta.Size = New System.Drawing.Size(145, 282)
        Me.BtnPorta.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.BtnPorta.TabIndex = 2
        '
        'BtnPavimento
        '
        Me.BtnPavimento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnPavimento.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.BtnPavimento.Location = New System.Drawing.Point(456, 3)
        Me.BtnPavimento.Name = "BtnPavimento"
        Me.BtnPavimento.Size = New System.Drawing.Size(148, 282)
        Me.BtnPavimento.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.BtnPavimento.TabIndex = 3
        '
        'BtnSoffitto
        '
        Me.BtnSoffitto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnSoffitto.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.BtnSoffitto.Location = New System.Drawing.Point(3, 291)
        Me.BtnSoffitto.Name = "BtnSoffitto"
        Me.BtnSoffitto.Size = New System.Drawing.Size(145, 283)
        Me.BtnSoffitto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.BtnSoffitto.TabIndex = 4
        '
        'BtnSerramento
        '
        Me.BtnSerramento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnSerramento.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.BtnSerramento.Location = New System.Drawing.Point(154, 291)
        Me.BtnSerramento.Name = "BtnSerramento"
        Me.BtnSerramento.Size = New System.Drawing.Size(145, 283)
        Me.BtnSerramento.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.BtnSerramento.TabIndex = 5
        '
        'BtnPonte
        '
        Me.BtnPonte.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnPonte.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.BtnPonte.Location = New System.Drawing.Point(305, 291)
        Me.BtnPonte.Name = "BtnPonte"
        Me.BtnPonte.Size = New System.Drawing.Size(145, 283)
        Me.BtnPonte.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.BtnPonte.TabIndex = 6
        '
        'BtnCassonetto
        '
        Me.BtnCassonetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnCassonetto.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.BtnCassonetto.Location = New System.Drawing.Point(456, 291)
        Me.BtnCassonetto.Name = "BtnCassonetto"
        Me.BtnCassonetto.Size = New System.Drawing.Size(148, 283)
        Me.BtnCassonetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.BtnCassonetto.TabIndex = 7
        '
        'BtnParete
        '
        Me.BtnParete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnParete.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.BtnParete.Location = New System.Drawing.Point(3, 3)
        Me.BtnParete.Name = "BtnParete"
        Me.BtnParete.Size = New System.Drawing.Size(145, 282)
        Me.BtnParete.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.BtnParete.TabIndex = 0
        '
        'ctrConfronta_Intervento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelDescrizione)
        Me.Controls.Add(Me.ExpandablePanelCosti)
        Me.Controls.Add(Me.ExpandablePanelEstensione)
        Me.Controls.Add(Me.ExpandablePanelOpzioni)
        Me.Controls.Add(Me.ExpandablePanelIntervento)
        Me.Controls.Add(Me.PanelTiles)
        Me.Controls.Add(Me.PanelTipoStru)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrConfronta_Intervento"
        Me.Size = New System.Drawing.Size(729, 693)
        Me.PanelStruttura.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelOpzioni.ResumeLayout(False)
        Me.PanelOpzioni.PerformLayout()
        Me.PanelOpzioni_CalcoloArea.ResumeLayout(False)
        Me.PanelOpzioni_CalcoloArea.PerformLayout()
        Me.PanelOpzioni_PonteTermico.ResumeLayout(False)
        Me.PanelOpzioni_PonteTermico.PerformLayout()
        Me.PanelOpzioni_Finestre.ResumeLayout(False)
        Me.PanelOpzioni_Finestre.PerformLayout()
        Me.PanelOpzioni_Colore.ResumeLayout(False)
        Me.PanelOpzioni_Colore.PerformLayout()
        Me.PanelTipoStru.ResumeLayout(False)
        Me.PanelTipoStru.PerformLayout()
        Me.PanelRangeInt.ResumeLayout(False)
        Me.PanelEsposizione.ResumeLayout(False)
        Me.PanelCosto.ResumeLayout(False)
        Me.PanelCosto.PerformLayout()
        Me.PanelDescrizione.ResumeLayout(False)
        Me.ExpandablePanelIntervento.ResumeLayout(False)
        Me.ExpandablePanelEstensione.ResumeLayout(False)
        Me.ExpandablePanelEstensione.PerformLayout()
        Me.ExpandablePanelDescrizione.ResumeLayout(False)
        Me.ExpandablePanelCosti.ResumeLayout(False)
        Me.ExpandablePanelCosti.PerformLayout()
        Me.ExpandablePanelOpzioni.ResumeLayout(False)
        Me.ExpandablePanelOpzioni.PerformLayout()
        Me.PanelTiles.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
