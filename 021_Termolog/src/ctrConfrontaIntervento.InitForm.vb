' Sets up the look and starting content of the intervention comparison control, and maps its
' structure-type combo box to and from enumeration values. initForm lays out the panels and the
' compass of eight exposure checkboxes, and fills the intervention list and the two window lists.
' initCmbTipoStrutture fills cmbTipo with items from CreaItem, chosen by pSkipRen, TipoREN,
' pSostituzione and the project's SuperBonus flag. Each item keeps its E_CMBTIPO value in Id and
' its E_TIPO_STRUTTURAS value in Campo1, so Strutture_SetCmbTipo selects by Id and the two
' Strutture_Simula functions read Id or Campo1 back. The reading functions give a default when
' cmbTipo is empty, so they rely on initCmbTipoStrutture having filled it first.
Partial Public Class ctrConfrontaIntervento
	Inherits System.Windows.Forms.UserControl

#Region "Private Variables"




#End Region


#Region "Metodi Privati"

    ''' <summary>
    ''' With On Error Resume Next, a statement that throws is skipped and the rest of the layout is
    ''' still applied, so one failing resource or control does not stop the others.
    ''' </summary>
    Private Sub initForm()
        '**** Gestisce la valorizzazione dell'apparenza dei controlli del Panel.
        On Error Resume Next

        'Inizializza un tag che serve a sapere se il panel è in modalità creazione o modifica.
        PanelSimulazione.Tag = "A"

        'Posiziona il controllo per il SDF all'interno del PanelGeneratore.
        PanelGeneratore.Controls.Add(Me.ctrSCENARIO_RISC)
        ' Puts the scenario control at the top of PanelGeneratore's z-order so the panel's other
        ' children cannot cover it.
        ctrSCENARIO_RISC.BringToFront()

        'Vario le impostazione del PanelTermicoFoto. 
        PanelTermicoFoto.AutoSize = True
        ' GrowAndShrink lets the panel both grow and shrink to fit its contents, where GrowOnly
        ' would keep its largest size.
        PanelTermicoFoto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink

        ' The checkbox positions below are computed from this panel's width, so the 80x80 size
        ' must be set before they are.
        PanelEsposizione.BackgroundImage = Archivi.My.Resources.bussola
        PanelEsposizione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        PanelEsposizione.Size = New Size(80, 80)

        ' Worked example with width 80, a check size of 14 and margine 10: N goes to (33,1), NE to
        ' (56,10), E to (65,33), SE to (56,56), S to (33,65), SW to (10,56), W to (1,33) and NW to
        ' (10,10). The four cardinal points sit 1 pixel from an edge, and the diagonals are inset
        ' by margine on both axes.
        Dim [dim] As Single = PanelEsposizione.Width
        Dim sizeCheck As Single = chkEsposizioneN.CheckSignSize.Width
        Dim margine As Single = 10

        chkEsposizioneN.Location = New Point(([dim] / 2) - (sizeCheck / 2), 1)
        chkEsposizioneNE.Location = New Point([dim] - sizeCheck - margine, margine)
        chkEsposizioneE.Location = New Point([dim] - sizeCheck - 1, ([dim] / 2) - (sizeCheck / 2))
        chkEsposizioneSE.Location = New Point([dim] - sizeCheck - margine, [dim] - sizeCheck - margine)
        chkEsposizioneS.Location = New Point(([dim] / 2) - (sizeCheck / 2), [dim] - sizeCheck - 1)
        chkEsposizioneSW.Location = New Point(margine, [dim] - sizeCheck - margine)
        chkEsposizioneW.Location = New Point(1, ([dim] / 2) - (sizeCheck / 2))
        chkEsposizioneNW.Location = New Point(margine, margine)

        ' Clearing first keeps repeated calls from adding duplicates. Each entry's position in
        ' this list is its combo index, so inserting or reordering an entry shifts the indexes of
        ' the entries after it.
        cmbTipoIntervento.Items.Clear()
        cmbTipoIntervento.Items.Add(”Sostituzione di una struttura disperdente”)
        cmbTipoIntervento.Items.Add(”Sostituzione di una copertura di sottotetti non riscaldati”)
        cmbTipoIntervento.Items.Add(”Installazione di pellicole solari”)
        cmbTipoIntervento.Items.Add("Sostituzione delle schermature mobili")
        cmbTipoIntervento.Items.Add("Sostituzione dei generatori di calore")
        cmbTipoIntervento.Items.Add("Sostituzione di pompa di circolazione")
        cmbTipoIntervento.Items.Add("Sostituzione di una UTA")
        cmbTipoIntervento.Items.Add("Contabilizzazione")
        cmbTipoIntervento.Items.Add(”Installazione di pannelli solari termici e/o fotovoltaici”)
        cmbTipoIntervento.Items.Add("Installazione valvole di termoregolazione")
        cmbTipoIntervento.Items.Add("Installazione di impianto di ventilazione meccanica controllata")
        cmbTipoIntervento.Items.Add("Valutazione della prestazione energetica dell'edificio senza serra solare")
        cmbTipoIntervento.Items.Add(”Relamping servizio illuminazione”)
        cmbTipoIntervento.Items.Add(”Installazione sistemi BACS”)
        cmbTipoIntervento.Items.Add(”Nuovo scheduling”)
        cmbTipoIntervento.Items.Add("Installazione colonnina di ricarica")
        cmbTipoIntervento.Items.Add("Eliminazione barriere architettoniche")
        cmbTipoIntervento.Items.Add("Progetto")
        cmbTipoIntervento.Items.Add(”Sostituzione delle chiusure oscuranti”)


        PanelSchermature_Estensione.Visible = True
        PanelChiusure_Estensione.Visible = True

        ' The lists are filled only while empty, so calling initForm again does not duplicate
        ' rows. Each window structure of the current project becomes one row in both lists.
        If ListViewSerramentiSchermature.Items.Count = 0 Then


            For Each r As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE In pProgettoCorrente.IstanzaProprieta.ListaFinestre

                ' Text holds the name, Tag the id and Name the structure GUID, which is the key
                ' that ListView item lookups by key use. The subitem shows U with three decimals
                ' in the current culture, e.g. 1.4 becomes "1.400 W/m²K" followed by a tab.
                Dim it = New ListViewItem(r.Nome)
                it.Tag = r.id
                it.Name = r.GUIDStruttura
                it.SubItems.Add($"{r.U.ToString(”N3”)} W/m²K" & vbTab)

                ListViewSerramentiSchermature.Items.Add(it)

                ' A ListViewItem can belong to only one ListView at a time, so the closures list
                ' gets a clone with its Name set again rather than the same instance.
                it = CType(it.Clone, ListViewItem)
                it.Name = r.GUIDStruttura
                ListViewSerramentiChiusure.Items.Add(it)

                it = Nothing

            Next

        End If


        PicBoxTravilog.Image = Archivi.My.Resources.TRV_logo_16

        ExpandablePanelDescrizione.Visible = False


        ' This overwrites the "A" assigned at the start, so when initForm returns the tag holds an
        ' empty string.
        PanelSimulazione.Tag = ""
        ' The white state-of-fact panel and the light green intervention panel tell the two sides
        ' of the comparison apart.
        PanelStatoDiFatto.BackColor = Color.White
        PanelIntervento.BackColor = Color.FromArgb(221, 235, 218)


        lblSDF.ForeColor = Color.FromArgb(68, 68, 68)
        lblIntervento.ForeColor = Color.FromArgb(68, 68, 68)

        btnOpzioni.Image = Archivi.My.Resources.opzioni1
        btnOpzioni.BackColor = Color.FromArgb(247, 247, 247)

        btnFiltra.Image = Archivi.My.Resources.filtra

        PanelEsposizione.BackColor = Color.White
        lblSDF.BackColor = Color.FromArgb(247, 247, 247)
        lblIntervento.BackColor = Color.FromArgb(247, 247, 247)
        btnCreazioneRapida.Font = Strumenti.Programma.fontNuovo
    End Sub

    ''' <summary>
    ''' The per-type filter buttons start hidden, with Tags 0 to 8 in the same order as the nine
    ''' types that the pSkipRen branch adds to the combo.
    ''' </summary>
    Private Sub initCmbTipoStrutture()
        '**** Gestisce inizializzazione combobox di scelta del tipo di struttura ( parete / cop / porta )
        On Error Resume Next

        cmbTipo.Items.Clear()
        cmbTipo.Visible = True
        btnFiltra.Visible = True

        btnFiltraUtilizzate.Visible = True
        ' AutoCheckOnClick flips Checked on each click, starting from unchecked.
        btnFiltraUtilizzate.AutoCheckOnClick = True
        btnFiltraUtilizzate.Checked = False

        btnFiltraParete.Visible = False
        btnFiltraParete.Tag = 0

        btnFiltraCopertura.Visible = False
        btnFiltraCopertura.Tag = 1

        btnFiltraPorta.Visible = False
        btnFiltraPorta.Tag = 2

        btnFiltraPavimento.Visible = False
        btnFiltraPavimento.Tag = 3

        btnFiltraTerreno.Visible = False
        btnFiltraTerreno.Tag = 4

        btnFiltraSerramento.Visible = False
        btnFiltraSerramento.Tag = 5

        btnFiltraPonte.Visible = False
        btnFiltraPonte.Tag = 6

        btnFiltraCassonetto.Visible = False
        btnFiltraCassonetto.Tag = 7

        btnFiltraSoffitto.Visible = False
        btnFiltraSoffitto.Tag = 8

        ' With pSkipRen all nine types are offered. Otherwise the list depends on TipoREN. A
        ' TipoREN matching neither case leaves the combo empty, so Strutture_SimulaCmbTipo returns
        ' Parete and Strutture_SimulaCmbTipo_STRUTTURAS returns 0.
        If pSkipRen Then
            'Gestisce il caso dello SKIP_SDF / SKIP_INT del certificato per estensione. 

            cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Parete))
            cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Copertura))
            cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Porta))
            cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Pavimento))
            cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Struttura_verso_terreno))
            cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Serramento))
            cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Ponte_termico))
            cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Cassonetto))
            cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Soffitto))
        Else
            'Gestisce la visualizzazione dell'oggetto per un certificato standard.

            Select Case TipoREN

                Case Archivi.Certificazione.Scenario.E_TIPO_REN.STRUTTURA

                    ' AndAlso short-circuits, so Tipo is read only when pSostituzione exists. This
                    ' replacement type limits the choice to Copertura and Soffitto, while any
                    ' other case gets eight types with no Serramento.
                    If (Not pSostituzione Is Nothing AndAlso pSostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SOSTITUZIONE_DI_UNA_COPERTURA_DI_SOTTOTETTI_NON_RISCALDATI) Then

                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Copertura))
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Soffitto))
                    Else

                        'Aggiunge elementi alla combobox per la selezione del tipo di struttura da simulare (Parete / Copertura / Porta).
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Parete))
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Copertura))
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Porta))
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Pavimento))
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Struttura_verso_terreno))
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Ponte_termico))
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Cassonetto))
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Soffitto))
                    End If
                ' REN2 always offers Serramento, and adds Ponte_termico only when the project is
                ' not SuperBonus.
                Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN2

                    cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Serramento))

                    If Not pProgettoCorrente.SuperBonus Then
                        cmbTipo.Items.Add(CreaItem(ctrConfrontaIntervento.E_CMBTIPO.Ponte_termico))
                    End If

            End Select

        End If

        ' Tells the combo to show each clElementoCombo's Text property and to use its Id property
        ' as the value.
        cmbTipo.DisplayMember = "Text"
        cmbTipo.ValueMember = "Id"

    End Sub


    ''' <summary>
    ''' Builds one combo entry: Id stores the E_CMBTIPO value, Text the localized label, and Campo1
    ''' the matching Sostituzione structure type that Strutture_SimulaCmbTipo_STRUTTURAS reads back.
    ''' An index with no matching Case gets only its Id set.
    ''' </summary>
    Private Function CreaItem(ByVal index As E_CMBTIPO) As Strumenti.clElementoCombo

        '**** Gestisce l'inserimento degli elementi nella Combobox per la scelta del tipo di struttura che si vuole simulare 
        '**** (Parete / Copertura / Porta ...)
        On Error Resume Next

        Dim retVal As New Strumenti.clElementoCombo

        retVal.Id = index

        Select Case index
            Case E_CMBTIPO.Parete
                retVal.Text = My.Resources.Parete
                retVal.Campo1 = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
            Case E_CMBTIPO.Copertura
                retVal.Text = My.Resources.Copertura
                retVal.Campo1 = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
            Case E_CMBTIPO.Porta
                retVal.Text = My.Resources.Porta
                retVal.Campo1 = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
            Case E_CMBTIPO.Pavimento
                retVal.Text = My.Resources.Pavimento
                retVal.Campo1 = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
            Case E_CMBTIPO.Soffitto
                retVal.Text = My.Resources.Soffitto
                retVal.Campo1 = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
            Case E_CMBTIPO.Struttura_verso_terreno
                retVal.Text = My.Resources.Struttura_verso_terreno
                retVal.Campo1 = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
            Case E_CMBTIPO.Serramento
                retVal.Text = My.Resources.Serramento
                retVal.Campo1 = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento
            Case E_CMBTIPO.Ponte_termico
                retVal.Text = My.Resources.PonteTermico
                retVal.Campo1 = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
            Case E_CMBTIPO.Cassonetto
                retVal.Text = My.Resources.Cassonetto
                retVal.Campo1 = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
        End Select

        Return retVal
    End Function


    ''' <summary>
    ''' Scans the items in order and selects the first one whose Id matches. If none matches, the
    ''' current selection stays as it is.
    ''' </summary>
    Private Sub Strutture_SetCmbTipo(ByVal index As E_CMBTIPO)

        '**** Gestisce il settaggio dell'oggetto sulla Combobox passanodo l'index dell'elemento
        On Error Resume Next

        For Each el As Strumenti.clElementoCombo In cmbTipo.Items
            If el.Id = index Then
                cmbTipo.SelectedItem = el
                Exit For
            End If
        Next

    End Sub


    ''' <summary>
    ''' Three outcomes: an empty list gives Parete, a selected item gives its Id, and no selection
    ''' gives the first item's Id. For example, a REN2 list with nothing selected returns
    ''' Serramento.
    ''' </summary>
    Private Function Strutture_SimulaCmbTipo() As E_CMBTIPO

        '**** Gestisce il trasferimento del dato inserito nella combobox su di un tipo index
        On Error Resume Next

        Dim retVal As E_CMBTIPO

        If cmbTipo.Items.Count = 0 Then
            'Seleziono il primo elemento.
            Return E_CMBTIPO.Parete
        End If

        If Not cmbTipo.SelectedItem Is Nothing Then
            ' The item is cast to clElementoCombo, and its Id is turned into an Integer and then
            ' into E_CMBTIPO.
            retVal = CType(CType(cmbTipo.SelectedItem, Strumenti.clElementoCombo).Id, Integer)
        Else
            retVal = CType(CType(cmbTipo.Items(0), Strumenti.clElementoCombo).Id, Integer)
        End If

        Return retVal

    End Function


    ''' <summary>
    ''' Same three-way logic as Strutture_SimulaCmbTipo, but it reads Campo1, and an empty list
    ''' gives 0. For example, the roof-replacement list with nothing selected returns E_COPERTURA,
    ''' the Campo1 of its first item.
    ''' </summary>
    Private Function Strutture_SimulaCmbTipo_STRUTTURAS() As Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS

        '**** Gestisce il trasferimento del dato inserito nella combobox su di un tipo index, variante per il parametrico tipo struttura
        On Error Resume Next

        Dim retVal As Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS

        If cmbTipo.Items.Count = 0 Then
            Return CType(0, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS)
        End If

        If Not cmbTipo.SelectedItem Is Nothing Then
            retVal = CInt(CType(cmbTipo.SelectedItem, Strumenti.clElementoCombo).Campo1)
        Else
            retVal = CInt(CType(cmbTipo.Items(0), Strumenti.clElementoCombo).Campo1)
        End If

        Return retVal

    End Function

#End Region

End Class
