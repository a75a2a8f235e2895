' Part of a WinForms user control that sets up and runs a before/after comparison for one building
' intervention. The constructor sets icons, BACS class tags, a code-built limiter text box and
' check box, and two checkbox list views of windows. New_LOAD stores the building, target GUID,
' project, temp folder and flags, then calls CaricaOrdinamento and initForm inside a layout
' suspension. Strutture_SimulaIntervento turns the current selections into a quantity and element
' count for the cost control, then has it reload and recalculate. Salva validates the child
' control for the active step, then the cost control, and only then calls Registra.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports DevComponents.DotNetBar

Partial Public Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Set from _FolderTemp in New_LOAD.
    ''' </summary>
    Private pFolderTemp As String = ""
    ''' <summary>
    ''' Compared with pEdificio.GUID throughout: when they differ, the area calculations are called
    ''' with ForzaSoloUnaUI = True.
    ''' </summary>
    Private pGUID_UI_o_EDIFICIO_o_EI As String = ""  'Attenzione!!!  Potrebbe essere anche l'EDIFICIO e in alcuni casi raramenre anche l'EI!!!
    ''' <summary>
    ''' The Prima lists describe the items of cmbPrima and the Dopo lists the items of cmbDopo, and
    ''' they are read by the combo's SelectedIndex, so each must stay aligned item for item with its
    ''' combo.
    ''' </summary>
    Private ListaUPrima As New List(Of Single)
    Private ListaUDopo As New List(Of Single)
    Private ListaCPrima As New List(Of Single)
    Private ListaCDopo As New List(Of Single)
    ''' <summary>
    ''' The Dopo color values are assigned directly to cmbColore.SelectedIndex, so they are indexes
    ''' into cmbColore's items.
    ''' </summary>
    Private ListaColorePrima As New List(Of Integer)
    Private ListaColoreDopo As New List(Of Integer)
    Private ListaIdPrima As New List(Of Long)
    Private ListaIdDopo As New List(Of Long)
    ''' <summary>
    ''' Friend, so other types in the same assembly can read and fill these lists.
    ''' </summary>
    Friend ListaIdPrima2 As New List(Of Long)
    Friend ListaIdDopo2 As New List(Of Long)
    Friend ListaDescPrima As New List(Of String)
    Friend ListaDescDopo As New List(Of String)
    Private ListaSpessorePrima As New List(Of Single)
    Private ListaSpessoreDopo As New List(Of Single)

    Private ListaLPrima As New List(Of Single)
    Private ListaLDopo As New List(Of Single)
    Private ListaHPrima As New List(Of Single)
    Private ListaHDopo As New List(Of Single)
    Private ListaDisperdeVerso As New List(Of String)
    Private ListaArea As New List(Of Single)
    Private ListaIdGen As New List(Of Long)
    ''' <summary>
    ''' Set in New_LOAD from the optional arguments, default False.
    ''' </summary>
    Dim pEliminaGeneratore As Boolean = False
    Dim pSostituzioneDaCtrDispersioni As Boolean = False
    Dim pStatoGeneratori As String = ""
    Dim pStatoImpianto As String = ""
    Dim pfileValvoleRegolazione As String = ""
    ''' <summary>
    ''' Default insulation material text.
    ''' </summary>
    Dim pMaterialeCappotto As String = "Pannello polistirene EPS"

    ''' <summary>
    ''' Chooses which child control Salva validates. The default SOSTITUZIONE_STRUTTURA has no case
    ''' there, so only the cost control check applies.
    ''' </summary>
    Dim pPasso As E_PASSO = E_PASSO.SOSTITUZIONE_STRUTTURA

    Public Sub New()
        InitializeComponent()
        ' With Resume Next, a missing resource or a failing assignment is skipped and the rest of
        ' the setup still runs.
        On Error Resume Next
        Me.Padding = New Padding(1)
        btnCreazioneRapida.Image = Archivi.My.Resources.Resources.punti
        btnBACS_Calcola.Image = Archivi.My.Resources.Resources.calcola_24
        btnBACS_Calcola.ImageFixedSize = New Size(16, 16)
        btnBACS_Classe.Image = Archivi.My.Resources.Resources.calcola_24
        btnBACS_Classe.ImageFixedSize = New Size(16, 16)
        btnBACS_A.Text = "A - Controllo avanzato e automazione"
        ' Each BACS button carries its class enum in Tag, so one handler can read the class from
        ' the clicked button.
        btnBACS_A.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.A
        btnBACS_B.Text = "B - Controllo avanzato"
        btnBACS_B.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.B
        btnBACS_C.Text = "C - Controllo standard"
        btnBACS_C.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.C
        btnBACS_D.Text = "D - Nessun controllo"
        btnBACS_D.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.D
        btnBACS_Normativa.Tag = Archivi.BACS.BACS.E_CLASSE_BACS.B
        lblProgetto.Text = "Nessun file selezionato"
        ' An empty Tag together with this text marks that no project file is chosen yet.
        lblProgetto.Tag = String.Empty
        btnProgettoSeleziona.Image = Archivi.My.Resources.Resources.Folder_16x16
        btnProgettoNuovo.Image = Archivi.My.Resources.Resources.nuovo_
        btnProgettoRaccolta.Image = Immagini.Ridimensiona(Archivi.My.Resources.Resources.raccolta_24, 16.0F)
        btnProgettoApri.Image = Archivi.My.Resources.Resources.modifica_16
        btnProgettoSeleziona.ColorTable = eButtonColor.BlueOrb
        btnProgettoNuovo.ColorTable = eButtonColor.BlueOrb
        btnProgettoRaccolta.ColorTable = eButtonColor.BlueOrb
        btnProgettoApri.ColorTable = eButtonColor.BlueOrb
        btnProgettoApri.Visible = False
        TipProgettoAvanzato.SetMsgTip(Programma.File_Tooltip(), "000180_Interventi_progetto", Programma.Folder_ImmaginiHelp())
        TipProgettoAvanzatoNuovo.SetMsgTip(Programma.File_Tooltip(), "000181_Interventi_nuovo", Programma.Folder_ImmaginiHelp())
        TipProgettoAvanzatoRaccolta.SetMsgTip(Programma.File_Tooltip(), "000182_Interventi_raccolta", Programma.Folder_ImmaginiHelp())
        Strumenti.RibbonControl.initExpandable(ExpandablePanelDescrizione, False, True, True)
        btnOrdina.TextAlignment = eButtonTextAlignment.Left

        ' CreateControl forces the handle so Height has a real value before it is used to place
        ' the check box below.
        txtLimite = New TextBox
        txtLimite.CreateControl()
        txtLimite.Left = 156
        txtLimite.Top = 121
        txtLimite.TextAlign = HorizontalAlignment.Right
        chkLimitatore = New CheckBox
        chkLimitatore.CreateControl()
        chkLimitatore.AutoSize = True
        chkLimitatore.Left = 11
        ' Centres the check box's bottom edge on the text box's middle. E.g. with a text box 20
        ' high and a check box 17 high: CInt(121 + 10 - 17) = 114.
        chkLimitatore.Top = CInt(txtLimite.Top + txtLimite.Height / 2 - chkLimitatore.Height)
        chkLimitatore.Text = "Limita la T interna a:"

        ListViewSerramentiSchermature.View = View.Details
        ListViewSerramentiSchermature.LabelEdit = False
        ListViewSerramentiSchermature.AllowColumnReorder = False
        ' Check boxes let the user pick single windows. The Tag of each checked item is later read
        ' as a window ID in Strutture_SimulaIntervento.
        ListViewSerramentiSchermature.CheckBoxes = True
        ListViewSerramentiSchermature.FullRowSelect = True
        ListViewSerramentiSchermature.GridLines = True
        ListViewSerramentiSchermature.Sorting = SortOrder.Ascending
        ListViewSerramentiSchermature.HeaderStyle = ColumnHeaderStyle.None
        ListViewSerramentiSchermature.Columns.Clear()
        ' The first column takes the list width less 120 and the scroll bar, and the second column
        ' takes 100, leaving 20 px to spare. E.g. width 500 and scroll bar 17 gives 363.
        ListViewSerramentiSchermature.Columns.Add("Serramento", ListViewSerramentiSchermature.Width - 120 - SystemInformation.VerticalScrollBarWidth, HorizontalAlignment.Left)
        ListViewSerramentiSchermature.Columns.Add("U [W/mK]", 100, HorizontalAlignment.Right)
        ListViewSerramentiSchermature.Items.Clear()

        ' Same layout as the shading list, used for the closures step.
        ListViewSerramentiChiusure.View = View.Details
        ListViewSerramentiChiusure.LabelEdit = False
        ListViewSerramentiChiusure.AllowColumnReorder = False
        ListViewSerramentiChiusure.CheckBoxes = True
        ListViewSerramentiChiusure.FullRowSelect = True
        ListViewSerramentiChiusure.GridLines = True
        ListViewSerramentiChiusure.Sorting = SortOrder.Ascending
        ListViewSerramentiChiusure.HeaderStyle = ColumnHeaderStyle.None
        ListViewSerramentiChiusure.Columns.Clear()
        ListViewSerramentiChiusure.Columns.Add("Serramento", ListViewSerramentiChiusure.Width - 120 - SystemInformation.VerticalScrollBarWidth, HorizontalAlignment.Left)
        ListViewSerramentiChiusure.Columns.Add("U [W/mK]", 100, HorizontalAlignment.Right)
        ListViewSerramentiChiusure.Items.Clear()
    End Sub

#Region "Controlli che vengono eliminati runtime per mantenere limitato l'ingombro in memoria"
    ''' <summary>
    ''' Detaches both solar child controls from their panel and clears the fields so the instances
    ''' are no longer held here. The null checks make repeat calls do nothing, and Salva then skips
    ''' validating these controls because they are Nothing.
    ''' </summary>
    Sub EliminaControlli_Solare()
        On Error Resume Next

        If Not ctrIntervento_SolFoto1 Is Nothing Then
            PanelTermicoFoto.Controls.Remove(ctrIntervento_SolFoto1)
            ctrIntervento_SolFoto1 = Nothing
        End If
        If Not ctrIntervento_SolTermico1 Is Nothing Then
            PanelTermicoFoto.Controls.Remove(ctrIntervento_SolTermico1)
            ctrIntervento_SolTermico1 = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the relamping control. Salva skips its check once the field is Nothing.
    ''' </summary>
    Sub EliminaControlli_Relamping()
        On Error Resume Next
        If Not ctrIntervento_Relamping1 Is Nothing Then
            PanelRelamping.Controls.Remove(ctrIntervento_Relamping1)
            ctrIntervento_Relamping1 = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the valves control.
    ''' </summary>
    Sub EliminaControlli_Valvole()
        On Error Resume Next
        If Not ctrIntervento_Valvole1 Is Nothing Then
            PanelValvole.Controls.Remove(ctrIntervento_Valvole1)
            ctrIntervento_Valvole1 = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the charging points control.
    ''' </summary>
    Sub EliminaControlli_Colonnine()
        On Error Resume Next
        If Not ctrIntervento_Colonnine1 Is Nothing Then
            PanelColonnine.Controls.Remove(ctrIntervento_Colonnine1)
            ctrIntervento_Colonnine1 = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the solar films control. Strutture_SimulaIntervento calls this control for
    ''' the films case, so release it only outside that step.
    ''' </summary>
    Sub EliminaControlli_PellicoleSolari()
        On Error Resume Next
        If Not ctrIntervento_PellicoleSolari1 Is Nothing Then
            PanelPellicole.Controls.Remove(ctrIntervento_PellicoleSolari1)
            ctrIntervento_PellicoleSolari1 = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the barriers control.
    ''' </summary>
    Sub EliminaControlli_Barriere()
        On Error Resume Next
        If Not ctrIntervento_Barriere1 Is Nothing Then
            PanelBarriere.Controls.Remove(ctrIntervento_Barriere1)
            ctrIntervento_Barriere1 = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the unheated zone control, which Strutture_SimulaIntervento also uses for
    ''' the ZNR case.
    ''' </summary>
    Sub EliminaControlli_ZNR()
        On Error Resume Next
        If Not ctrIntervento_ZNR Is Nothing Then
            PanelZNR.Controls.Remove(ctrIntervento_ZNR)
            ctrIntervento_ZNR = Nothing
        End If
    End Sub
