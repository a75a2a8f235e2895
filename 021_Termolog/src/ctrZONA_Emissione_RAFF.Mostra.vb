Imports RensaTra.Controlli
Imports RensaTra, Syncfusion.Windows.Forms.Grid
Imports Termolog.Archivi


Partial Public Class ctrZONA_Emissione_RAFF
    Inherits System.Windows.Forms.UserControl

    Public WithEvents txtFi_des_Zona As RensaTra.Controlli.LogicalHighlighted
    Public WithEvents Label2 As System.Windows.Forms.Label

    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' True if the listener saw a user edit or pModificato was set through FlipModificato.
            Return (dataListener.IsDataChanged OrElse pModificato)
        End Get
    End Property


    ''' <summary>
    ''' Compila le combo coi terminali di erogazione, a seconda del tipo di sistema
    ''' </summary>
    Private Sub CaricaCombo()
        ' With On Error Resume Next, a failing statement is skipped and the next one runs. A
        ' lookup error therefore leaves the combo partly filled instead of stopping the load.
        On Error Resume Next

        Dim Ricarica As Boolean

        'Se ci sono terminali inseriti
        If Me.cmbTerminaleErogazione_EMI.Items.Count > 0 Then
            'Se è un sistema ad aria
            If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then
                'Se nella combo non c'è solo un elemento
                If Me.cmbTerminaleErogazione_EMI.Items.Count <> 1 Then
                    ' For an air system, the combo is kept only if it holds exactly one item and
                    ' that item contains "bocchette". AndAlso reads Items(0) only when the count
                    ' is one.
                    Ricarica = True
                End If
                'Se il SI è ARIA e la combo non contiene la parola "bocchette"
                If Ricarica = False AndAlso cmbTerminaleErogazione_EMI.Items(0).ToString.ToLower.Contains("bocchette") = False Then
                    Ricarica = True
                End If
            End If

            'Se il SI è ALTRI
            If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto Then
                'Se nella combo non c'è solo un elemento
                If Me.cmbTerminaleErogazione_EMI.Items.Count <> 1 Then
                    Ricarica = True
                End If
                ' For other systems, a single "bocchette" item is left over from an air system, so
                ' the list is rebuilt.
                If Ricarica = False AndAlso cmbTerminaleErogazione_EMI.Items(0).ToString.ToLower.Contains("bocchette") = True Then
                    Ricarica = True
                End If
            End If

            'Se il SI è IDRONICO allora la combo deve avere 4 elementi
            If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then
                'Se nella combo c'è solo un elemento
                If Me.cmbTerminaleErogazione_EMI.Items.Count = 1 Then
                    ' For water systems, only a single-item list is rebuilt. Any list with more
                    ' than one item is kept as it is.
                    Ricarica = True
                End If
            End If
        Else
            'Se non ci sono terminali 
            Ricarica = True
        End If

        'Se devo ricaricare
        If Ricarica = True Then
            'Pulisco la combo
            cmbTerminaleErogazione_EMI.BeginUpdate()
            cmbTerminaleErogazione_EMI.Items.Clear()

            'Aggiorno gli elementi in base al tipo di SI
            Select Case pTipologiaSI
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                    'Se è un SI ad aria
                    cmbTerminaleErogazione_EMI.Items.Add(cl_Ramificazione_C.TerminaleDiErogazione_DaEnumAString(cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Bocchette))
                    ' Only the air case picks an item here. The other cases rely on Mostra setting
                    ' the Text right after CaricaCombo.
                    cmbTerminaleErogazione_EMI.SelectedIndex = 0
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                    'Se è altro
                    cmbTerminaleErogazione_EMI.Items.Add(cl_Ramificazione_C.TerminaleDiErogazione_DaEnumAString(cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.NON_DEFINITO))
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                    'Se è un SI ad acqua 
                    cmbTerminaleErogazione_EMI.Items.Add(cl_Ramificazione_C.TerminaleDiErogazione_DaEnumAString(cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.RADIATORE))
                    cmbTerminaleErogazione_EMI.Items.Add(cl_Ramificazione_C.TerminaleDiErogazione_DaEnumAString(cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Armadi_autonomi))
                    cmbTerminaleErogazione_EMI.Items.Add(cl_Ramificazione_C.TerminaleDiErogazione_DaEnumAString(cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_soffitto))
                    cmbTerminaleErogazione_EMI.Items.Add(cl_Ramificazione_C.TerminaleDiErogazione_DaEnumAString(cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_pavimento))

            End Select

            cmbTerminaleErogazione_EMI.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Loads one zone and its distribution branch into the panel. The listener is suspended while
    ''' the controls are filled, so values set here do not count as user edits. It is resumed only
    ''' at the end, so the load runs as one block.
    ''' </summary>
    Public Sub Mostra(ByVal LaZonaR As Archivi.Edificio.clZonaRiscaldata_11300, ByVal _Ramificazione_C As cl_Ramificazione_C)
        On Error Resume Next

        'Resetto il flag delle modifiche
        FlipModificato(False)

        ' Exits after the modified flag is reset but before the listener is suspended. With no
        ' branch, the controls keep whatever they showed before.
        If _Ramificazione_C Is Nothing Then Exit Sub 'ESCE ED EVITA DI DISTURBARE

        'Metto in non ascolto il dataListener
        dataListener.SospendiListener()

        'Prendo il parametro passato
        pZonaConLocali = LaZonaR
        pRamificazioneC = _Ramificazione_C

        'Prendo il Tipo dello S.I. 
        pTipologiaSI = CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(CType(pRamificazioneC, cl_Ramificazione).GUID_SI), cl_SistemaImpiantistico).Tipologia

        'Rendo visibile il pannello dei terminali di emissione Idronici 
        'Solo se il SI non fa riferimento all'aria
        Panel_TerminaliEmissione_Idronico.Visible = (pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        ChkRicavaDaTerminaliEmissione_Idronico.Visible = (pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        PanelTemperature_Idronico.Visible = (pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)


        'Controllo la visibilità del pannello terminali di erogazione e ausiliari,
        'Se il S.I. dipende da portate d'aria, escludo il pannello terminali di erogazione  e ausiliari ecco perchè la funzione compare solo nel riscaldamento idronico 
        ExpandablePanel_TerminaliEmissione.Visible = (pTipologiaSI <> cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        ExpandablePanel_PortateAria.Visible = (pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        ExpandablePanel_Ausiliari.Visible = (pTipologiaSI <> cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)

        'Carico i terminali di erogazione nella combo in base al tipo di SI
        CaricaCombo()

        '++  14/04/2016 
        With Me.LinkLabel1
            .Visible = (pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        End With

        'Assegno i dati della lista
        cmbTerminaleErogazione_EMI.Text = Archivi.cl_Ramificazione_C.TerminaleDiErogazione_DaEnumAString(pRamificazioneC.cmbTerminaleErogazione)
        ' The text is assigned after CaricaCombo, so the items already match the system type of
        ' this branch.
        txtEtaE.Value = pRamificazioneC.Eta_e
        cmbCategorieTerminali_EMI.Text = Archivi.cl_Ramificazione_C.CategorieTerminali_DaEnumAString(pRamificazioneC.cmbCategorieTerminali)
        'Non do l'altro record perchè lo faccio in un secondo momento, caricando le portate
        cmbPortataAria_EMI.SelectedIndex = pRamificazioneC.cmbPortataAria
        'Dat. Aux.Ven.
        txtPotenzaElettrica_EMI.Value = pRamificazioneC.PotenzaElettrica
        ' SelectedIndex comes from a stored integer. An index outside the items raises an error,
        ' and that error is skipped.
        cmbVentilatore_EMI.SelectedIndex = pRamificazioneC.cmbVentilatore

        'Assegno a variabile privata la collezione di tutti i terminali che torneranno indietro
        'così se non cambio nulla, il risultato è la stessa collezione che gli manderò
        pCollTerminaliEmissione = pRamificazioneC.coll_TerminaliEmissione

        '-----------------------------------------------------------------
        'AGGIORNO LE PORTATE cmbPortataAria SE TIPOLOGIA DEL SI E' SI SI
        '-----------------------------------------------------------------
        With Me.ListViewPortate
            ' BeginUpdate here pairs with the EndUpdate after Mostra_TerminaliEmissione, so the
            ' list repaints once at the end.
            .BeginUpdate()
            .Items.Clear()

            'Scelgo come caricare lo ListViewPortate se le mie portate sono aeree o idroniche
            Select Case pTipologiaSI

                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                    'Se ho scelto Aria carico le Portate collegate 
                    Mostra_PortateAria()

                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                    'Non fare nulla se è un altro tipo di SI (la lista l'ho già pulita)

                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                    'Se è un SI ad acqua

                    'Inizializzo la tabella che conterrà terminali eroganti e le relative potenze
                    InizializzaTabella_TerminaliEmissione()
                    ' This must follow InizializzaTabella_TerminaliEmissione, which clears the
                    ' grid and defines its three columns.
                    MostraTabella_TerminaliEmissione()

            End Select
        End With

        'Mostra le informazioni relative alla zona riscaldata 
        Mostra_TerminaliEmissione()

        With Me.ListViewPortate
            .EndUpdate()
        End With

        If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then

            If ClGlobal.prog.IsLombardia Then
                'Se è Lombardia, non fare scegliere se calcolare o meno le temperature a seconda
                'del sistema impiantistico, ma fallo automaticamente
                ChkRicavaDaTerminaliEmissione_Idronico.Checked = True
                ' Runs after Mostra_TerminaliEmissione, so for Lombardia it overrides the stored
                ' choice. The box stays checked and locked.
                ChkRicavaDaTerminaliEmissione_Idronico.Enabled = False
            End If

            ' The sum is computed only after the terminal table has been filled.
            CalcolaSommaTerminali_Fi_e_Des()
        End If

        ' Apply-to-all is cleared on every load, so it never carries over from another zone.
        chkEmissione_Tutte.Checked = False

        ' Applying to all zones only makes sense when there is more than one zone.
        chkEmissione_Tutte.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1)
        tipApplicaTutte.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1)


        'riattivo ascolto
        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' Mostra le portate d'aria di un impianto aeraulico
    ''' </summary>
    Private Sub Mostra_PortateAria()
        On Error Resume Next

        'Pulisco
        ListViewPortate.Items.Clear()



        'Creo una lista di elementi ListViewItems da Aggiungere
        Dim listdatitoAdd As New List(Of ListViewItem)

        'carico le portate d'aria
        Label18.Text = My.Resources.Portate_d_aria_servite_da_ques & IIf(CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(CType(pRamificazioneC, cl_Ramificazione).GUID_SI), cl_SistemaImpiantistico).Aeraulico_bool_ImpiantoMistoAriaAcqua, My.Resources._impianto_misto, My.Resources._impianto_a_tuttaria)

        For Each LocaleRiscaldato As Archivi.Edificio.clLocale_11300 In pZonaConLocali.collLocali

            ' Only the flows of the heating-plant ventilation service are considered.
            Dim ventilServizio As Archivi.Edificio.clLocale_Ventilazione_Servizio = LocaleRiscaldato.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)

            ' Flows are listed only when the service has mechanical ventilation.
            If ventilServizio.boolVentilazioneMeccanica Then
                'Se c'è ventilazione meccanica
                If ventilServizio.boolHoPortataDiretta Then
                    'Se ha la portata diretta
                    'Per il momento prendo solo quelle che metto in ventilazione, cioè che sono prelevate da questo locale
                    If ventilServizio.PortataDiretta.PortataMeccanica.boolImpiantoMistoAriaAcqua = CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(CType(pRamificazioneC, cl_Ramificazione).GUID_SI), cl_SistemaImpiantistico).Aeraulico_bool_ImpiantoMistoAriaAcqua Then
                        'Se l'impianto appartiene allo stesso mondo _acuifero
                        Dim itemLista As New ListViewItem(CType(ventilServizio.PortataDiretta, Archivi.Edificio.clLocale_Ventilazione_Portata).Nome)
                        ' Direct flows are labelled as air taken from the room. Indirect flows are
                        ' labelled as air coming from elsewhere.
                        itemLista.SubItems.Add(My.Resources.Flusso_d_aria_prelevato_dall_e)
                        itemLista.SubItems.Add(LocaleRiscaldato.Descrizione)
                        ' The GUID in Tag is what matches the item to
                        ' listaGUID_PortateAriaMeccaniche when checks are restored.
                        itemLista.Tag = CType(ventilServizio.PortataDiretta, Archivi.Edificio.clLocale_Ventilazione_Portata).GUID
                        listdatitoAdd.Add(itemLista)
                    End If
                End If

                'Controllo se ha delle portate indirette
                If ventilServizio.boolHoPortateIndirette Then
                    'Carico le portateindirette collegate a questo servizio
                    For Each portIndiretta As Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta In ventilServizio.collPortateIndirette
                        'Se l'impianto appartiene allo stesso mondo _acuifero
                        If portIndiretta.PortataMeccanica.boolImpiantoMistoAriaAcqua = CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(CType(pRamificazioneC, cl_Ramificazione).GUID_SI), cl_SistemaImpiantistico).Aeraulico_bool_ImpiantoMistoAriaAcqua Then
                            'Allora 
                            Dim itemLista As New ListViewItem(CType(portIndiretta, Archivi.Edificio.clLocale_Ventilazione_Portata).Nome)
                            itemLista.SubItems.Add(My.Resources.Flusso_d_aria_proveniente_da_a)
                            itemLista.SubItems.Add(LocaleRiscaldato.Descrizione)
                            itemLista.Tag = CType(portIndiretta, Archivi.Edificio.clLocale_Ventilazione_Portata).GUID

                            listdatitoAdd.Add(itemLista)
                        End If
                    Next
                End If
            End If
        Next

        'Metto la spunta
        For Each guidportataMeccanica As String In pRamificazioneC.listaGUID_PortateAriaMeccaniche
            ' Checks are set before the items reach the ListView. Stored GUIDs with no matching
            ' item are ignored, and Exit For stops at the first match.
            For Each elemento As ListViewItem In listdatitoAdd
                If elemento.Tag = guidportataMeccanica Then
                    'Se trovo la stessa portata nella lista la spunto
                    elemento.Checked = True
                    Exit For
                End If
            Next
        Next

        ' Select all and deselect all are offered only when there are at least two flows.
        LinkSeleziona.Enabled = (listdatitoAdd.Count > 1)
        LinkDeseleziona.Enabled = (listdatitoAdd.Count > 1)

        ' All items are added in one call. With ascending sorting they are ordered by the first
        ' column, the flow name.
        ListViewPortate.Items.AddRange(listdatitoAdd.ToArray)

    End Sub

    Private Sub Inizializza_ListViewPortate()
        On Error Resume Next

        With Me.ListViewPortate
            .BeginUpdate()
            .View = View.Details
            .LabelEdit = False
            .AllowColumnReorder = True
            .CheckBoxes = True
            .FullRowSelect = True
            .GridLines = True
            ' Sorting applies to the item text, which is the Nome of each flow.
            .Sorting = System.Windows.Forms.SortOrder.Ascending
            .HeaderStyle = ColumnHeaderStyle.Nonclickable

            .Columns.Clear()
            ' The first column takes the width left over. For example, with a width of 800 and a
            ' 17-pixel scroll bar: 800 - 270 - 150 - 17 - 5 = 358.
            .Columns.Add(My.Resources.Descrizione, .Width - 270 - 150 - SystemInformation.VerticalScrollBarWidth - 5, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.Tipologia, 270)
            .Columns.Add(My.Resources.Locale, 150)

            .EndUpdate()
        End With
    End Sub


    ''' <summary>
    ''' InizializzaTabella_TerminaliEmissione <br></br>
    ''' </summary>
    Private Sub InizializzaTabella_TerminaliEmissione()
        On Error Resume Next

        With Me.GridTerminali
            'Inizializzo e carico tutte le proprietà della griglia
            .BeginUpdate()
            Strumenti.Griglia.initGriglia(GridTerminali, Color.White, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(224, 224, 224)))
            Strumenti.Griglia.PulisciGriglia(GridTerminali)
            Strumenti.Griglia.GrigliaDefaultAlignRight(GridTerminali)

            'Imposto la possibilità che premendo invio mi faccia andare alla cella sottostante
            .ListBoxSelectionMode = SelectionMode.MultiExtended
            .EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
            .VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
            .HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
            .HScroll = False
            .AutoScrolling = ScrollBars.Vertical
            .NumberedRowHeaders = True

            'fino a quella colonna index compresa, allora nascondiamo la colonna
            .HideCols.SetRange(0, 0, True)

            ' Column 1 holds the name, column 2 the power and column 3 is hidden. Rows start at
            ' zero and are added when the table is shown.
            .ColCount = 3
            .RowCount = 0

            'Formatto le colonne, impostando la larghezza,il titolo e il formato
            .Item(0, 1).Text = My.Resources.Nome0
            .ColStyles(1).CellValueType = GetType(System.String)
            .ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

            .Item(0, 2).Text = My.Resources.Potenza_W
            .ColStyles(2).CellValueType = GetType(System.Single)
            ' For example, 1234.5 shows as "1,234.50", with separators following the current
            ' culture.
            .ColStyles(2).Format = "#,##0.00"
            .ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right


            .Item(0, 3).Text = ""
            .ColStyles(3).CellValueType = GetType(System.String)
            ' Static cells display their values without in-place editing.
            .BaseStylesMap("Standard").StyleInfo.CellType = "Static"
            .HideCols.SetRange(3, 3, True)


            ' Must run after ColCount is set, because it sizes columns 1 and 2 and loops over
            ' every column.
            Resize_GridTerminali()

            'Linea a sinistra prima della 2° colonna
            Me.GridTerminali.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
            Me.GridTerminali.RowStyles(0).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
            ' This is the final horizontal scroll setting. It replaces the Automatic value set
            ' above.
            .HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
            AbilitazioneBottoni_GridTerminali()
            .EndUpdate()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Resize_GridTerminali<br></br>
    ''' </summary>
    Private Sub Resize_GridTerminali()
        On Error Resume Next

        'Disabilita l'autoscrolling
        With Me.GridTerminali

            .HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
            .VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled

            'Riduco la dimensione della grid per non mostrare lo scroll bar orizzontale
            Me.GridTerminali.Model.ColWidths.SetSize(2, 80)
            Me.GridTerminali.Model.ColWidths.SetSize(1, (Me.GridTerminali.GridBounds.Width - 1 - 80))

            Dim i As Integer
            ' Styles the header row of every column, including the hidden third one.
            For i = 1 To Me.GridTerminali.ColCount
                Me.GridTerminali.Item(0, i).Font.Bold = True
                Me.GridTerminali.Item(0, i).TextColor = Color.Gray
            Next
            .Refresh()
        End With

    End Sub


    ''' <summary>
    ''' Mostra_TerminaliEmissione <br></br>
    ''' </summary>
    Private Sub Mostra_TerminaliEmissione()
        On Error Resume Next
        ' Other systems never derive values from the terminals.
        If pTipologiaSI = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto Then
            ChkRicavaDaTerminaliEmissione_Idronico.Checked = False
        Else
            ' Checked when the design power Fi_des is not known, so it has to be derived from the
            ' terminals.
            ChkRicavaDaTerminaliEmissione_Idronico.Checked = pRamificazioneC.conoscoDato_Fi_des = False
        End If
        txtTeta_f_des.Value = pRamificazioneC.Teta_f_des
        txtTeta_r_des.Value = pRamificazioneC.Teta_r_des
        txtFi_des_Zona.TextBox.Value = pRamificazioneC.Fi_des
        ' Index 1 stands for terminals in parallel and index 0 for any other case.
        cmbSerieParallelo.SelectedIndex = CInt(IIf(pRamificazioneC.boolTerminaliEmissione_InParallelo, 1, 0))

    End Sub

End Class
