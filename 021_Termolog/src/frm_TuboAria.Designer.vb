<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_TuboAria
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_TuboAria))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuperToolTipLambdaG = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperToolTipZ = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperToolTipAlfaair = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.SuperToolTipLambda = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmbZNR_Serre = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblLunghezza2 = New System.Windows.Forms.Label()
        Me.lblLunghezza1 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtLunghezza = New System.Windows.Forms.TextBox()
        Me.cmbDisposizione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtDint = New System.Windows.Forms.TextBox()
        Me.chkRicavaDint = New System.Windows.Forms.CheckBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtq = New System.Windows.Forms.TextBox()
        Me.cmbApplicazioni = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtv = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblLambdaD = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtLambdad = New System.Windows.Forms.TextBox()
        Me._Label16_1 = New System.Windows.Forms.Label()
        Me.PanelVoglioRicavareDint = New System.Windows.Forms.Panel()
        Me.cmbColorazioneCanale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblZNR_Serre_ColorazioneCanale = New System.Windows.Forms.Label()
        Me.txtAltezza = New System.Windows.Forms.TextBox()
        Me.txtBase = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.cmbTipologiaCondotta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageClassificazione = New System.Windows.Forms.TabPage()
        Me.PanelAnalitico1 = New System.Windows.Forms.Panel()
        Me.lblIsolamento = New System.Windows.Forms.Label()
        Me.lblCondotta = New System.Windows.Forms.Label()
        Me.cmbCondotta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIsolamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipologiaCanalePrimario = New System.Windows.Forms.Label()
        Me.cmbTipologiaCanalePrimario = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabPageDatiEU = New System.Windows.Forms.TabPage()
        Me.PanelAnalitico2 = New System.Windows.Forms.Panel()
        Me.lblDe = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblSpessore = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtSpessore = New System.Windows.Forms.TextBox()
        Me.PanelU = New System.Windows.Forms.Panel()
        Me.lblU = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtU = New System.Windows.Forms.TextBox()
        Me.PanelRicavaDint = New System.Windows.Forms.Panel()
        Me.PanelCondottaRettangolare_base_altezza = New System.Windows.Forms.Panel()
        Me.TabPageZoneClimatizzate = New System.Windows.Forms.TabPage()
        Me.ListViewZoneClimatizzate = New System.Windows.Forms.ListView()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TabPageCondotteDistribuzione = New System.Windows.Forms.TabPage()
        Me.ListViewCanali_di_distribuzione_alla_zona = New System.Windows.Forms.ListView()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelVoglioRicavareDint.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageClassificazione.SuspendLayout()
        Me.PanelAnalitico1.SuspendLayout()
        Me.TabPageDatiEU.SuspendLayout()
        Me.PanelAnalitico2.SuspendLayout()
        Me.PanelU.SuspendLayout()
        Me.PanelRicavaDint.SuspendLayout()
        Me.PanelCondottaRettangolare_base_altezza.SuspendLayout()
        Me.TabPageZoneClimatizzate.SuspendLayout()
        Me.TabPageCondotteDistribuzione.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'SuperToolTipLambdaG
        '
        Me.SuperToolTipLambdaG.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SuperToolTipZ
        '
        Me.SuperToolTipZ.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SuperToolTipAlfaair
        '
        Me.SuperToolTipAlfaair.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SuperToolTipLambda
        '
        Me.SuperToolTipLambda.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'cmbZNR_Serre
        '
        Me.cmbZNR_Serre.DisplayMember = "Text"
        Me.cmbZNR_Serre.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZNR_Serre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZNR_Serre.ForeColor = System.Drawing.Color.Black
        Me.cmbZNR_Serre.FormattingEnabled = True
        resources.ApplyResources(Me.cmbZNR_Serre, "cmbZNR_Serre")
        Me.cmbZNR_Serre.Name = "cmbZNR_Serre"
        Me.cmbZNR_Serre.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lblLunghezza2
        '
        resources.ApplyResources(Me.lblLunghezza2, "lblLunghezza2")
        Me.lblLunghezza2.Name = "lblLunghezza2"
        '
        'lblLunghezza1
        '
        resources.ApplyResources(Me.lblLunghezza1, "lblLunghezza1")
        Me.lblLunghezza1.Name = "lblLunghezza1"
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
        'txtLunghezza
        '
        Me.txtLunghezza.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.txtLunghezza, "txtLunghezza")
        Me.txtLunghezza.Name = "txtLunghezza"
        '
        'cmbDisposizione
        '
        Me.cmbDisposizione.DisplayMember = "Text"
        Me.cmbDisposizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisposizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisposizione.ForeColor = System.Drawing.Color.Black
        Me.cmbDisposizione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDisposizione, "cmbDisposizione")
        Me.cmbDisposizione.Name = "cmbDisposizione"
        Me.cmbDisposizione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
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
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'txtDint
        '
        Me.txtDint.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.txtDint, "txtDint")
        Me.txtDint.Name = "txtDint"
        '
        'chkRicavaDint
        '
        resources.ApplyResources(Me.chkRicavaDint, "chkRicavaDint")
        Me.chkRicavaDint.Name = "chkRicavaDint"
        Me.chkRicavaDint.UseVisualStyleBackColor = True
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'txtq
        '
        Me.txtq.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.txtq, "txtq")
        Me.txtq.Name = "txtq"
        '
        'cmbApplicazioni
        '
        Me.cmbApplicazioni.DisplayMember = "Text"
        Me.cmbApplicazioni.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbApplicazioni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApplicazioni.ForeColor = System.Drawing.Color.Black
        Me.cmbApplicazioni.FormattingEnabled = True
        resources.ApplyResources(Me.cmbApplicazioni, "cmbApplicazioni")
        Me.cmbApplicazioni.Name = "cmbApplicazioni"
        Me.cmbApplicazioni.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtv
        '
        Me.txtv.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.txtv, "txtv")
        Me.txtv.Name = "txtv"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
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
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'lblLambdaD
        '
        resources.ApplyResources(Me.lblLambdaD, "lblLambdaD")
        Me.lblLambdaD.Name = "lblLambdaD"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'txtLambdad
        '
        Me.txtLambdad.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.txtLambdad, "txtLambdad")
        Me.txtLambdad.Name = "txtLambdad"
        '
        '_Label16_1
        '
        Me._Label16_1.BackColor = System.Drawing.Color.Transparent
        Me._Label16_1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Label16_1, "_Label16_1")
        Me._Label16_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label16_1.Name = "_Label16_1"
        '
        'PanelVoglioRicavareDint
        '
        Me.PanelVoglioRicavareDint.Controls.Add(Me.Label53)
        Me.PanelVoglioRicavareDint.Controls.Add(Me.Label52)
        Me.PanelVoglioRicavareDint.Controls.Add(Me.Label51)
        Me.PanelVoglioRicavareDint.Controls.Add(Me.Label50)
        Me.PanelVoglioRicavareDint.Controls.Add(Me.cmbApplicazioni)
        Me.PanelVoglioRicavareDint.Controls.Add(Me.txtq)
        resources.ApplyResources(Me.PanelVoglioRicavareDint, "PanelVoglioRicavareDint")
        Me.PanelVoglioRicavareDint.Name = "PanelVoglioRicavareDint"
        '
        'cmbColorazioneCanale
        '
        Me.cmbColorazioneCanale.DisplayMember = "Text"
        Me.cmbColorazioneCanale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColorazioneCanale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColorazioneCanale.ForeColor = System.Drawing.Color.Black
        Me.cmbColorazioneCanale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbColorazioneCanale, "cmbColorazioneCanale")
        Me.cmbColorazioneCanale.Name = "cmbColorazioneCanale"
        Me.cmbColorazioneCanale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblZNR_Serre_ColorazioneCanale
        '
        resources.ApplyResources(Me.lblZNR_Serre_ColorazioneCanale, "lblZNR_Serre_ColorazioneCanale")
        Me.lblZNR_Serre_ColorazioneCanale.Name = "lblZNR_Serre_ColorazioneCanale"
        '
        'txtAltezza
        '
        Me.txtAltezza.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.txtAltezza, "txtAltezza")
        Me.txtAltezza.Name = "txtAltezza"
        '
        'txtBase
        '
        Me.txtBase.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.txtBase, "txtBase")
        Me.txtBase.Name = "txtBase"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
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
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblTipologia
        '
        resources.ApplyResources(Me.lblTipologia, "lblTipologia")
        Me.lblTipologia.Name = "lblTipologia"
        '
        'cmbTipologiaCondotta
        '
        Me.cmbTipologiaCondotta.DisplayMember = "Text"
        Me.cmbTipologiaCondotta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaCondotta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaCondotta.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaCondotta.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologiaCondotta, "cmbTipologiaCondotta")
        Me.cmbTipologiaCondotta.Name = "cmbTipologiaCondotta"
        Me.cmbTipologiaCondotta.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageClassificazione)
        Me.TabControl1.Controls.Add(Me.TabPageDatiEU)
        Me.TabControl1.Controls.Add(Me.TabPageZoneClimatizzate)
        Me.TabControl1.Controls.Add(Me.TabPageCondotteDistribuzione)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPageClassificazione
        '
        Me.TabPageClassificazione.Controls.Add(Me.PictureBox1)
        Me.TabPageClassificazione.Controls.Add(Me.PanelAnalitico1)
        Me.TabPageClassificazione.Controls.Add(Me.lblTipologiaCanalePrimario)
        Me.TabPageClassificazione.Controls.Add(Me.cmbTipologiaCanalePrimario)
        Me.TabPageClassificazione.Controls.Add(Me.txtDescrizione)
        Me.TabPageClassificazione.Controls.Add(Me.lblTipologia)
        Me.TabPageClassificazione.Controls.Add(Me.Label1)
        Me.TabPageClassificazione.Controls.Add(Me.cmbTipologiaCondotta)
        resources.ApplyResources(Me.TabPageClassificazione, "TabPageClassificazione")
        Me.TabPageClassificazione.Name = "TabPageClassificazione"
        Me.TabPageClassificazione.UseVisualStyleBackColor = True
        '
        'PanelAnalitico1
        '
        Me.PanelAnalitico1.Controls.Add(Me.lblIsolamento)
        Me.PanelAnalitico1.Controls.Add(Me.lblCondotta)
        Me.PanelAnalitico1.Controls.Add(Me.cmbCondotta)
        Me.PanelAnalitico1.Controls.Add(Me.cmbIsolamento)
        resources.ApplyResources(Me.PanelAnalitico1, "PanelAnalitico1")
        Me.PanelAnalitico1.Name = "PanelAnalitico1"
        '
        'lblIsolamento
        '
        resources.ApplyResources(Me.lblIsolamento, "lblIsolamento")
        Me.lblIsolamento.Name = "lblIsolamento"
        '
        'lblCondotta
        '
        resources.ApplyResources(Me.lblCondotta, "lblCondotta")
        Me.lblCondotta.Name = "lblCondotta"
        '
        'cmbCondotta
        '
        Me.cmbCondotta.DisplayMember = "Text"
        Me.cmbCondotta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCondotta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondotta.ForeColor = System.Drawing.Color.Black
        Me.cmbCondotta.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCondotta, "cmbCondotta")
        Me.cmbCondotta.Name = "cmbCondotta"
        Me.cmbCondotta.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbIsolamento
        '
        Me.cmbIsolamento.DisplayMember = "Text"
        Me.cmbIsolamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIsolamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIsolamento.ForeColor = System.Drawing.Color.Black
        Me.cmbIsolamento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbIsolamento, "cmbIsolamento")
        Me.cmbIsolamento.Name = "cmbIsolamento"
        Me.cmbIsolamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblTipologiaCanalePrimario
        '
        resources.ApplyResources(Me.lblTipologiaCanalePrimario, "lblTipologiaCanalePrimario")
        Me.lblTipologiaCanalePrimario.Name = "lblTipologiaCanalePrimario"
        '
        'cmbTipologiaCanalePrimario
        '
        Me.cmbTipologiaCanalePrimario.DisplayMember = "Text"
        Me.cmbTipologiaCanalePrimario.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaCanalePrimario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaCanalePrimario.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaCanalePrimario.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologiaCanalePrimario, "cmbTipologiaCanalePrimario")
        Me.cmbTipologiaCanalePrimario.Name = "cmbTipologiaCanalePrimario"
        Me.cmbTipologiaCanalePrimario.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'TabPageDatiEU
        '
        Me.TabPageDatiEU.Controls.Add(Me.Label56)
        Me.TabPageDatiEU.Controls.Add(Me.PanelAnalitico2)
        Me.TabPageDatiEU.Controls.Add(Me.Label55)
        Me.TabPageDatiEU.Controls.Add(Me.PanelU)
        Me.TabPageDatiEU.Controls.Add(Me.Label54)
        Me.TabPageDatiEU.Controls.Add(Me.Label7)
        Me.TabPageDatiEU.Controls.Add(Me.cmbDisposizione)
        Me.TabPageDatiEU.Controls.Add(Me.txtLunghezza)
        Me.TabPageDatiEU.Controls.Add(Me.lblZNR_Serre_ColorazioneCanale)
        Me.TabPageDatiEU.Controls.Add(Me.Label41)
        Me.TabPageDatiEU.Controls.Add(Me.txtv)
        Me.TabPageDatiEU.Controls.Add(Me.Label40)
        Me.TabPageDatiEU.Controls.Add(Me.lblLunghezza1)
        Me.TabPageDatiEU.Controls.Add(Me.lblLunghezza2)
        Me.TabPageDatiEU.Controls.Add(Me.txtDint)
        Me.TabPageDatiEU.Controls.Add(Me.Label48)
        Me.TabPageDatiEU.Controls.Add(Me.Label45)
        Me.TabPageDatiEU.Controls.Add(Me.Label43)
        Me.TabPageDatiEU.Controls.Add(Me.Label42)
        Me.TabPageDatiEU.Controls.Add(Me.cmbZNR_Serre)
        Me.TabPageDatiEU.Controls.Add(Me.cmbColorazioneCanale)
        Me.TabPageDatiEU.Controls.Add(Me.PanelRicavaDint)
        Me.TabPageDatiEU.Controls.Add(Me.PanelCondottaRettangolare_base_altezza)
        resources.ApplyResources(Me.TabPageDatiEU, "TabPageDatiEU")
        Me.TabPageDatiEU.Name = "TabPageDatiEU"
        Me.TabPageDatiEU.UseVisualStyleBackColor = True
        '
        'PanelAnalitico2
        '
        Me.PanelAnalitico2.Controls.Add(Me.lblDe)
        Me.PanelAnalitico2.Controls.Add(Me.Label57)
        Me.PanelAnalitico2.Controls.Add(Me.Label12)
        Me.PanelAnalitico2.Controls.Add(Me.Label58)
        Me.PanelAnalitico2.Controls.Add(Me.lblSpessore)
        Me.PanelAnalitico2.Controls.Add(Me.Label59)
        Me.PanelAnalitico2.Controls.Add(Me.Label14)
        Me.PanelAnalitico2.Controls.Add(Me.Label60)
        Me.PanelAnalitico2.Controls.Add(Me.txtSpessore)
        Me.PanelAnalitico2.Controls.Add(Me._Label16_1)
        Me.PanelAnalitico2.Controls.Add(Me.Label61)
        Me.PanelAnalitico2.Controls.Add(Me.lblLambdaD)
        Me.PanelAnalitico2.Controls.Add(Me.txtLambdad)
        Me.PanelAnalitico2.Controls.Add(Me.Label64)
        resources.ApplyResources(Me.PanelAnalitico2, "PanelAnalitico2")
        Me.PanelAnalitico2.Name = "PanelAnalitico2"
        '
        'lblDe
        '
        resources.ApplyResources(Me.lblDe, "lblDe")
        Me.lblDe.Name = "lblDe"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'lblSpessore
        '
        resources.ApplyResources(Me.lblSpessore, "lblSpessore")
        Me.lblSpessore.Name = "lblSpessore"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'txtSpessore
        '
        Me.txtSpessore.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.txtSpessore, "txtSpessore")
        Me.txtSpessore.Name = "txtSpessore"
        '
        'PanelU
        '
        Me.PanelU.Controls.Add(Me.lblU)
        Me.PanelU.Controls.Add(Me.Label23)
        Me.PanelU.Controls.Add(Me.txtU)
        resources.ApplyResources(Me.PanelU, "PanelU")
        Me.PanelU.Name = "PanelU"
        '
        'lblU
        '
        resources.ApplyResources(Me.lblU, "lblU")
        Me.lblU.Name = "lblU"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Name = "Label23"
        '
        'txtU
        '
        Me.txtU.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtU, "txtU")
        Me.txtU.ForeColor = System.Drawing.Color.Black
        Me.txtU.Name = "txtU"
        '
        'PanelRicavaDint
        '
        Me.PanelRicavaDint.Controls.Add(Me.PanelVoglioRicavareDint)
        Me.PanelRicavaDint.Controls.Add(Me.Label49)
        Me.PanelRicavaDint.Controls.Add(Me.chkRicavaDint)
        resources.ApplyResources(Me.PanelRicavaDint, "PanelRicavaDint")
        Me.PanelRicavaDint.Name = "PanelRicavaDint"
        '
        'PanelCondottaRettangolare_base_altezza
        '
        Me.PanelCondottaRettangolare_base_altezza.Controls.Add(Me.Label4)
        Me.PanelCondottaRettangolare_base_altezza.Controls.Add(Me.txtAltezza)
        Me.PanelCondottaRettangolare_base_altezza.Controls.Add(Me.txtBase)
        Me.PanelCondottaRettangolare_base_altezza.Controls.Add(Me.Label3)
        Me.PanelCondottaRettangolare_base_altezza.Controls.Add(Me.Label2)
        Me.PanelCondottaRettangolare_base_altezza.Controls.Add(Me.Label5)
        Me.PanelCondottaRettangolare_base_altezza.Controls.Add(Me.Label9)
        Me.PanelCondottaRettangolare_base_altezza.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.PanelCondottaRettangolare_base_altezza, "PanelCondottaRettangolare_base_altezza")
        Me.PanelCondottaRettangolare_base_altezza.Name = "PanelCondottaRettangolare_base_altezza"
        '
        'TabPageZoneClimatizzate
        '
        Me.TabPageZoneClimatizzate.Controls.Add(Me.ListViewZoneClimatizzate)
        Me.TabPageZoneClimatizzate.Controls.Add(Me.Label18)
        resources.ApplyResources(Me.TabPageZoneClimatizzate, "TabPageZoneClimatizzate")
        Me.TabPageZoneClimatizzate.Name = "TabPageZoneClimatizzate"
        Me.TabPageZoneClimatizzate.UseVisualStyleBackColor = True
        '
        'ListViewZoneClimatizzate
        '
        Me.ListViewZoneClimatizzate.CheckBoxes = True
        Me.ListViewZoneClimatizzate.HideSelection = False
        resources.ApplyResources(Me.ListViewZoneClimatizzate, "ListViewZoneClimatizzate")
        Me.ListViewZoneClimatizzate.Name = "ListViewZoneClimatizzate"
        Me.ListViewZoneClimatizzate.UseCompatibleStateImageBehavior = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Name = "Label18"
        '
        'TabPageCondotteDistribuzione
        '
        Me.TabPageCondotteDistribuzione.Controls.Add(Me.ListViewCanali_di_distribuzione_alla_zona)
        Me.TabPageCondotteDistribuzione.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.TabPageCondotteDistribuzione, "TabPageCondotteDistribuzione")
        Me.TabPageCondotteDistribuzione.Name = "TabPageCondotteDistribuzione"
        Me.TabPageCondotteDistribuzione.UseVisualStyleBackColor = True
        '
        'ListViewCanali_di_distribuzione_alla_zona
        '
        Me.ListViewCanali_di_distribuzione_alla_zona.CheckBoxes = True
        Me.ListViewCanali_di_distribuzione_alla_zona.HideSelection = False
        resources.ApplyResources(Me.ListViewCanali_di_distribuzione_alla_zona, "ListViewCanali_di_distribuzione_alla_zona")
        Me.ListViewCanali_di_distribuzione_alla_zona.Name = "ListViewCanali_di_distribuzione_alla_zona"
        Me.ListViewCanali_di_distribuzione_alla_zona.UseCompatibleStateImageBehavior = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'frm_TuboAria
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_TuboAria"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelVoglioRicavareDint.ResumeLayout(False)
        Me.PanelVoglioRicavareDint.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageClassificazione.ResumeLayout(False)
        Me.TabPageClassificazione.PerformLayout()
        Me.PanelAnalitico1.ResumeLayout(False)
        Me.PanelAnalitico1.PerformLayout()
        Me.TabPageDatiEU.ResumeLayout(False)
        Me.TabPageDatiEU.PerformLayout()
        Me.PanelAnalitico2.ResumeLayout(False)
        Me.PanelAnalitico2.PerformLayout()
        Me.PanelU.ResumeLayout(False)
        Me.PanelU.PerformLayout()
        Me.PanelRicavaDint.ResumeLayout(False)
        Me.PanelRicavaDint.PerformLayout()
        Me.PanelCondottaRettangolare_base_altezza.ResumeLayout(False)
        Me.PanelCondottaRettangolare_base_altezza.PerformLayout()
        Me.TabPageZoneClimatizzate.ResumeLayout(False)
        Me.TabPageZoneClimatizzate.PerformLayout()
        Me.TabPageCondotteDistribuzione.ResumeLayout(False)
        Me.TabPageCondotteDistribuzione.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SuperToolTipLambdaG As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents SuperToolTipZ As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents SuperToolTipAlfaair As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents SuperToolTipLambda As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbZNR_Serre As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblLunghezza2 As System.Windows.Forms.Label
    Friend WithEvents lblLunghezza1 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtLunghezza As System.Windows.Forms.TextBox
    Friend WithEvents cmbDisposizione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents chkRicavaDint As System.Windows.Forms.CheckBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtDint As System.Windows.Forms.TextBox
    Friend WithEvents txtv As System.Windows.Forms.TextBox
    Friend WithEvents cmbApplicazioni As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtq As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents lblLambdaD As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtLambdad As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Public WithEvents _Label16_1 As System.Windows.Forms.Label
    Friend WithEvents PanelVoglioRicavareDint As System.Windows.Forms.Panel
    Friend WithEvents cmbColorazioneCanale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblZNR_Serre_ColorazioneCanale As System.Windows.Forms.Label
    Friend WithEvents txtBase As System.Windows.Forms.TextBox
    Friend WithEvents txtAltezza As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblTipologia As System.Windows.Forms.Label
    Friend WithEvents cmbTipologiaCondotta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageClassificazione As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDatiEU As System.Windows.Forms.TabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblSpessore As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSpessore As System.Windows.Forms.TextBox
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtU As System.Windows.Forms.TextBox
    Friend WithEvents lblDe As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelRicavaDint As System.Windows.Forms.Panel
    Friend WithEvents PanelU As System.Windows.Forms.Panel
    Friend WithEvents PanelAnalitico2 As System.Windows.Forms.Panel
    Friend WithEvents TabPageZoneClimatizzate As System.Windows.Forms.TabPage
    Friend WithEvents ListViewZoneClimatizzate As System.Windows.Forms.ListView
    Public WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbCondotta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblCondotta As System.Windows.Forms.Label
    Friend WithEvents lblIsolamento As System.Windows.Forms.Label
    Friend WithEvents cmbIsolamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblTipologiaCanalePrimario As System.Windows.Forms.Label
    Friend WithEvents cmbTipologiaCanalePrimario As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TabPageCondotteDistribuzione As System.Windows.Forms.TabPage
    Friend WithEvents ListViewCanali_di_distribuzione_alla_zona As System.Windows.Forms.ListView
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelAnalitico1 As System.Windows.Forms.Panel
    Friend WithEvents PanelCondottaRettangolare_base_altezza As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
