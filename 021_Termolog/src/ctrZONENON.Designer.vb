<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrZONENON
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZONENON))
        Me.cmbTipoZNR = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.btnColore = New System.Windows.Forms.Button
        Me.txtDescrizione = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelVolumeNetto_ZNRAnalitico = New System.Windows.Forms.Panel
        Me.tipRicavaDimensioniGrafica = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbRicambi = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chkRicavaDimensioniGrafica = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtT_n = New RensaTra.Controlli.LogicalTextBox
        Me._Label11_0 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me._Label1_7 = New System.Windows.Forms.Label
        Me.txtVNetto_ZNR = New RensaTra.Controlli.LogicalTextBox
        Me.chkConsideraApportiSolari_ZNR = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.pctSerraSolare = New System.Windows.Forms.PictureBox
        Me.chkEscludiRaffrescamento_SerreSolari = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelBtr_x_ZNRAnalitico = New System.Windows.Forms.Panel
        Me.lblBtr_x_ZNRAnalitico = New System.Windows.Forms.Label
        Me.PanelBtr_x_ZNRTabellare = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbAmbienteEsterno = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.txtBtr_x = New RensaTra.Controlli.LogicalTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbP = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.PanelSaltuaria = New System.Windows.Forms.Panel
        Me.RadioAltroFabbricato = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.RadioStessoFabbricato = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.txtb = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RadioSaltuaria = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.RadioContinua = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label23 = New System.Windows.Forms.Label
        Me.Panel_EdificioConfinanteRiscaldato_2013 = New System.Windows.Forms.Panel
        Me.chkClassificazioneNonNota = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cmbClassificazione = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.lblClassificazione = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.ExpandablePanel_ZONA_DatiGenerali = New DevComponents.DotNetBar.ExpandablePanel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.Panel
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtSupUtile = New RensaTra.Controlli.LogicalTextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ExpandablePanel_EdificioConfinateRiscaldato = New DevComponents.DotNetBar.ExpandablePanel
        Me.chkT_interna = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelT_interna = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtT_interna = New RensaTra.Controlli.LogicalTextBox
        Me.PanelT_nonnota = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtUim = New RensaTra.Controlli.LogicalTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtUem = New RensaTra.Controlli.LogicalTextBox
        Me.ExpandablePanel_ZNR_SerraSolare = New DevComponents.DotNetBar.ExpandablePanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.PanelT_ZNR = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkT_ZNR = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtT_ZNR = New RensaTra.Controlli.LogicalTextBox
        Me.PanelSolare = New System.Windows.Forms.Panel
        Me.ExpandablePanel_LOCALE_Illuminazione = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelIlluminazione_LOCALE = New System.Windows.Forms.Panel
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.ListViewUI = New System.Windows.Forms.ListView
        Me.cmbClassificazioneIll = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label31 = New System.Windows.Forms.Label
        Me.CtrIlluminazioneLocale1 = New Termolog.ctrIlluminazioneLocale
        Me.cmbTipologiaAmbiente = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chkIll = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelVolumeNetto_ZNRAnalitico.SuspendLayout()
        CType(Me.tipRicavaDimensioniGrafica, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctSerraSolare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBtr_x_ZNRAnalitico.SuspendLayout()
        Me.PanelBtr_x_ZNRTabellare.SuspendLayout()
        Me.PanelSaltuaria.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel_EdificioConfinanteRiscaldato_2013.SuspendLayout()
        Me.ExpandablePanel_ZONA_DatiGenerali.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.ExpandablePanel_EdificioConfinateRiscaldato.SuspendLayout()
        Me.PanelT_interna.SuspendLayout()
        Me.PanelT_nonnota.SuspendLayout()
        Me.ExpandablePanel_ZNR_SerraSolare.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelT_ZNR.SuspendLayout()
        Me.PanelSolare.SuspendLayout()
        Me.ExpandablePanel_LOCALE_Illuminazione.SuspendLayout()
        Me.PanelIlluminazione_LOCALE.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbTipoZNR
        '
        Me.cmbTipoZNR.DisplayMember = "Text"
        Me.cmbTipoZNR.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoZNR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoZNR.DropDownWidth = 197
        Me.cmbTipoZNR.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoZNR.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoZNR, "cmbTipoZNR")
        Me.cmbTipoZNR.Name = "cmbTipoZNR"
        Me.cmbTipoZNR.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnColore
        '
        Me.btnColore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnColore, "btnColore")
        Me.btnColore.Name = "btnColore"
        Me.ToolTip1.SetToolTip(Me.btnColore, resources.GetString("btnColore.ToolTip"))
        Me.btnColore.UseVisualStyleBackColor = True
        '
        'txtDescrizione
        '
        Me.txtDescrizione.AcceptsReturn = True
        Me.txtDescrizione.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtDescrizione.AutoCompleteCustomSource"), resources.GetString("txtDescrizione.AutoCompleteCustomSource1"), resources.GetString("txtDescrizione.AutoCompleteCustomSource2"), resources.GetString("txtDescrizione.AutoCompleteCustomSource3"), resources.GetString("txtDescrizione.AutoCompleteCustomSource4"), resources.GetString("txtDescrizione.AutoCompleteCustomSource5"), resources.GetString("txtDescrizione.AutoCompleteCustomSource6")})
        Me.txtDescrizione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDescrizione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDescrizione.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescrizione.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'PanelVolumeNetto_ZNRAnalitico
        '
        resources.ApplyResources(Me.PanelVolumeNetto_ZNRAnalitico, "PanelVolumeNetto_ZNRAnalitico")
        Me.PanelVolumeNetto_ZNRAnalitico.BackColor = System.Drawing.Color.White
        Me.PanelVolumeNetto_ZNRAnalitico.Controls.Add(Me.tipRicavaDimensioniGrafica)
        Me.PanelVolumeNetto_ZNRAnalitico.Controls.Add(Me.cmbRicambi)
        Me.PanelVolumeNetto_ZNRAnalitico.Controls.Add(Me.chkRicavaDimensioniGrafica)
        Me.PanelVolumeNetto_ZNRAnalitico.Controls.Add(Me.Label5)
        Me.PanelVolumeNetto_ZNRAnalitico.Controls.Add(Me.txtT_n)
        Me.PanelVolumeNetto_ZNRAnalitico.Controls.Add(Me._Label11_0)
        Me.PanelVolumeNetto_ZNRAnalitico.Controls.Add(Me.Label41)
        Me.PanelVolumeNetto_ZNRAnalitico.Controls.Add(Me._Label1_7)
        Me.PanelVolumeNetto_ZNRAnalitico.Controls.Add(Me.txtVNetto_ZNR)
        Me.PanelVolumeNetto_ZNRAnalitico.Name = "PanelVolumeNetto_ZNRAnalitico"
        '
        'tipRicavaDimensioniGrafica
        '
        Me.tipRicavaDimensioniGrafica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipRicavaDimensioniGrafica.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipRicavaDimensioniGrafica, "tipRicavaDimensioniGrafica")
        Me.tipRicavaDimensioniGrafica.Name = "tipRicavaDimensioniGrafica"
        Me.tipRicavaDimensioniGrafica.TabStop = False
        '
        'cmbRicambi
        '
        Me.cmbRicambi.DisplayMember = "Text"
        Me.cmbRicambi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRicambi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRicambi.DropDownWidth = 197
        Me.cmbRicambi.ForeColor = System.Drawing.Color.Black
        Me.cmbRicambi.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRicambi, "cmbRicambi")
        Me.cmbRicambi.Name = "cmbRicambi"
        Me.cmbRicambi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkRicavaDimensioniGrafica
        '
        resources.ApplyResources(Me.chkRicavaDimensioniGrafica, "chkRicavaDimensioniGrafica")
        '
        '
        '
        Me.chkRicavaDimensioniGrafica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRicavaDimensioniGrafica.Name = "chkRicavaDimensioniGrafica"
        Me.chkRicavaDimensioniGrafica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Name = "Label5"
        '
        'txtT_n
        '
        Me.txtT_n.AcceptsReturn = True
        Me.txtT_n.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtT_n.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtT_n, "txtT_n")
        Me.txtT_n.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtT_n.Name = "txtT_n"
        Me.txtT_n.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtT_n.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtT_n.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numero_positivo_decimale
        Me.txtT_n.ValoreMaxValidazione = 0
        Me.txtT_n.ValoreMinValidazione = 0
        '
        '_Label11_0
        '
        resources.ApplyResources(Me._Label11_0, "_Label11_0")
        Me._Label11_0.BackColor = System.Drawing.Color.Transparent
        Me._Label11_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label11_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label11_0.Name = "_Label11_0"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Name = "Label41"
        '
        '_Label1_7
        '
        resources.ApplyResources(Me._Label1_7, "_Label1_7")
        Me._Label1_7.BackColor = System.Drawing.Color.Transparent
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_7.Name = "_Label1_7"
        '
        'txtVNetto_ZNR
        '
        Me.txtVNetto_ZNR.AcceptsReturn = True
        Me.txtVNetto_ZNR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtVNetto_ZNR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVNetto_ZNR.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtVNetto_ZNR, "txtVNetto_ZNR")
        Me.txtVNetto_ZNR.Name = "txtVNetto_ZNR"
        Me.txtVNetto_ZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtVNetto_ZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtVNetto_ZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numero_positivo_decimale
        Me.txtVNetto_ZNR.ValoreMaxValidazione = 0
        Me.txtVNetto_ZNR.ValoreMinValidazione = 0
        '
        'chkConsideraApportiSolari_ZNR
        '
        resources.ApplyResources(Me.chkConsideraApportiSolari_ZNR, "chkConsideraApportiSolari_ZNR")
        Me.chkConsideraApportiSolari_ZNR.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkConsideraApportiSolari_ZNR.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkConsideraApportiSolari_ZNR.Name = "chkConsideraApportiSolari_ZNR"
        Me.chkConsideraApportiSolari_ZNR.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'pctSerraSolare
        '
        Me.pctSerraSolare.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pctSerraSolare, "pctSerraSolare")
        Me.pctSerraSolare.Name = "pctSerraSolare"
        Me.pctSerraSolare.TabStop = False
        '
        'chkEscludiRaffrescamento_SerreSolari
        '
        resources.ApplyResources(Me.chkEscludiRaffrescamento_SerreSolari, "chkEscludiRaffrescamento_SerreSolari")
        Me.chkEscludiRaffrescamento_SerreSolari.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkEscludiRaffrescamento_SerreSolari.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEscludiRaffrescamento_SerreSolari.Name = "chkEscludiRaffrescamento_SerreSolari"
        Me.chkEscludiRaffrescamento_SerreSolari.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelBtr_x_ZNRAnalitico
        '
        resources.ApplyResources(Me.PanelBtr_x_ZNRAnalitico, "PanelBtr_x_ZNRAnalitico")
        Me.PanelBtr_x_ZNRAnalitico.BackColor = System.Drawing.Color.White
        Me.PanelBtr_x_ZNRAnalitico.Controls.Add(Me.lblBtr_x_ZNRAnalitico)
        Me.PanelBtr_x_ZNRAnalitico.Name = "PanelBtr_x_ZNRAnalitico"
        '
        'lblBtr_x_ZNRAnalitico
        '
        resources.ApplyResources(Me.lblBtr_x_ZNRAnalitico, "lblBtr_x_ZNRAnalitico")
        Me.lblBtr_x_ZNRAnalitico.BackColor = System.Drawing.Color.Transparent
        Me.lblBtr_x_ZNRAnalitico.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBtr_x_ZNRAnalitico.ForeColor = System.Drawing.Color.Black
        Me.lblBtr_x_ZNRAnalitico.Name = "lblBtr_x_ZNRAnalitico"
        '
        'PanelBtr_x_ZNRTabellare
        '
        resources.ApplyResources(Me.PanelBtr_x_ZNRTabellare, "PanelBtr_x_ZNRTabellare")
        Me.PanelBtr_x_ZNRTabellare.BackColor = System.Drawing.Color.White
        Me.PanelBtr_x_ZNRTabellare.Controls.Add(Me.Label10)
        Me.PanelBtr_x_ZNRTabellare.Controls.Add(Me.cmbAmbienteEsterno)
        Me.PanelBtr_x_ZNRTabellare.Controls.Add(Me.txtBtr_x)
        Me.PanelBtr_x_ZNRTabellare.Controls.Add(Me.Label9)
        Me.PanelBtr_x_ZNRTabellare.Name = "PanelBtr_x_ZNRTabellare"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label10.Name = "Label10"
        '
        'cmbAmbienteEsterno
        '
        Me.cmbAmbienteEsterno.DisplayMember = "Text"
        Me.cmbAmbienteEsterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAmbienteEsterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienteEsterno.DropDownWidth = 197
        resources.ApplyResources(Me.cmbAmbienteEsterno, "cmbAmbienteEsterno")
        Me.cmbAmbienteEsterno.ForeColor = System.Drawing.Color.Black
        Me.cmbAmbienteEsterno.FormattingEnabled = True
        Me.cmbAmbienteEsterno.Name = "cmbAmbienteEsterno"
        Me.cmbAmbienteEsterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtBtr_x
        '
        Me.txtBtr_x.AcceptsReturn = True
        Me.txtBtr_x.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBtr_x.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtBtr_x, "txtBtr_x")
        Me.txtBtr_x.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBtr_x.Name = "txtBtr_x"
        Me.txtBtr_x.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtBtr_x.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtBtr_x.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numero_positivo_decimale
        Me.txtBtr_x.ValoreMaxValidazione = 0
        Me.txtBtr_x.ValoreMinValidazione = 0
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Name = "Label9"
        '
        'cmbP
        '
        Me.cmbP.DisplayMember = "Text"
        Me.cmbP.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbP.DropDownWidth = 94
        resources.ApplyResources(Me.cmbP, "cmbP")
        Me.cmbP.ForeColor = System.Drawing.Color.Black
        Me.cmbP.FormattingEnabled = True
        Me.cmbP.Name = "cmbP"
        Me.cmbP.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Name = "Label22"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Name = "Label24"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Name = "Label21"
        '
        'PanelSaltuaria
        '
        resources.ApplyResources(Me.PanelSaltuaria, "PanelSaltuaria")
        Me.PanelSaltuaria.BackColor = System.Drawing.Color.White
        Me.PanelSaltuaria.Controls.Add(Me.RadioAltroFabbricato)
        Me.PanelSaltuaria.Controls.Add(Me.RadioStessoFabbricato)
        Me.PanelSaltuaria.Name = "PanelSaltuaria"
        '
        'RadioAltroFabbricato
        '
        resources.ApplyResources(Me.RadioAltroFabbricato, "RadioAltroFabbricato")
        '
        '
        '
        Me.RadioAltroFabbricato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioAltroFabbricato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioAltroFabbricato.Name = "RadioAltroFabbricato"
        Me.RadioAltroFabbricato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'RadioStessoFabbricato
        '
        resources.ApplyResources(Me.RadioStessoFabbricato, "RadioStessoFabbricato")
        '
        '
        '
        Me.RadioStessoFabbricato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioStessoFabbricato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioStessoFabbricato.Checked = True
        Me.RadioStessoFabbricato.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioStessoFabbricato.CheckValue = "Y"
        Me.RadioStessoFabbricato.Name = "RadioStessoFabbricato"
        Me.RadioStessoFabbricato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtb
        '
        Me.txtb.AcceptsReturn = True
        Me.txtb.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtb.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtb, "txtb")
        Me.txtb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtb.Name = "txtb"
        Me.txtb.ReadOnly = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.RadioSaltuaria)
        Me.Panel1.Controls.Add(Me.RadioContinua)
        Me.Panel1.Name = "Panel1"
        '
        'RadioSaltuaria
        '
        resources.ApplyResources(Me.RadioSaltuaria, "RadioSaltuaria")
        '
        '
        '
        Me.RadioSaltuaria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioSaltuaria.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioSaltuaria.Name = "RadioSaltuaria"
        Me.RadioSaltuaria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'RadioContinua
        '
        resources.ApplyResources(Me.RadioContinua, "RadioContinua")
        '
        '
        '
        Me.RadioContinua.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioContinua.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioContinua.Checked = True
        Me.RadioContinua.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioContinua.CheckValue = "Y"
        Me.RadioContinua.Name = "RadioContinua"
        Me.RadioContinua.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label23.Name = "Label23"
        '
        'Panel_EdificioConfinanteRiscaldato_2013
        '
        resources.ApplyResources(Me.Panel_EdificioConfinanteRiscaldato_2013, "Panel_EdificioConfinanteRiscaldato_2013")
        Me.Panel_EdificioConfinanteRiscaldato_2013.BackColor = System.Drawing.Color.White
        Me.Panel_EdificioConfinanteRiscaldato_2013.Controls.Add(Me.chkClassificazioneNonNota)
        Me.Panel_EdificioConfinanteRiscaldato_2013.Controls.Add(Me.cmbClassificazione)
        Me.Panel_EdificioConfinanteRiscaldato_2013.Controls.Add(Me.lblClassificazione)
        Me.Panel_EdificioConfinanteRiscaldato_2013.Name = "Panel_EdificioConfinanteRiscaldato_2013"
        '
        'chkClassificazioneNonNota
        '
        resources.ApplyResources(Me.chkClassificazioneNonNota, "chkClassificazioneNonNota")
        '
        '
        '
        Me.chkClassificazioneNonNota.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkClassificazioneNonNota.Name = "chkClassificazioneNonNota"
        Me.chkClassificazioneNonNota.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbClassificazione
        '
        Me.cmbClassificazione.DisplayMember = "Text"
        Me.cmbClassificazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClassificazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClassificazione.DropDownWidth = 197
        Me.cmbClassificazione.ForeColor = System.Drawing.Color.Black
        Me.cmbClassificazione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbClassificazione, "cmbClassificazione")
        Me.cmbClassificazione.Name = "cmbClassificazione"
        Me.cmbClassificazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblClassificazione
        '
        resources.ApplyResources(Me.lblClassificazione, "lblClassificazione")
        Me.lblClassificazione.BackColor = System.Drawing.Color.Transparent
        Me.lblClassificazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClassificazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClassificazione.Name = "lblClassificazione"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.Name = "Label18"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Name = "Label20"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label13.Name = "Label13"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Name = "Label16"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Name = "Label12"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Name = "Label14"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label17.Name = "Label17"
        '
        'ExpandablePanel_ZONA_DatiGenerali
        '
        resources.ApplyResources(Me.ExpandablePanel_ZONA_DatiGenerali, "ExpandablePanel_ZONA_DatiGenerali")
        Me.ExpandablePanel_ZONA_DatiGenerali.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel_ZONA_DatiGenerali.Controls.Add(Me.Panel_EdificioConfinanteRiscaldato_2013)
        Me.ExpandablePanel_ZONA_DatiGenerali.Controls.Add(Me.FlowLayoutPanel1)
        Me.ExpandablePanel_ZONA_DatiGenerali.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_ZONA_DatiGenerali.Expanded = False
        Me.ExpandablePanel_ZONA_DatiGenerali.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 1120, 260)
        Me.ExpandablePanel_ZONA_DatiGenerali.ExpandOnTitleClick = True
        Me.ExpandablePanel_ZONA_DatiGenerali.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_ZONA_DatiGenerali.Name = "ExpandablePanel_ZONA_DatiGenerali"
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZONA_DatiGenerali.Style.GradientAngle = 90
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleHeight = 20
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.BackColor1.Color = System.Drawing.Color.Silver
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.ExpandablePanel_ZONA_DatiGenerali.TitleStyle.GradientAngle = 90
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.FlowLayoutPanel1.Controls.Add(Me.Label29)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtSupUtile)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label27)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnColore)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbTipoZNR)
        Me.FlowLayoutPanel1.Controls.Add(Me._Label1_0)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtDescrizione)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Name = "Label29"
        '
        'txtSupUtile
        '
        Me.txtSupUtile.AcceptsReturn = True
        Me.txtSupUtile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSupUtile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSupUtile.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtSupUtile, "txtSupUtile")
        Me.txtSupUtile.Name = "txtSupUtile"
        Me.txtSupUtile.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtSupUtile.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtSupUtile.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numero_positivo_decimale
        Me.txtSupUtile.ValoreMaxValidazione = 0
        Me.txtSupUtile.ValoreMinValidazione = 0
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Name = "Label27"
        '
        '_Label1_0
        '
        resources.ApplyResources(Me._Label1_0, "_Label1_0")
        Me._Label1_0.BackColor = System.Drawing.Color.Transparent
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Name = "_Label1_0"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'ExpandablePanel_EdificioConfinateRiscaldato
        '
        resources.ApplyResources(Me.ExpandablePanel_EdificioConfinateRiscaldato, "ExpandablePanel_EdificioConfinateRiscaldato")
        Me.ExpandablePanel_EdificioConfinateRiscaldato.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Controls.Add(Me.chkT_interna)
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Controls.Add(Me.PanelT_interna)
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Controls.Add(Me.PanelT_nonnota)
        Me.ExpandablePanel_EdificioConfinateRiscaldato.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_EdificioConfinateRiscaldato.ExpandOnTitleClick = True
        Me.ExpandablePanel_EdificioConfinateRiscaldato.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Name = "ExpandablePanel_EdificioConfinateRiscaldato"
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_EdificioConfinateRiscaldato.Style.GradientAngle = 90
        Me.ExpandablePanel_EdificioConfinateRiscaldato.TitleHeight = 20
        Me.ExpandablePanel_EdificioConfinateRiscaldato.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_EdificioConfinateRiscaldato.TitleStyle.BackColor1.Color = System.Drawing.Color.Silver
        Me.ExpandablePanel_EdificioConfinateRiscaldato.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_EdificioConfinateRiscaldato.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_EdificioConfinateRiscaldato.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.ExpandablePanel_EdificioConfinateRiscaldato.TitleStyle.GradientAngle = 90
        '
        'chkT_interna
        '
        resources.ApplyResources(Me.chkT_interna, "chkT_interna")
        Me.chkT_interna.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkT_interna.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkT_interna.Name = "chkT_interna"
        Me.chkT_interna.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelT_interna
        '
        resources.ApplyResources(Me.PanelT_interna, "PanelT_interna")
        Me.PanelT_interna.BackColor = System.Drawing.Color.White
        Me.PanelT_interna.Controls.Add(Me.Label2)
        Me.PanelT_interna.Controls.Add(Me.txtT_interna)
        Me.PanelT_interna.Name = "PanelT_interna"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Name = "Label2"
        '
        'txtT_interna
        '
        Me.txtT_interna.AcceptsReturn = True
        Me.txtT_interna.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtT_interna.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtT_interna.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtT_interna, "txtT_interna")
        Me.txtT_interna.Name = "txtT_interna"
        Me.txtT_interna.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtT_interna.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtT_interna.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numero_positivo_decimale
        Me.txtT_interna.ValoreMaxValidazione = 0
        Me.txtT_interna.ValoreMinValidazione = 0
        '
        'PanelT_nonnota
        '
        Me.PanelT_nonnota.BackColor = System.Drawing.Color.White
        Me.PanelT_nonnota.Controls.Add(Me.Label19)
        Me.PanelT_nonnota.Controls.Add(Me.Label13)
        Me.PanelT_nonnota.Controls.Add(Me.Label7)
        Me.PanelT_nonnota.Controls.Add(Me.Label20)
        Me.PanelT_nonnota.Controls.Add(Me.Label15)
        Me.PanelT_nonnota.Controls.Add(Me.cmbP)
        Me.PanelT_nonnota.Controls.Add(Me.Label18)
        Me.PanelT_nonnota.Controls.Add(Me.Label22)
        Me.PanelT_nonnota.Controls.Add(Me.txtUim)
        Me.PanelT_nonnota.Controls.Add(Me.Label24)
        Me.PanelT_nonnota.Controls.Add(Me.Label23)
        Me.PanelT_nonnota.Controls.Add(Me.Label16)
        Me.PanelT_nonnota.Controls.Add(Me.Label6)
        Me.PanelT_nonnota.Controls.Add(Me.Label17)
        Me.PanelT_nonnota.Controls.Add(Me.Panel1)
        Me.PanelT_nonnota.Controls.Add(Me.Label21)
        Me.PanelT_nonnota.Controls.Add(Me.Label12)
        Me.PanelT_nonnota.Controls.Add(Me.Label14)
        Me.PanelT_nonnota.Controls.Add(Me.txtb)
        Me.PanelT_nonnota.Controls.Add(Me.PanelSaltuaria)
        Me.PanelT_nonnota.Controls.Add(Me.txtUem)
        resources.ApplyResources(Me.PanelT_nonnota, "PanelT_nonnota")
        Me.PanelT_nonnota.Name = "PanelT_nonnota"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Name = "Label7"
        '
        'txtUim
        '
        Me.txtUim.AcceptsReturn = True
        Me.txtUim.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUim.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtUim, "txtUim")
        Me.txtUim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUim.Name = "txtUim"
        Me.txtUim.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtUim.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtUim.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numero_positivo_decimale
        Me.txtUim.ValoreMaxValidazione = 0
        Me.txtUim.ValoreMinValidazione = 0
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Name = "Label6"
        '
        'txtUem
        '
        Me.txtUem.AcceptsReturn = True
        Me.txtUem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUem.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtUem, "txtUem")
        Me.txtUem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUem.Name = "txtUem"
        Me.txtUem.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtUem.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtUem.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numero_positivo_decimale
        Me.txtUem.ValoreMaxValidazione = 0
        Me.txtUem.ValoreMinValidazione = 0
        '
        'ExpandablePanel_ZNR_SerraSolare
        '
        resources.ApplyResources(Me.ExpandablePanel_ZNR_SerraSolare, "ExpandablePanel_ZNR_SerraSolare")
        Me.ExpandablePanel_ZNR_SerraSolare.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel_ZNR_SerraSolare.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpandablePanel_ZNR_SerraSolare.Controls.Add(Me.pctSerraSolare)
        Me.ExpandablePanel_ZNR_SerraSolare.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_ZNR_SerraSolare.ExpandOnTitleClick = True
        Me.ExpandablePanel_ZNR_SerraSolare.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_ZNR_SerraSolare.Name = "ExpandablePanel_ZNR_SerraSolare"
        Me.ExpandablePanel_ZNR_SerraSolare.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZNR_SerraSolare.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_ZNR_SerraSolare.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ZNR_SerraSolare.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZNR_SerraSolare.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ZNR_SerraSolare.Style.GradientAngle = 90
        Me.ExpandablePanel_ZNR_SerraSolare.TitleHeight = 20
        Me.ExpandablePanel_ZNR_SerraSolare.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ZNR_SerraSolare.TitleStyle.BackColor1.Color = System.Drawing.Color.Silver
        Me.ExpandablePanel_ZNR_SerraSolare.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ZNR_SerraSolare.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ZNR_SerraSolare.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.ExpandablePanel_ZNR_SerraSolare.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.PanelT_ZNR, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelBtr_x_ZNRTabellare, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelBtr_x_ZNRAnalitico, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelVolumeNetto_ZNRAnalitico, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelSolare, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'PanelT_ZNR
        '
        resources.ApplyResources(Me.PanelT_ZNR, "PanelT_ZNR")
        Me.PanelT_ZNR.BackColor = System.Drawing.Color.White
        Me.PanelT_ZNR.Controls.Add(Me.Label4)
        Me.PanelT_ZNR.Controls.Add(Me.chkT_ZNR)
        Me.PanelT_ZNR.Controls.Add(Me.Label3)
        Me.PanelT_ZNR.Controls.Add(Me.txtT_ZNR)
        Me.PanelT_ZNR.Name = "PanelT_ZNR"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Name = "Label4"
        '
        'chkT_ZNR
        '
        resources.ApplyResources(Me.chkT_ZNR, "chkT_ZNR")
        Me.chkT_ZNR.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkT_ZNR.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkT_ZNR.Name = "chkT_ZNR"
        Me.chkT_ZNR.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Name = "Label3"
        '
        'txtT_ZNR
        '
        Me.txtT_ZNR.AcceptsReturn = True
        Me.txtT_ZNR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtT_ZNR.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtT_ZNR, "txtT_ZNR")
        Me.txtT_ZNR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtT_ZNR.Name = "txtT_ZNR"
        Me.txtT_ZNR.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtT_ZNR.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtT_ZNR.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numero_positivo_decimale
        Me.txtT_ZNR.ValoreMaxValidazione = 0
        Me.txtT_ZNR.ValoreMinValidazione = 0
        '
        'PanelSolare
        '
        resources.ApplyResources(Me.PanelSolare, "PanelSolare")
        Me.PanelSolare.Controls.Add(Me.chkEscludiRaffrescamento_SerreSolari)
        Me.PanelSolare.Controls.Add(Me.chkConsideraApportiSolari_ZNR)
        Me.PanelSolare.Name = "PanelSolare"
        '
        'ExpandablePanel_LOCALE_Illuminazione
        '
        resources.ApplyResources(Me.ExpandablePanel_LOCALE_Illuminazione, "ExpandablePanel_LOCALE_Illuminazione")
        Me.ExpandablePanel_LOCALE_Illuminazione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel_LOCALE_Illuminazione.Controls.Add(Me.PanelIlluminazione_LOCALE)
        Me.ExpandablePanel_LOCALE_Illuminazione.Controls.Add(Me.chkIll)
        Me.ExpandablePanel_LOCALE_Illuminazione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_LOCALE_Illuminazione.ExpandOnTitleClick = True
        Me.ExpandablePanel_LOCALE_Illuminazione.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_LOCALE_Illuminazione.Name = "ExpandablePanel_LOCALE_Illuminazione"
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.BackColor1.Color = System.Drawing.Color.White
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_Illuminazione.Style.GradientAngle = 90
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_LOCALE_Illuminazione.TitleStyle.GradientAngle = 90
        '
        'PanelIlluminazione_LOCALE
        '
        resources.ApplyResources(Me.PanelIlluminazione_LOCALE, "PanelIlluminazione_LOCALE")
        Me.PanelIlluminazione_LOCALE.BackColor = System.Drawing.Color.White
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Label32)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Label30)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.ListViewUI)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.cmbClassificazioneIll)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Label31)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.CtrIlluminazioneLocale1)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.cmbTipologiaAmbiente)
        Me.PanelIlluminazione_LOCALE.Name = "PanelIlluminazione_LOCALE"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Name = "Label32"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Name = "Label30"
        '
        'ListViewUI
        '
        Me.ListViewUI.CheckBoxes = True
        Me.ListViewUI.HideSelection = False
        resources.ApplyResources(Me.ListViewUI, "ListViewUI")
        Me.ListViewUI.Name = "ListViewUI"
        Me.ListViewUI.UseCompatibleStateImageBehavior = False
        '
        'cmbClassificazioneIll
        '
        Me.cmbClassificazioneIll.DisplayMember = "Text"
        Me.cmbClassificazioneIll.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbClassificazioneIll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClassificazioneIll.ForeColor = System.Drawing.Color.Black
        Me.cmbClassificazioneIll.FormattingEnabled = True
        resources.ApplyResources(Me.cmbClassificazioneIll, "cmbClassificazioneIll")
        Me.cmbClassificazioneIll.Name = "cmbClassificazioneIll"
        Me.cmbClassificazioneIll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Name = "Label31"
        '
        'CtrIlluminazioneLocale1
        '
        resources.ApplyResources(Me.CtrIlluminazioneLocale1, "CtrIlluminazioneLocale1")
        Me.CtrIlluminazioneLocale1.BackColor = System.Drawing.Color.White
        Me.CtrIlluminazioneLocale1.Classificazione = 0
        Me.CtrIlluminazioneLocale1.Locale = Nothing
        Me.CtrIlluminazioneLocale1.Name = "CtrIlluminazioneLocale1"
        Me.CtrIlluminazioneLocale1.SupLocale = 0
        '
        'cmbTipologiaAmbiente
        '
        Me.cmbTipologiaAmbiente.DisplayMember = "Text"
        Me.cmbTipologiaAmbiente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaAmbiente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaAmbiente.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaAmbiente.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologiaAmbiente, "cmbTipologiaAmbiente")
        Me.cmbTipologiaAmbiente.Name = "cmbTipologiaAmbiente"
        Me.cmbTipologiaAmbiente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkIll
        '
        resources.ApplyResources(Me.chkIll, "chkIll")
        Me.chkIll.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkIll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIll.FocusCuesEnabled = False
        Me.chkIll.Name = "chkIll"
        Me.chkIll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ctrZONENON
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel_LOCALE_Illuminazione)
        Me.Controls.Add(Me.ExpandablePanel_ZNR_SerraSolare)
        Me.Controls.Add(Me.ExpandablePanel_EdificioConfinateRiscaldato)
        Me.Controls.Add(Me.ExpandablePanel_ZONA_DatiGenerali)
        Me.Name = "ctrZONENON"
        Me.PanelVolumeNetto_ZNRAnalitico.ResumeLayout(False)
        Me.PanelVolumeNetto_ZNRAnalitico.PerformLayout()
        CType(Me.tipRicavaDimensioniGrafica, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctSerraSolare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBtr_x_ZNRAnalitico.ResumeLayout(False)
        Me.PanelBtr_x_ZNRAnalitico.PerformLayout()
        Me.PanelBtr_x_ZNRTabellare.ResumeLayout(False)
        Me.PanelBtr_x_ZNRTabellare.PerformLayout()
        Me.PanelSaltuaria.ResumeLayout(False)
        Me.PanelSaltuaria.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel_EdificioConfinanteRiscaldato_2013.ResumeLayout(False)
        Me.Panel_EdificioConfinanteRiscaldato_2013.PerformLayout()
        Me.ExpandablePanel_ZONA_DatiGenerali.ResumeLayout(False)
        Me.ExpandablePanel_ZONA_DatiGenerali.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ExpandablePanel_EdificioConfinateRiscaldato.ResumeLayout(False)
        Me.ExpandablePanel_EdificioConfinateRiscaldato.PerformLayout()
        Me.PanelT_interna.ResumeLayout(False)
        Me.PanelT_interna.PerformLayout()
        Me.PanelT_nonnota.ResumeLayout(False)
        Me.PanelT_nonnota.PerformLayout()
        Me.ExpandablePanel_ZNR_SerraSolare.ResumeLayout(False)
        Me.ExpandablePanel_ZNR_SerraSolare.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelT_ZNR.ResumeLayout(False)
        Me.PanelT_ZNR.PerformLayout()
        Me.PanelSolare.ResumeLayout(False)
        Me.PanelSolare.PerformLayout()
        Me.ExpandablePanel_LOCALE_Illuminazione.ResumeLayout(False)
        Me.ExpandablePanel_LOCALE_Illuminazione.PerformLayout()
        Me.PanelIlluminazione_LOCALE.ResumeLayout(False)
        Me.PanelIlluminazione_LOCALE.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents btnColore As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelVolumeNetto_ZNRAnalitico As System.Windows.Forms.Panel
    Friend WithEvents chkRicavaDimensioniGrafica As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtT_n As RensaTra.Controlli.LogicalTextBox
    Public WithEvents _Label11_0 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label
    Public WithEvents _Label1_7 As System.Windows.Forms.Label
    Public WithEvents txtVNetto_ZNR As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents chkConsideraApportiSolari_ZNR As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents pctSerraSolare As System.Windows.Forms.PictureBox
    Friend WithEvents chkEscludiRaffrescamento_SerreSolari As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelBtr_x_ZNRAnalitico As System.Windows.Forms.Panel
    Public WithEvents lblBtr_x_ZNRAnalitico As System.Windows.Forms.Label
    Friend WithEvents PanelBtr_x_ZNRTabellare As System.Windows.Forms.Panel
    Public WithEvents txtBtr_x As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PanelSaltuaria As System.Windows.Forms.Panel
    Friend WithEvents RadioAltroFabbricato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioStessoFabbricato As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents txtb As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioSaltuaria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioContinua As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel_EdificioConfinanteRiscaldato_2013 As System.Windows.Forms.Panel
    Friend WithEvents chkClassificazioneNonNota As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents lblClassificazione As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents txtUim As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtUem As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents cmbTipoZNR As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbRicambi As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbAmbienteEsterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbP As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbClassificazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents ExpandablePanel_ZONA_DatiGenerali As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents ExpandablePanel_EdificioConfinateRiscaldato As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents ExpandablePanel_ZNR_SerraSolare As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents tipRicavaDimensioniGrafica As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents ExpandablePanel_LOCALE_Illuminazione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.Panel
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents txtSupUtile As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkIll As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CtrIlluminazioneLocale1 As Termolog.ctrIlluminazioneLocale
    Friend WithEvents cmbTipologiaAmbiente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cmbClassificazioneIll As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents ListViewUI As System.Windows.Forms.ListView
    Friend WithEvents PanelIlluminazione_LOCALE As System.Windows.Forms.Panel
    Friend WithEvents PanelT_nonnota As System.Windows.Forms.Panel
    Friend WithEvents PanelT_interna As System.Windows.Forms.Panel
    Friend WithEvents chkT_interna As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents txtT_interna As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelT_ZNR As System.Windows.Forms.Panel
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkT_ZNR As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtT_ZNR As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents PanelSolare As System.Windows.Forms.Panel
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label

End Class