#End Region
    ''' <summary>
    ''' All fields are assigned first, then CaricaOrdinamento and initForm run in that order.
    ''' SuspendLayout/ResumeLayout batch the resulting layout changes into one pass.
    ''' </summary>
    Sub New_LOAD(ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _GUID_UI_o_EDIFICIO_o_EI As String, ByVal _progettoCorrente As Archivi.clProgetto, ByVal _FolderTemp As String, Optional ByVal _EliminaGeneratore As Boolean = False, Optional ByVal _SostituzioneDaCtrDispersioni As Boolean = False, Optional ByVal SkipRen As Boolean = False, Optional GUIDScenario As String = "")
        pEdificio = _Edificio
        pGUID_UI_o_EDIFICIO_o_EI = _GUID_UI_o_EDIFICIO_o_EI
        pProgettoCorrente = _progettoCorrente
        pFolderTemp = _FolderTemp
        Me.SuspendLayout()
        PanelInizio.Visible = True
        pEliminaGeneratore = _EliminaGeneratore
        pSostituzioneDaCtrDispersioni = _SostituzioneDaCtrDispersioni
        pSkipRen = SkipRen

        CaricaOrdinamento()
        Call initForm()
        ' Counts dispersions in the global temp folder, not in _FolderTemp.
        haDispTabellari = clCollezioneDispersioni_11300.NumDispTot(ClGlobal.folderTemp, False, True)
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Works out the quantity (area) and the number of elements affected by the current
    ''' substitution and pushes them into CtrConfronta_Costi1 before it reloads and recalculates.
    ''' Nothing happens while PanelSimulazione.Tag is "A" or when there is no substitution.
    ''' </summary>
    Public Sub Strutture_SimulaIntervento()
        On Error Resume Next
        If PanelSimulazione.Tag = "A" Then Exit Sub
        If pSostituzione Is Nothing Then Exit Sub

        Dim AREA_CONFRONTA As Single, U As Single 'parametri U e AREA TOTALI RELAIVI ALLE STRUTTURE DA SOSTITUIRE
        Dim NumSost As Integer, NumNonSost As Integer 'NUMERO di elementi sostituiti e sostituiti
        Dim ListaDescrizione As String

        'Struttura opaca
        If pSostituzione.Tipo = E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse pSostituzione.Tipo = E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
            Dim AzioneIntervento As E_AZIONE_INTERVENTO
            ' The combo index is cast straight to the enum, so the order of cmbEstensione's items
            ' must match E_AZIONE_INTERVENTO.
            AzioneIntervento = cmbEstensione.SelectedIndex

            ' Unless the project is SuperBonus or fiscal-bonus only, the selection is ignored and
            ' the whole extent is used.
            If pProgettoCorrente.SuperBonus = False AndAlso pProgettoCorrente.SoloBonusFiscali = False Then
                AzioneIntervento = E_AZIONE_INTERVENTO.Tutto
            End If

            Dim estensione As List(Of String) = Nothing
            If AzioneIntervento = E_AZIONE_INTERVENTO.Tutto Then
                ' Tutto leaves both Estensione and estensione as Nothing.
                Sostituzione.Estensione = Nothing
            Else
                Sostituzione.Estensione = New List(Of String)

                estensione = New List(Of String)
                ' By exposure, each checked compass box adds its code once. Otherwise every
                ' checked entry of listaEstensione is added.
                If AzioneIntervento = E_AZIONE_INTERVENTO.Esposizione Then
                    If chkEsposizioneN.Checked = True And Not Sostituzione.Estensione.Contains("N") Then Sostituzione.Estensione.Add("N")
                    If chkEsposizioneNE.Checked = True And Not Sostituzione.Estensione.Contains("NE") Then Sostituzione.Estensione.Add("NE")
                    If chkEsposizioneE.Checked = True And Not Sostituzione.Estensione.Contains("E") Then Sostituzione.Estensione.Add("E")
                    If chkEsposizioneSE.Checked = True And Not Sostituzione.Estensione.Contains("SE") Then Sostituzione.Estensione.Add("SE")
                    If chkEsposizioneS.Checked = True And Not Sostituzione.Estensione.Contains("S") Then Sostituzione.Estensione.Add("S")
                    If chkEsposizioneSW.Checked = True And Not Sostituzione.Estensione.Contains("SW") Then Sostituzione.Estensione.Add("SW")
                    If chkEsposizioneW.Checked = True And Not Sostituzione.Estensione.Contains("W") Then Sostituzione.Estensione.Add("W")
                    If chkEsposizioneNW.Checked = True And Not Sostituzione.Estensione.Contains("NW") Then Sostituzione.Estensione.Add("NW")
                Else
                    For i As Integer = 0 To listaEstensione.Items.Count - 1
                        If listaEstensione.GetItemChecked(i) = True And Not Sostituzione.Estensione.Contains(listaEstensione.Items(i).ToString) Then Sostituzione.Estensione.Add(listaEstensione.Items(i).ToString)
                    Next
                End If
                ' estensione is a separate copy of the chosen codes, passed to the area
                ' calculation.
                estensione.AddRange(Sostituzione.Estensione.ToArray)

                ' If nothing is checked, the code falls back to Tutto with no list, so an empty
                ' selection means the whole extent, not zero area.
                If estensione.Count = 0 Then
                    AzioneIntervento = E_AZIONE_INTERVENTO.Tutto
                    estensione = Nothing
                End If
            End If

            ' IdPrima 0, or both IDs -1, means the structure is taken from the combos. Otherwise
            ' the stored IdPrima and DescPrima are used.
            If pSostituzione.IdPrima = 0 OrElse (pSostituzione.IdPrima = -1 AndAlso pSostituzione.IdDopo = -1) Then

                Dim IDStruM As Integer = ListaIdPrima.Item(cmbPrima.SelectedIndex)
                Dim IDStruN As Integer
                If cmbDopo.SelectedIndex >= 0 Then
                    ' When chkEliminaStruttura is checked, the new structure ID is 0.
                    IDStruN = IIf(chkEliminaStruttura.Checked, 0, ListaIdDopo.Item(cmbDopo.SelectedIndex))

                    'colore
                    If chkColore.Checked Then
                        ' Copies the color index of the chosen new structure into cmbColore.
                        cmbColore.SelectedIndex = ListaColoreDopo.Item(cmbDopo.SelectedIndex)
                    End If
                End If
                Dim tipoStruttura As E_TIPO_STRUTTURAS = Strutture_SimulaCmbTipo_STRUTTURAS()
                ListaDescrizione = cmbPrima.Text
                Strutture_Calcola_U_e_AREA_CONFRONTA(IDStruM, tipoStruttura, U, AREA_CONFRONTA, NumSost, NumNonSost, False, AzioneIntervento, estensione)
                CtrConfronta_Costi1.TipoStruttura = tipoStruttura

            Else

                ' In the stored case the structure type is written back into pSostituzione before
                ' the calculation.
                pSostituzione.TipoStruttura = Strutture_SimulaCmbTipo_STRUTTURAS()

                Strutture_Calcola_U_e_AREA_CONFRONTA(pSostituzione.IdPrima, pSostituzione.TipoStruttura, U, AREA_CONFRONTA, NumSost, NumNonSost, pGUID_UI_o_EDIFICIO_o_EI <> pEdificio.GUID, AzioneIntervento, estensione)
                ListaDescrizione = pSostituzione.DescPrima
            End If
        End If

        ' Only walls use the calculated element count here. Any other structure type falls to the
        ' final Else branch and gets the area with a count of 1.
        If pSostituzione.Tipo = E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso pSostituzione.TipoStruttura = E_TIPO_STRUTTURAS.E_PARETE Then
            CtrConfronta_Costi1.CostoIntervento.Quantita = AREA_CONFRONTA
            CtrConfronta_Costi1.CostoIntervento.NrElementi = NumSost
        ElseIf pSostituzione.Tipo = E_TIPO_SOSTITUZIONES.E_PELLICOLE Then 'imposto Costo del rinnovabile

            'recupero gli ID dalla pagina di selezione 'Non considera le note il check della pagina
            Dim lst As List(Of Integer) = ctrIntervento_PellicoleSolari1.CalcolaIntervento

            'calcolo superfici per vetri
            Call clCollezioneDispersioni_11300.Calcola_AREA_FINESTRE_CONFRONTA(ClGlobal.edificio, pGUID_UI_o_EDIFICIO_o_EI, ClGlobal.prog, ClGlobal.File_DB, AREA_CONFRONTA, NumSost, NumNonSost, pGUID_UI_o_EDIFICIO_o_EI <> pEdificio.GUID, lst)
            CtrConfronta_Costi1.CostoIntervento.Quantita = AREA_CONFRONTA
            CtrConfronta_Costi1.CostoIntervento.NrElementi = NumSost
        ElseIf pSostituzione.Tipo = E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then 'imposto Costo del rinnovabile

            ' Left Nothing when "all" is ticked or no row is checked, so both cases reach the
            ' calculation the same way.
            Dim nuovo As List(Of Integer) = Nothing

            If Not chkSchermatureTutte.Checked AndAlso ListViewSerramentiSchermature.CheckedItems.Count > 0 Then
                nuovo = New List(Of Integer)

                For Each lvi As ListViewItem In ListViewSerramentiSchermature.CheckedItems
                    ' Tag holds the window ID and is converted to Integer on Add.
                    nuovo.Add(lvi.Tag)
                Next
            End If

            'calcolo superfici per vetri
            Call clCollezioneDispersioni_11300.Calcola_AREA_FINESTRE_CONFRONTA(ClGlobal.edificio, pGUID_UI_o_EDIFICIO_o_EI, ClGlobal.prog, ClGlobal.File_DB, AREA_CONFRONTA, NumSost, NumNonSost, pGUID_UI_o_EDIFICIO_o_EI <> pEdificio.GUID, nuovo)
            CtrConfronta_Costi1.CostoIntervento.Quantita = AREA_CONFRONTA
            CtrConfronta_Costi1.CostoIntervento.NrElementi = NumSost
        ElseIf pSostituzione.Tipo = E_TIPO_SOSTITUZIONES.E_CHIUSURE Then 'imposto Costo del rinnovabile

            Dim nuovo As List(Of Integer) = Nothing

            If Not chkChiusureTutte.Checked AndAlso ListViewSerramentiChiusure.CheckedItems.Count > 0 Then
                nuovo = New List(Of Integer)

                ' Builds the list of window IDs for closures the same way as for shading.
                For Each lvi As ListViewItem In ListViewSerramentiChiusure.CheckedItems
                    nuovo.Add(lvi.Tag)
                Next
            End If

            'calcolo superfici per vetri
            Call clCollezioneDispersioni_11300.Calcola_AREA_FINESTRE_CONFRONTA(ClGlobal.edificio, pGUID_UI_o_EDIFICIO_o_EI, ClGlobal.prog, ClGlobal.File_DB, AREA_CONFRONTA, NumSost, NumNonSost, pGUID_UI_o_EDIFICIO_o_EI <> pEdificio.GUID, nuovo)
            CtrConfronta_Costi1.CostoIntervento.Quantita = AREA_CONFRONTA
            CtrConfronta_Costi1.CostoIntervento.NrElementi = NumSost
        Else
            ' Other types take whatever AREA_CONFRONTA holds (0 unless the structure branch set
            ' it) and count as one element.
            CtrConfronta_Costi1.CostoIntervento.Quantita = AREA_CONFRONTA
            CtrConfronta_Costi1.CostoIntervento.NrElementi = 1
        End If
        ' Order matters: the substitution is assigned, then New_Load, then Calcola, so the
        ' calculation sees the quantity and count set above.
        CtrConfronta_Costi1.Sostituzione = Sostituzione
        CtrConfronta_Costi1.New_Load()
        CtrConfronta_Costi1.Calcola()

        ' The ZNR control saves its state first, is then given the structure chosen in cmbPrima
        ' and its type, and is reloaded and redrawn.
        If pSostituzione.Tipo = E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
            'Refresh della ZNR
            ctrIntervento_ZNR.Registra()
            ctrIntervento_ZNR.IDStruttura = ListaIdPrima.Item(cmbPrima.SelectedIndex)
            ctrIntervento_ZNR.TipoStrutturaConfronta = pSostituzione.TipoStruttura
            ctrIntervento_ZNR.New_Load()
            ctrIntervento_ZNR.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' A structure counts as used when its total area over the whole extent is above 0. Here c
    ''' receives U and s receives the area. If an error occurs, s stays 0 and the result is False.
    ''' </summary>
    Private Function Strutture_Utilizzata(IDStru As Integer, TIPO_STRUTTURA As Integer) As Boolean
        On Error Resume Next

        Dim c As Single
        Dim s As Single
        Dim ns As Integer
        Dim nn As Integer
        Strutture_Calcola_U_e_AREA_CONFRONTA(IDStru, TIPO_STRUTTURA, c, s, ns, nn, pGUID_UI_o_EDIFICIO_o_EI <> pEdificio.GUID, E_AZIONE_INTERVENTO.Tutto)

        Return s > 0
    End Function
    ''' <summary>
    ''' Runs the shared calculation with this control's target GUID. The last argument is True only
    ''' for ZNR substitutions. The U, area and count results come back through the ByRef parameters.
    ''' </summary>
    Private Sub Strutture_Calcola_U_e_AREA_CONFRONTA(ByVal IDStru As Integer, ByVal TIPO_STRUTTURA As Integer, ByRef U As Single, ByRef Area As Single, ByRef NumSost As Integer, ByRef NumNonSost As Integer, ByVal ForzaSoloUnaUI As Boolean, Modo As E_AZIONE_INTERVENTO, Optional lista As List(Of String) = Nothing)
        On Error Resume Next
        'ByRef: Ricavati_Strutture e Vetri
        clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(pGUID_UI_o_EDIFICIO_o_EI, IDStru, TIPO_STRUTTURA, U, Area, NumSost, NumNonSost, ForzaSoloUnaUI, Modo, lista, pSostituzione.Tipo = E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR)
    End Sub

    ''' <summary>
    ''' Returns False at the first validation that fails. Step controls that were released (Nothing)
    ''' are not checked. The cost control is checked only while visible. When every check passes,
    ''' the result is that of Registra.
    ''' </summary>
    Function Salva() As Boolean
        On Error Resume Next
        Select Case pPasso
            Case E_PASSO.AGGIUNTA_SOLARETERMICO_FOTO
                If ctrIntervento_SolTermico1 IsNot Nothing AndAlso Not ctrIntervento_SolTermico1.Controlla Then Return False
                If ctrIntervento_SolFoto1 IsNot Nothing AndAlso Not ctrIntervento_SolFoto1.Controlla Then Return False
            Case E_PASSO.RELAMPING
                If ctrIntervento_Relamping1 IsNot Nothing AndAlso Not ctrIntervento_Relamping1.Controlla Then Return False
            Case E_PASSO.AGGIUNTA_VALVOLE
                If ctrIntervento_Valvole1 IsNot Nothing AndAlso Not ctrIntervento_Valvole1.Controlla Then Return False
            Case E_PASSO.PELLICOLE_SOLARI
                If ctrIntervento_PellicoleSolari1 IsNot Nothing AndAlso Not ctrIntervento_PellicoleSolari1.Controlla Then Return False
            Case E_PASSO.COLONNINE
                If ctrIntervento_Colonnine1 IsNot Nothing AndAlso Not ctrIntervento_Colonnine1.Controlla Then Return False
            Case E_PASSO.BARRIERE
                If ctrIntervento_Barriere1 IsNot Nothing AndAlso Not ctrIntervento_Barriere1.Controlla Then Return False
            Case E_PASSO.SCHERMATURE_MOBILI
                If Not CtrConfronta_Schermature1.Controlla Then Return False
            Case E_PASSO.CHIUSURE_USCURANTI
                If Not CtrConfronta_Chiusure1.Controlla Then Return False
            Case E_PASSO.SOSTITUZIONE_GENERATORE
                If pPasso = E_PASSO.SOSTITUZIONE_GENERATORE Then
                    ' The heating scenario must have at least one child under its first tree node.
                    ' If not, the user is told and nothing is saved.
                    If ctrSCENARIO_RISC.AdvTree1.Nodes(0).Nodes.Count = 0 Then
                        MsgBox(My.Resources.Resources.E_necessario_inserire_almeno_u, MsgBoxStyle.Information, "TERMOLOG")
                        Return False
                    Else
                        ' With generators present, the combined central plant check must also
                        ' pass.
                        If Not ctrSCENARIO_RISC.ControllaGeneratoriCentraleCombinata Then Return False
                    End If
                End If
            Case E_PASSO.VENTILAZIONE_MECCANICA
                If Not CtrVentilazione1.ControlliCampi Then Return False
            Case E_PASSO.SOSTITUZIONE_STRUTTURA_ZNR
                If ctrIntervento_ZNR IsNot Nothing AndAlso Not ctrIntervento_ZNR.Controlla Then Return False
        End Select

        ' A hidden cost control is not validated, so its values do not block saving.
        If Not CtrConfronta_Costi1 Is Nothing Then
            If CtrConfronta_Costi1.Visible Then
                If Not CtrConfronta_Costi1.Controlla Then Return False
            End If
        End If

        ' Saving happens only after all the checks above have passed.
        Return Registra()
    End Function
End Class
