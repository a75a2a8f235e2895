' Sets up the structure-design form: initForm fills the combo boxes, toolbar buttons, material
' tree columns and temperature chart, and the handlers here react to small UI events. Choosing a
' sort menu item stores the sort mode and reloads the material list through Materiali_Carica.
' Entering one of the surface-resistance or layer text boxes colours the backdrop control paired
' with it, and leaving it clears that colour. initForm reads shared state (progettoCorrente, prog,
' SoloVetro, LavoroSuArchivioGenerale) and a one-shot settings file, and it removes the
' dynamic-engine tab when that feature is not enabled.
Imports System.IO
Imports System.Runtime.InteropServices
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports RensaTra
Imports Syncfusion.Drawing
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Windows.Forms.CellGrid
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi

Partial Public Class frm_Progetta
	Inherits RensaTra.LogicalForm

	Private Sub Ordina_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DescrizioneToolStripMenuItem.Click, LambdaToolStripMenuItem.Click, RoToolStripMenuItem.Click, CapacitàToolStripMenuItem.Click
		' sender is typed Object, so sender.Name is resolved late-bound at run time; any error
		' there is skipped by On Error Resume Next, and Materiali_Carica still runs with the
		' previous sort mode.
		On Error Resume Next

		' The cases match the designer names of the menu items as strings, so renaming one of
		' those items makes its click reload the list without changing p_OrdinamentoMat.
		Select Case sender.Name
			Case "RoToolStripMenuItem"
				p_OrdinamentoMat = enum_OrdinaMateriale.Ro
			Case "DescrizioneToolStripMenuItem"
				p_OrdinamentoMat = enum_OrdinaMateriale.Descrizione
			Case "LambdaToolStripMenuItem"
				p_OrdinamentoMat = enum_OrdinaMateriale.Lambda
			Case "CapacitàToolStripMenuItem"
				p_OrdinamentoMat = enum_OrdinaMateriale.Capacita
		End Select

		Materiali_Carica()

	End Sub

	Private Sub PanelMotoreOrario_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelMotoreOrario.Paint
		' PicSchemaRC.Bottom is measured in its parent's coordinates, so the silver separator sits
		' one pixel under the picture and spans the full panel width only while PicSchemaRC is
		' placed directly on PanelMotoreOrario.
		e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, Me.PicSchemaRC.Bottom + 1, Me.PanelMotoreOrario.Width, Me.PicSchemaRC.Bottom + 1)

	End Sub

	Private Sub txtRC_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txthci.Enter, txthri.Enter, txthce.Enter, txthre.Enter, txtKEli1.Enter, txtKEli2.Enter, txtKEli3.Enter, txtKEli4.Enter, txtKEli5.Enter, txtHeli1.Enter, txtHeli2.Enter, txtHeli3.Enter, txtHeli4.Enter
		' Select Case True with Is compares references, and the first matching control wins; each
		' text box lights only its own sfondo_ backdrop. Colours follow the field group: hre/hce
		' blue, hri/hci violet, Heli orange, KEli green.
		Select Case True
			Case sender Is txthre : sfondo_hre.BackColor = ColorBlu
			Case sender Is txthce : sfondo_hce.BackColor = ColorBlu
			Case sender Is txthri : sfondo_hri.BackColor = ColorViola
			Case sender Is txthci : sfondo_hci.BackColor = ColorViola
			Case sender Is txtHeli4 : sfondo_Heli4.BackColor = ColorArancio
			Case sender Is txtHeli3 : sfondo_Heli3.BackColor = ColorArancio
			Case sender Is txtHeli2 : sfondo_Heli2.BackColor = ColorArancio
			Case sender Is txtHeli1 : sfondo_Heli1.BackColor = ColorArancio
			Case sender Is txtKEli5 : sfondo_KEli5.BackColor = ColorVerde
			Case sender Is txtKEli4 : sfondo_KEli4.BackColor = ColorVerde
			Case sender Is txtKEli3 : sfondo_KEli3.BackColor = ColorVerde
			Case sender Is txtKEli2 : sfondo_KEli2.BackColor = ColorVerde
			Case sender Is txtKEli1 : sfondo_KEli1.BackColor = ColorVerde

		End Select
	End Sub
	Private Sub txtRC_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txthci.Leave, txthri.Leave, txthce.Leave, txthre.Leave, txtKEli1.Leave, txtKEli2.Leave, txtKEli3.Leave, txtKEli4.Leave, txtKEli5.Leave, txtHeli1.Leave, txtHeli2.Leave, txtHeli3.Leave, txtHeli4.Leave
		' This list must stay in step with txtRC_Enter: a box handled there but not here would
		' keep its highlight after losing focus.
		Select Case True
			Case sender Is txthre : sfondo_hre.BackColor = ColorTrasparente
			Case sender Is txthce : sfondo_hce.BackColor = ColorTrasparente
			Case sender Is txthri : sfondo_hri.BackColor = ColorTrasparente
			Case sender Is txthci : sfondo_hci.BackColor = ColorTrasparente
			Case sender Is txtHeli4 : sfondo_Heli4.BackColor = ColorTrasparente
			Case sender Is txtHeli3 : sfondo_Heli3.BackColor = ColorTrasparente
			Case sender Is txtHeli2 : sfondo_Heli2.BackColor = ColorTrasparente
			Case sender Is txtHeli1 : sfondo_Heli1.BackColor = ColorTrasparente
			Case sender Is txtKEli5 : sfondo_KEli5.BackColor = ColorTrasparente
			Case sender Is txtKEli4 : sfondo_KEli4.BackColor = ColorTrasparente
			Case sender Is txtKEli3 : sfondo_KEli3.BackColor = ColorTrasparente
			Case sender Is txtKEli2 : sfondo_KEli2.BackColor = ColorTrasparente
			Case sender Is txtKEli1 : sfondo_KEli1.BackColor = ColorTrasparente
		End Select
	End Sub

	Public Sub initForm()

		' Any failing statement is skipped and setup carries on, so one bad resource or control
		' leaves only that piece unset instead of aborting the whole form.
		On Error Resume Next

		Dim r As System.Data.DataRow
		Dim t As System.Data.DataTable

		' Both buttons are shown only when isLogicalInterno(False) returns True, and hidden
		' otherwise.
		ButtonItem3.Visible = Programma.isLogicalInterno(False)

		ButtonItem4.Visible = Programma.isLogicalInterno(False)

		' The year box is disabled only outside the general archive and for a Decr_09 project;
		' otherwise its designer state is kept. If progettoCorrente is Nothing here, the property
		' access throws and Resume Next skips the line.
		If Not LavoroSuArchivioGenerale AndAlso progettoCorrente.Decreto = clProgetto.eDECRETO.Decr_09 Then cmbAnno.Enabled = False

		' Index 2 is the third tab, because indices start at zero.
		TabControlAdvGlaser.SelectedIndex = 2

		' InitButton gives the button an empty caption, so the text argument appears only in the
		' super tooltip together with the description.
		InitButton(btnNuovo, My.Resources.Nuova_struttura, Archivi.My.Resources.nuovo_24, My.Resources.Inizia_una_nuova_struttura)
		' Here clicking runs the button's own action, whereas btnSostiuisci below sets
		' AutoExpandOnClick True so a click opens its sub-items.
		btnNuovo.AutoExpandOnClick = False
		InitButton(btnCTI, "UNI TR 11552", Archivi.My.Resources.nuovo_24, My.Resources.Crea_una_struttura_dall_Abaco_)
		InitButton(btnSalva, My.Resources.Salva, Archivi.My.Resources.salva, My.Resources.Salva_la_struttura)
		InitButton(btnDuplica, My.Resources.Duplica, Archivi.My.Resources.duplica_24, My.Resources.Duplica_la_struttura)
		InitButton(btnCondividi, My.Resources.Condividi, Archivi.My.Resources.salva_condividi24, My.Resources.Condividi_la_struttura_nella_c)

		InitButton(butToolAggiungi, "Aggiungi strato", Archivi.My.Resources.aggiungi_16, My.Resources.Aggiungi_uno_strato_di_materia)
		InitButton(butToolElimina, "Elimina strato", Archivi.My.Resources.elimina_16, My.Resources.Elimina_lo_strato_corrente)
		InitButton(butToolDuplica, My.Resources.Duplica, Archivi.My.Resources.duplica_16, My.Resources.Duplica_la_riga_corrente)
		InitButton(butToolDopo, "Sposta verso esterno", Archivi.My.Resources.dopo_16, My.Resources.Sposta_verso_l_esterno_lo_stra)
		InitButton(butToolPrima, "Sposta verso interno", Archivi.My.Resources.prima_16, My.Resources.Sposta_verso_l_interno_lo_stra)

		InitButton(btnInverti, "Inverte ordine", Archivi.My.Resources.ribalta_16, My.Resources.Inverti_lo_strato_con_quello_s)

		InitButton(btnEqv, "Sostituisci materiale", Archivi.My.Resources.sostituisci_materiale_24, My.Resources.Trova_un_materiale_equivalente)


		InitButton(btnModifica, My.Resources.Modifica, Archivi.My.Resources.modifica_16, My.Resources.Modifica_il_materiale_dello_st)

		InitButton(btnNuovoMateriale, My.Resources.Nuovo_materiale, Archivi.My.Resources.nuovo_, Archivi.My.Resources.Crea_un_nuovo_materiale)
		InitButton(btnFind, My.Resources.TROVA, Archivi.My.Resources.find, My.Resources.Trova_il_materiale_selezionato)
		InitButton(btnSostiuisci, "Opzioni", Archivi.My.Resources.opzioni_TV, "Visualizza le opzioni relative alla gestione della stratigrafia")
		btnSostiuisci.AutoExpandOnClick = True

		InitButton(btnCalcResSup, "Calcola resistenze", Archivi.My.Resources.calcola_resistenza_24, My.Resources.Calcola_la_resistenza_superfic)
		InitButton(btnRisultatiTrombe, "Calcola muro Trombe", Archivi.My.Resources.risultati_16, My.Resources.Visualizza_i_risultati_del_cal)


		InitButton(btnVERIFICA, My.Resources.Verifica, Archivi.My.Resources.glaser_24, My.Resources.Mostra_la_verifica_termoigrome)

		InitButton(btnCENED2, My.Resources.Calcola_CENED_2_0, Archivi.My.Resources.cened_24, My.Resources.Calcola_la_struttura_con_la_pr)

		InitButton(btnRELAZIONE, My.Resources.Relazione_di_calcolo, Archivi.My.Resources.stampa_relazione, My.Resources.Produci_una_relazione_di_calco)

		btnRelazione2D.Image = Archivi.My.Resources.stampa_relazione
		btnRelazione3D.Image = Archivi.My.Resources.stampa_relazione

		InitButton(btnDocumenti, My.Resources.Documenti, Archivi.My.Resources.dati_24, "Mostra/nasconde i documenti associati alla struttura")

		btnCENED2.Visible = Programma.isLogical()

		' BeginUpdate/EndUpdate around each fill stop the control repainting after every added
		' item.
		cmbColore.BeginUpdate()
		cmbColore.Items.Clear()
		cmbColore.Items.Add(My.Resources.chiaro)
		cmbColore.Items.Add(My.Resources.Medio)
		cmbColore.Items.Add(My.Resources.Scuro)
		cmbColore.EndUpdate()

		cmbOrientamento.BeginUpdate()
		cmbOrientamento.Items.Clear()
		cmbOrientamento.Items.Add(My.Resources.NoIrraggiamento)
		cmbOrientamento.Items.Add(My.Resources._orizzontale)
		cmbOrientamento.Items.Add("N")
		cmbOrientamento.Items.Add("S")
		cmbOrientamento.Items.Add("E")
		cmbOrientamento.Items.Add("W")
		cmbOrientamento.Items.Add("NW")
		cmbOrientamento.Items.Add("NE")
		cmbOrientamento.Items.Add("SW")
		cmbOrientamento.Items.Add("SE")

		' Index 3 is "S": 0 is no irradiation, 1 horizontal, 2 N, 3 S.
		cmbOrientamento.SelectedIndex = 3

		cmbOrientamento.EndUpdate()

		cmbDisposizione.BeginUpdate()
		cmbDisposizione.Items.Clear()
		cmbDisposizione.Items.Add(My.Resources._orizzontale)
		cmbDisposizione.Items.Add(My.Resources.Verticale)
		cmbDisposizione.Items.Add(My.Resources.Inclinata)
		cmbDisposizione.EndUpdate()

		cmbTipo.BeginUpdate()
		cmbTipo.Items.Clear()
		' With SoloVetro the list holds only "Vetro"; otherwise six structure types. The later
		' SelectedIndex = 0 therefore picks "Vetro" or "Parete".
		If SoloVetro Then
			cmbTipo.Items.Add("Vetro")
		Else
			cmbTipo.Items.Add("Parete")
			cmbTipo.Items.Add("Pavimento")
			cmbTipo.Items.Add("Copertura")
			cmbTipo.Items.Add("Porta")
			cmbTipo.Items.Add("Cassonetto")
			cmbTipo.Items.Add("Soffitto")
		End If

		cmbTipo.EndUpdate()

		cmbTerreno.BeginUpdate()
		cmbTerreno.Items.Clear()

		' The soil combo is bound to a three-row in-memory table: the value is Categoria (1 to 3),
		' the text is Terreno, and Lambda is shown only in the drop-down columns.
		cmbTerreno.DropDownColumns = "Categoria,Terreno,Lambda"

		cmbTerreno.ValueMember = "Categoria"
		cmbTerreno.DisplayMember = "Terreno"

		' Columns are added without a type, so they default to String and Categoria and Lambda
		' come back as text that readers must convert.
		t = New System.Data.DataTable()

		t.Columns.Add("Categoria")
		t.Columns.Add("Terreno")
		t.Columns.Add("Lambda")

		r = t.NewRow

		r("Categoria") = 1
		r("Terreno") = "Argilla o limo"
		r("Lambda") = 1.5

		t.Rows.Add(r)

		r = t.NewRow

		r("Categoria") = 2
		r("Terreno") = "Sabbia o ghiaia"
		r("Lambda") = 2.0

		t.Rows.Add(r)

		r = t.NewRow

		r("Categoria") = 3
		r("Terreno") = "Roccia omogenea"
		r("Lambda") = 3.5

		t.Rows.Add(r)

		cmbTerreno.DataSource = t

		cmbTerreno.EndUpdate()

		cmbToolMese.BeginUpdate()

		cmbToolMese.Items.Clear()

		cmbToolMese.Items.Add(My.Resources.Gennaio)
		cmbToolMese.Items.Add(My.Resources.Febbraio)
		cmbToolMese.Items.Add(My.Resources.Marzo)
		cmbToolMese.Items.Add(My.Resources.Aprile)
		cmbToolMese.Items.Add(My.Resources.Maggio)
		cmbToolMese.Items.Add(My.Resources.Giugno)
		cmbToolMese.Items.Add(My.Resources.Luglio)
		cmbToolMese.Items.Add(My.Resources.Agosto)
		cmbToolMese.Items.Add(My.Resources.Settembre)
		cmbToolMese.Items.Add(My.Resources.Ottobre)
		cmbToolMese.Items.Add(My.Resources.Novembre)
		cmbToolMese.Items.Add(My.Resources.Dicembre)

		cmbToolMese.EndUpdate()

		' January is selected by default, since index 0 is the first month added.
		cmbToolMese.SelectedIndex = 0

		txtCercaMateriali.BackColor = Color.White
		txtCercaMateriali.ButtonCustom.Image = Archivi.My.Resources.chiudi_ricerca
		txtCercaMateriali.ButtonCustom.Tooltip = "Svuota la ricerca"

		txtCercaMateriali.ButtonCustom2.Image = My.Resources.ordina_materiali
		txtCercaMateriali.ButtonCustom2.Tooltip = My.Resources.Ordina_alfabeticamente_per_nom

		txtCercaMateriali.WatermarkText = My.Resources.Digita_il_testo_da_cercare_e_p


		btnEliminaCopertina.Image = Archivi.My.Resources.elimina_16
		btnModifica_Copertina.Image = Archivi.My.Resources.modifica_16
		btnNuova_copertina.Image = Archivi.My.Resources.nuovo_

		lblBtrx.Visible = False
		cmbAmbienteEsterno.Visible = False
		txtBtr_x.Visible = False

		' A strutture_sost_mat.txt file in the INI folder takes priority over My.Settings. The box
		' is checked only when the whole file content equals "1", with no trimming, so "1"
		' followed by a newline reads as unchecked.
		Dim fileSettingsSOST As String = Path.Combine(Programma.Folder_INI(), "strutture_sost_mat.txt")

		If File.Exists(fileSettingsSOST) Then

			btnSost_Sost.Checked = (File.ReadAllText(fileSettingsSOST) = "1")

			' The file is deleted after it is read, so its value applies to this one start-up and
			' later starts fall back to My.Settings.
			Call File.Delete(fileSettingsSOST)

		Else

			btnSost_Sost.Checked = My.Settings.strutture_sost_mat

		End If

		' The result labels show "-" until a calculation fills them.
		lblU1.Text = "-"
		lblR1.Text = "-"

		lblS1.Text = "-"

		lblC11.Text = "-" : lblC21.Text = "-"

		lblYIE1.Text = "-"

		cmbAmbienteConfinante_11300.Items.Clear()
		cmbAmbienteConfinante_11300.Items.Add("Pavimento controterra")
		cmbAmbienteConfinante_11300.Items.Add("Parete controterra")
		cmbAmbienteConfinante_11300.Items.Add("Pavimento su vespaio aerato")

		' DropDownList lets the user pick only the listed insulation entries, not type free text.
		CmbIsolamento.DropDownStyle = ComboBoxStyle.DropDownList

		CmbIsolamento.Items.Add("Nessun isolamento")
		CmbIsolamento.Items.Add("Cappotto esterno")
		CmbIsolamento.Items.Add("Cappotto interno")
		CmbIsolamento.Items.Add("Insufflaggio")

		cmbTipo.SelectedIndex = 0

		' AndAlso binds tighter than OrElse, so the tab is removed when the dynamic engine is not
		' enabled, or when a project exists and is certification-only. The Contains check keeps
		' Remove from running on a tab that is already gone.
		If Not AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) OrElse Not progettoCorrente Is Nothing AndAlso progettoCorrente.SoloCERTIFICAZIONE Then
			If (TabControlAdvMain.TabPages.Contains(TabPageAdvRC)) Then
				TabControlAdvMain.TabPages.Remove(TabPageAdvRC)
			End If

		Else

			' The highlighter is initialised only when the dynamic-engine tab stays on the form.
			InitHighlighter()

		End If

		PanelImmagine.Padding = New Padding(0, 0, 6, 6)

		PanelVetro.Visible = False

		ChartControl1.PrimaryXAxis.TickLabelsDrawingMode = CType(2, ChartAxisTickLabelDrawingMode)
		' The default X labels are cleared here and replaced by the 24 custom hour labels built
		' further down.
		ChartControl1.PrimaryXAxis.Labels.Clear()

		ChartControl1.PrimaryYAxis.TickLabelsDrawingMode = CType(2, ChartAxisTickLabelDrawingMode)
		ChartControl1.PrimaryYAxis.Labels.Clear()

		ChartControl1.PrimaryXAxis.LabelRotate = True
		ChartControl1.PrimaryXAxis.LabelRotateAngle = 0

		ChartControl1.ShowToolTips = True
		ChartControl1.BackColor = Color.White

		ChartControl1.ChartInterior = New BrushInfo(Color.Transparent)
		ChartControl1.BackInterior = New BrushInfo(Color.White)
		ChartControl1.ChartArea.BackInterior = New BrushInfo(Color.White)

		ChartControl1.ColumnWidthMode = CType(0, ChartColumnWidthMode)
		ChartControl1.Spacing = 50

		ChartControl1.ShowLegend = True
		ChartControl1.Legend.ShowSymbol = True
		ChartControl1.Legend.Style = CType(3, ChartLegendStyle)
		ChartControl1.Legend.RepresentationType = CType(6, ChartLegendRepresentationType)
		ChartControl1.Legend.Font = Programma.fontNuovoPiccolo
		ChartControl1.Legend.ShowBorder = False
		ChartControl1.Text = My.Resources.Sfasamento_onda_termica_h
		ChartControl1.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

		ChartControl1.Font = Programma.fontNuovoPiccolo
		ChartControl1.PrimaryYAxis.Font = Programma.fontNuovoPiccolo
		ChartControl1.PrimaryYAxis.Title = My.Resources.Temperatura_C
		ChartControl1.PrimaryYAxis.ValueType = CType(2, ChartValueType)

		ChartControl1.PrimaryXAxis.Font = Programma.fontNuovoPiccolo
		ChartControl1.PrimaryXAxis.Title = My.Resources.Ora_del_giorno
		ChartControl1.PrimaryXAxis.DesiredIntervals = 24
		ChartControl1.PrimaryXAxis.ValueType = CType(2, ChartValueType)

		' The X axis runs from 0 to 24 in steps of 1, one tick per hour.
		Dim mima As New MinMaxInfo(0, 24, 1)
		ChartControl1.PrimaryXAxis.SetRange(mima)

		ChartControl1.PrimaryXAxis.TickLabelsDrawingMode = CType(2, ChartAxisTickLabelDrawingMode)

		ChartControl1.PrimaryXAxis.Labels.Clear()

		' i runs 1 to 24 and each label is placed at i - 1: i = 1 gives "0" at 0, and i = 24 gives
		' "23" at 23. No label is added at 24, although the range reaches it.
		For i As Integer = 1 To 24
			ChartControl1.PrimaryXAxis.Labels.Add(New ChartAxisLabel(CStr(i - 1), Color.Black, Programma.fontNuovoPiccolo, i - 1, "", CType(2, ChartValueType)))
		Next


		ColorPickerButton1.SelectedColor = Color.Gray
		ColorPickerButton2.SelectedColor = Color.White

		ToolTip1.SetToolTip(ColorPickerButton1, "Linea: clicca e trascina sullo strato")
		ToolTip1.SetToolTip(ColorPickerButton2, "Sfondo: clicca e trascina sullo strato")
		ToolTip1.SetToolTip(PictureBox1, "Clicca e trascina sullo strato")

		' Two styles are added to the tree's style collection in this order: one near-aligned,
		' then one far-aligned in the small font. This method only registers them.
		Dim EStyle As New ElementStyle
		EStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near

		TWElencoMateriali.Styles.Add(EStyle)

		Dim Num_style As New ElementStyle
		Num_style.TextAlignment = eStyleTextAlignment.Far
		Num_style.Font = Programma.fontNuovoPiccolo
		TWElencoMateriali.Styles.Add(Num_style)

		TWElencoMateriali.MultiSelect = False
		TWElencoMateriali.DoubleClickTogglesNode = False

		TWElencoMateriali.AllowUserToReorderColumns = False

		Archivi.helper.advTree_SistemaColori(TWElencoMateriali, True, False, 3)

		' Five columns, Material, λ, ρ, C and μA, with widths 200, 45, 60, 50 and 45, which makes
		' 400 pixels in total. Rows added to this tree line up with this column order.
		Dim cl As DevComponents.AdvTree.ColumnHeader = New DevComponents.AdvTree.ColumnHeader("Materiale")
		cl.Width.Absolute = 200
		TWElencoMateriali.Columns.Add(cl)

		cl = New DevComponents.AdvTree.ColumnHeader("λ")
		cl.Width.Absolute = 45
		TWElencoMateriali.Columns.Add(cl)

		cl = New DevComponents.AdvTree.ColumnHeader("ρ")
		cl.Width.Absolute = 60
		TWElencoMateriali.Columns.Add(cl)

		cl = New DevComponents.AdvTree.ColumnHeader("C")
		cl.Width.Absolute = 50
		TWElencoMateriali.Columns.Add(cl)

		cl = New DevComponents.AdvTree.ColumnHeader("μA")
		cl.Width.Absolute = 45
		TWElencoMateriali.Columns.Add(cl)

		' The MiTE category combo is set up only when prog exists; otherwise it stays as the
		' designer left it.
		If Not prog Is Nothing Then

			' Items are clElementoCombo objects added directly, so "Text" and "Id" must name
			' members of that class for display and value lookup to work.
			cmbMite.DisplayMember = "Text"
			cmbMite.ValueMember = "Id"
			cmbMite.MaxDropDownItems = 10
			cmbMite.DropDownWidth = 450

			'Carica categorie Mite
			cmbMite.BeginUpdate()
			cmbMite.Items.Clear()

			' Only the categories for an opaque wall (heating, no solar subtype) are listed.
			For Each m As Archivi.BonusFiscali.clCategoriaMiTE In prog.CategorieDecretoMiTE.CategoriePerIntervento(Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Sostituzione.E_SOTTOTIPO.NonAssegnato, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, False)

				' Each entry takes the category's Nome as its text and its Categoria as its value;
				' the third argument is always an empty string.
				cmbMite.Items.Add(New TERMOLOG.Strumenti.clElementoCombo(m.Nome, m.Categoria, String.Empty))

			Next

			cmbMite.EndUpdate()

		End If

	End Sub

	''' <summary>
	''' Errors inside are skipped, so a failed image setup still lets the tooltip be created. The
	''' button gets no caption text: text and tooltip both go to the super tooltip.
	''' </summary>
	Private Sub InitButton(ByRef bottone As ButtonItem, ByVal text As String, ByVal icona As Image, ByVal tooltip As String)

		On Error Resume Next

		' The icon is placed above the button's empty caption.
		clStrumenti.InitButton(bottone, "", icona, eImagePosition.Top)



		TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip, bottone, text, tooltip, Nothing)

	End Sub

#Region "Gestione Visibiltà"

#End Region

End Class
