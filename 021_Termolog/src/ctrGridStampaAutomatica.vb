''' <summary>
''' Builds and fills one Syncfusion grid, gridStrutture, for one of three report tables: insulation
''' of building elements, emission devices, or control systems. The table covers the whole building
''' or a single property unit chosen by name. The constructor stores the project and building and
''' then runs New_Load. New_Load maps unit GUIDs to their list indexes and resolves
''' GUID_certificazione. It then lays out the grid columns, adds one row per structure or per active
''' heating branch, and copies values back from an earlier save if a temp XML file exists for that
''' kind and GUID. Salva_isolante reads the rows back into a typed collection and saves it under the
''' same GUID, so the next load can find it. pcosa_stampo, set only in New_Load, decides which
''' layout, restore and save branch is used.
''' </summary>
Public Class ctrGridStampaAutomatica
    Private progettoCorrente As Archivi.clProgetto
    Private edificio As Archivi.Edificio.Edificio
    Private pcosa_stampo As Cosa_stampo
    Public GUID_certificazione As String
    ''' <summary>
    ''' Maps each property unit GUID to its index in edificio.UnitàImmobiliari, so that the grid
    ''' builders can turn a zone's GUIDUI_ZR into the unit name.
    ''' </summary>
    Private dictui As Generic.Dictionary(Of String, Integer)

    Public Sub New(ByVal _prog As Archivi.clProgetto, ByVal _ed As Archivi.Edificio.Edificio, ByVal nomeUI As String, ByVal tipo As Integer)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        progettoCorrente = _prog
        edificio = _ed
        ' New_Load reads edificio and progettoCorrente, so both must be assigned before this call.
        Me.New_Load(nomeUI, tipo)
    End Sub
    Public Sub New_Load(ByVal nomeUI As String, ByVal tipo As Integer)

        ' With On Error Resume Next, a failing statement is skipped and execution carries on. A
        ' duplicate GUID in the Add below, for example, drops that entry instead of aborting the
        ' load.
        On Error Resume Next
        ' A new dictionary and an empty GUID each time, so calling New_Load again on the same
        ' control does not mix in entries from a previous building.
        dictui = New Generic.Dictionary(Of String, Integer)
        GUID_certificazione = ""
        For i As Integer = 0 To edificio.UnitàImmobiliari.Count - 1
            dictui.Add(edificio.UnitàImmobiliari(i).GUID, i)
            ' Only the first unit whose name matches sets the GUID. With units named A, B, A, the
            ' GUID of the first A is kept. If no name matches, the GUID stays empty, and the
            ' emission and control grids then list zones of every unit.
            If edificio.UnitàImmobiliari(i).Nome = nomeUI AndAlso GUID_certificazione = "" Then
                GUID_certificazione = edificio.UnitàImmobiliari(i).GUID
            End If
        Next

        ' A tipo outside 1–3 leaves pcosa_stampo at its current value, which on a fresh control is
        ' the enum's default.
        Select Case tipo
            Case 1
                pcosa_stampo = Cosa_stampo.Isolante
            Case 2
                pcosa_stampo = Cosa_stampo.Emissione
            Case 3
                pcosa_stampo = Cosa_stampo.Regolazione
        End Select

        Select Case pcosa_stampo
            Case Cosa_stampo.Isolante
                Me.initFormIsolante()
                ' The insulation layout adds no rows of its own, so the structure rows are added
                ' here, before any saved values are laid over them.
                Me.CaricaNuovaStrutture(nomeUI)
                ' Only the file's existence is checked here. The data itself is read by the
                ' collection's CaricaDaXML inside recuperastrutture.
                Dim pcerca As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "Isolante_" + GUID_certificazione + ".xml")
                Dim dummy As New IO.FileInfo(pcerca)
                If dummy.Exists Then
                    Me.recuperastrutture(GUID_certificazione)
                End If


            Case Cosa_stampo.Emissione
                Me.initFormErogazione()
                Dim pcerca As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "Emissione_" + GUID_certificazione + ".xml")
                Dim dummy As New IO.FileInfo(pcerca)
                If dummy.Exists Then
                    Me.recuperastrutture(GUID_certificazione)
                End If

            Case Cosa_stampo.Regolazione
                Me.initFormRegolazione()
                Dim pcerca As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "Regolazione_Relazione_" + GUID_certificazione + ".xml")
                Dim dummy As New IO.FileInfo(pcerca)
                If dummy.Exists Then
                    Me.recuperastrutture(GUID_certificazione)
                End If

        End Select
    End Sub
    ''' <summary>
    ''' One flag per layout, so that each layout registers the custom cell type on the grid only
    ''' once, even if New_Load runs again with the same kind.
    ''' </summary>
    Dim fatto1 As Boolean
    Dim fatto2 As Boolean
    Dim fatto3 As Boolean
    ''INIT GRID STRUTTURE
    Sub initFormIsolante()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(Me.gridStrutture, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        If Not fatto1 Then
            Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(Me.gridStrutture, CType(2, Syncfusion.GridHelperClasses.CustomCellTypes))
            fatto1 = True
        End If
        Me.gridStrutture.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular)

        Me.gridStrutture.ColCount = 4

        ' A row count of zero clears any earlier data rows but keeps header row 0, which the lines
        ' below fill.
        Me.gridStrutture.RowCount = 0

        Me.gridStrutture.Properties.RowHeaders = False
        Me.gridStrutture.Item(0, 1).Text = My.Resources.Resources.Elemento_edilizio
        Me.gridStrutture.Item(0, 2).Text = My.Resources.Resources.Posizione_isolante
        Me.gridStrutture.Item(0, 3).Text = My.Resources.Resources.Spessore_isolante_cm
        Me.gridStrutture.Item(0, 4).Text = My.Resources.Resources.Materiale_isolante

        Me.gridStrutture.RowHeights(0) = 30
        Me.gridStrutture.ColWidths(1) = 187
        Me.gridStrutture.ColWidths(2) = 150
        Me.gridStrutture.ColWidths(3) = 100
        Me.gridStrutture.ColWidths(4) = 170


        Me.gridStrutture.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Me.gridStrutture.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Me.gridStrutture.ColStyles(1).CellType = "Static"

        Me.gridStrutture.ColStyles(2).CellType = "ComboBox"
        Me.gridStrutture.ColStyles(2).CellValueType = GetType(String)

        Me.gridStrutture.EnterKeyBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridDirectionType)

        Me.gridStrutture.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        Me.gridStrutture.Visible = True
        Strumenti.Griglia.RigaSinistraGrigioScuro(Me.gridStrutture, 0, 1)
    End Sub
    ''' <summary>
    ''' Builds the emission grid, with one row per active heating branch of each chosen zone.
    ''' Columns 1–3 are static, and column 4 holds the typed number of devices.
    ''' </summary>
    Sub initFormErogazione()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(Me.gridStrutture, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        If Not fatto2 Then
            Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(Me.gridStrutture, CType(2, Syncfusion.GridHelperClasses.CustomCellTypes))
            fatto2 = True
        End If

        ' BeginUpdate and EndUpdate bracket the row building so the grid does not repaint after
        ' each added row. With Resume Next, EndUpdate is still reached when a row step fails.
        Me.gridStrutture.BeginUpdate()
        Me.gridStrutture.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular)

        Me.gridStrutture.ColCount = 4

        Me.gridStrutture.RowCount = 0

        Me.gridStrutture.Properties.RowHeaders = False
        Me.gridStrutture.Item(0, 1).Text = My.Resources.Resources.Unità_immobiliare_Zona0
        Me.gridStrutture.Item(0, 2).Text = My.Resources.Resources.Sistema_Impiantistico0
        Me.gridStrutture.Item(0, 3).Text = My.Resources.Resources.Tipologia_apparecchio
        Me.gridStrutture.Item(0, 4).Text = My.Resources.Resources.Numero_apparecchi

        Me.gridStrutture.ColWidths(1) = 180
        Me.gridStrutture.ColWidths(2) = 138
        Me.gridStrutture.ColWidths(3) = 220
        Me.gridStrutture.ColWidths(4) = 80

        Me.gridStrutture.RowHeights(0) = 30

        Me.gridStrutture.ColStyles(1).CellType = "Static"
        Me.gridStrutture.ColStyles(2).CellType = "Static"
        Me.gridStrutture.ColStyles(3).CellType = "Static"
        Me.gridStrutture.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Me.gridStrutture.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Me.gridStrutture.EnterKeyBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridDirectionType)

        Me.gridStrutture.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        Me.gridStrutture.Visible = True

        Dim turi As Integer = 1

        ' Only heating systems active in the "STATODIFATTO" state go into this set, keyed by GUID.
        ' A branch whose system is not in the set gets no row.
        Dim dic_SI_H As Generic.Dictionary(Of String, Archivi.cl_SistemaImpiantistico_H) = New Generic.Dictionary(Of String, Archivi.cl_SistemaImpiantistico_H)
        For Each si As Archivi.cl_SistemaImpiantistico_H In edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
            dic_SI_H.Add(si.GUID, si)
        Next

        Strumenti.Griglia.RigaSinistraGrigioScuro(Me.gridStrutture, 0, 1)

        ' Zones are indexed from 1 to gb_numZone. A zone is listed when heating is centralized,
        ' when no unit GUID was resolved, or when the zone belongs to the chosen unit.
        For id_zona As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone

            If edificio.CENTRALIZZATO_Riscaldamento OrElse String.IsNullOrEmpty(GUID_certificazione) OrElse progettoCorrente.IstanzaProprieta.gb_Zone(id_zona).GUIDUI_ZR = GUID_certificazione Then

                Dim Zona0 As New Archivi.Edificio.clZonaRiscaldata_11300(progettoCorrente, Archivi.ClGlobal.folderTemp)
                ' Each chosen zone is read again from the database and its branches rebuilt, so
                ' the grid shows current data rather than cached objects.
                Zona0.readFromDB(Nothing, progettoCorrente.IstanzaProprieta.gb_Zone(id_zona).id, True, False)
                Zona0.Recupera_Ramificazioni_2013()
                For ir As Integer = 0 To Zona0.Ramificazioni_H.Count - 1
                    ' turi is the next free row. It starts at 1 and grows with RowCount, so after
                    ' three matching branches the rows are 1–3 and turi is 4.
                    If Zona0.Ramificazioni_H(ir).boolAttiva_2013 AndAlso dic_SI_H.ContainsKey(Zona0.Ramificazioni_H(ir).GUID_SI) Then
                        Me.gridStrutture.RowCount += 1
                        ' The label is unit name, a hyphen and zone name, such as "A-Zona1". If
                        ' the zone's unit GUID is not in dictui, the lookup fails, Resume Next
                        ' skips the line, and the cell stays blank.
                        Me.gridStrutture.Item(turi, 1).Text = edificio.UnitàImmobiliari(dictui(progettoCorrente.IstanzaProprieta.gb_Zone(id_zona).GUIDUI_ZR)).Nome + "-" + progettoCorrente.IstanzaProprieta.gb_Zone(id_zona).Nome
                        Me.gridStrutture.Item(turi, 2).Text = CType(dic_SI_H.Item(Zona0.Ramificazioni_H(ir).GUID_SI), Archivi.cl_SistemaImpiantistico).Codice + " " + CType(dic_SI_H.Item(Zona0.Ramificazioni_H(ir).GUID_SI), Archivi.cl_SistemaImpiantistico).Tipologia.ToString
                        ' The description comes from one of two enum tables, depending on whether
                        ' the rooms are lower than 4 m.
                        If Zona0.Ramificazioni_H(ir).LocaliHMinore4m Then
                            Me.gridStrutture.Item(turi, 3).Text = Archivi.cl_Ramificazione_H.SistemaDiEmissione_Hminore4_DaEnumAString(Zona0.Ramificazioni_H(ir).enum_Descrizione_Minore4)
                        Else
                            Me.gridStrutture.Item(turi, 3).Text = Archivi.cl_Ramificazione_H.SistemaDiEmissione_Hmaggiore4_DaEnumAString(Zona0.Ramificazioni_H(ir).enum_Descrizione_Maggiore4)
                        End If
                        ' Column 4 is left empty for the user to enter a count. It is
                        ' right-aligned because it holds a number.
                        Me.gridStrutture.Item(turi, 4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                        Strumenti.Griglia.RigaSinistraGrigioScuro(Me.gridStrutture, turi, 1)
                        turi += 1
                    End If
                Next
            End If
        Next

        Me.gridStrutture.EndUpdate()
    End Sub
    ''' <summary>
    ''' Builds the control-system grid with six columns. Rows are picked exactly as in the emission
    ''' grid, but column 3 holds the control type, and columns 4–6 are left for the device count, a
    ''' function description and the number of programming levels.
    ''' </summary>
    Sub initFormRegolazione()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(Me.gridStrutture, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        If Not fatto3 Then
            Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(Me.gridStrutture, CType(2, Syncfusion.GridHelperClasses.CustomCellTypes))
            fatto3 = True
        End If

        Me.gridStrutture.BeginUpdate()
        Me.gridStrutture.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular)
        Me.gridStrutture.ColCount = 6

        Me.gridStrutture.RowCount = 0

        Me.gridStrutture.Properties.RowHeaders = False
        Me.gridStrutture.Item(0, 1).Text = My.Resources.Resources.Unità_immobiliare_Zona0
        Me.gridStrutture.Item(0, 2).Text = My.Resources.Resources.Sistema_Impiantistico0
        Me.gridStrutture.Item(0, 3).Text = My.Resources.Resources.Tipo_regolazione
        Me.gridStrutture.Item(0, 4).Text = My.Resources.Resources.Num_apparecchi
        Me.gridStrutture.Item(0, 5).Text = My.Resources.Resources.Descrizione_delle_funzioni
        Me.gridStrutture.Item(0, 6).Text = My.Resources.Resources.Num_livelli_di_programmazione_

        ' The header row is taller here than in the other layouts, which suits the six narrower
        ' columns.
        Me.gridStrutture.RowHeights(0) = 50
        Me.gridStrutture.ColWidths(1) = 110
        Me.gridStrutture.ColWidths(2) = 85
        Me.gridStrutture.ColWidths(3) = 95
        Me.gridStrutture.ColWidths(4) = 70
        Me.gridStrutture.ColWidths(5) = 95
        Me.gridStrutture.ColWidths(6) = 145

        Me.gridStrutture.ColStyles(1).CellType = "Static"
        Me.gridStrutture.ColStyles(2).CellType = "Static"
        Me.gridStrutture.ColStyles(3).CellType = "Static"
        Me.gridStrutture.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Me.gridStrutture.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Me.gridStrutture.EnterKeyBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridDirectionType)

        Me.gridStrutture.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        Me.gridStrutture.Visible = True

        Dim turi As Integer = 1

        Dim dic_SI_H As Generic.Dictionary(Of String, Archivi.cl_SistemaImpiantistico_H) = New Generic.Dictionary(Of String, Archivi.cl_SistemaImpiantistico_H)
        For Each si As Archivi.cl_SistemaImpiantistico_H In edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
            dic_SI_H.Add(si.GUID, si)
        Next

        Strumenti.Griglia.RigaSinistraGrigioScuro(Me.gridStrutture, 0, 1)

        For id_zona As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
            If edificio.CENTRALIZZATO_Riscaldamento OrElse String.IsNullOrEmpty(GUID_certificazione) OrElse progettoCorrente.IstanzaProprieta.gb_Zone(id_zona).GUIDUI_ZR = GUID_certificazione Then

                Dim Zona0 As New Archivi.Edificio.clZonaRiscaldata_11300(progettoCorrente, Archivi.ClGlobal.folderTemp)
                Zona0.readFromDB(Nothing, progettoCorrente.IstanzaProprieta.gb_Zone(id_zona).id, True, False)
                Zona0.Recupera_Ramificazioni_2013()
                For ir As Integer = 0 To Zona0.Ramificazioni_H.Count - 1
                    If Zona0.Ramificazioni_H(ir).boolAttiva_2013 AndAlso dic_SI_H.ContainsKey(Zona0.Ramificazioni_H(ir).GUID_SI) Then
                        Me.gridStrutture.RowCount += 1

                        Me.gridStrutture.Item(turi, 1).Text = edificio.UnitàImmobiliari(dictui(progettoCorrente.IstanzaProprieta.gb_Zone(id_zona).GUIDUI_ZR)).Nome + "-" + progettoCorrente.IstanzaProprieta.gb_Zone(id_zona).Nome

                        Me.gridStrutture.Item(turi, 2).Text = CType(dic_SI_H.Item(Zona0.Ramificazioni_H(ir).GUID_SI), Archivi.cl_SistemaImpiantistico).Codice + " " + CType(dic_SI_H.Item(Zona0.Ramificazioni_H(ir).GUID_SI), Archivi.cl_SistemaImpiantistico).Tipologia.ToString
                        ' The control type text comes straight from the branch's own
                        ' Stampa_Regolazione_Tipo, with no table lookup in this control.
                        Me.gridStrutture.Item(turi, 3).Text = Zona0.Ramificazioni_H(ir).Stampa_Regolazione_Tipo()
                        Me.gridStrutture.Item(turi, 4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                        ' Columns 4 and 6 are the numeric input columns, so both are
                        ' right-aligned. Column 5 keeps the default alignment for free text.
                        Me.gridStrutture.Item(turi, 6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                        Strumenti.Griglia.RigaSinistraGrigioScuro(Me.gridStrutture, turi, 1)
                        turi += 1
                    End If
                Next
            End If
        Next

        Me.gridStrutture.EndUpdate()
    End Sub
    ''' <summary>
    ''' Lays saved values over rows that were just rebuilt. It matches them by position, so saved
    ''' item i goes to grid row i+1. This is only correct while the rebuilt rows come out in the
    ''' same order as when the values were saved.
    ''' </summary>
    Private Sub recuperastrutture(ByVal guid_ui As String)
        On Error Resume Next
        Select Case pcosa_stampo
            ' Insulation restores position, thickness and material. The element name in column 1
            ' is not overwritten, because it was just rebuilt from the structures.
            Case Cosa_stampo.Isolante
                Dim dummy As New CollIsolante
                dummy.CaricaDaXML(guid_ui)
                For i As Integer = 0 To dummy.Count - 1
                    Me.gridStrutture.Item(i + 1, 2).Text = dummy.Item(i).Posizione
                    Me.gridStrutture.Item(i + 1, 3).Text = dummy.Item(i).Spessore
                    Me.gridStrutture.Item(i + 1, 4).Text = dummy.Item(i).Materiale
                Next
            Case Cosa_stampo.Regolazione
                Dim dummy As New CollRegolazione
                dummy.CaricaDaXML(guid_ui)
                For i As Integer = 0 To dummy.Count - 1
                    Me.gridStrutture.Item(i + 1, 4).Text = dummy.Item(i).NumApp
                    Me.gridStrutture.Item(i + 1, 5).Text = dummy.Item(i).Descrizione
                    Me.gridStrutture.Item(i + 1, 6).Text = dummy.Item(i).NumeroLivelliprog
                Next
            ' Emission restores only the typed device count. Zone, system and device type stay as
            ' rebuilt.
            Case Cosa_stampo.Emissione
                Dim dummy As New CollEmissione
                dummy.CaricaDaXML(guid_ui)
                For i As Integer = 0 To dummy.Count - 1
                    Me.gridStrutture.Item(i + 1, 4).Text = dummy.Item(i).NumApp
                Next
        End Select

    End Sub
    ''' <summary>
    ''' Adds one insulation row for each structure returned by ElencoStrutturePerVerifica. Each row
    ''' is pre-set from the structure's insufflaggio code.
    ''' </summary>
    Private Sub CaricaNuovaStrutture(ByVal nomeUI As String)
        On Error Resume Next

        ' The building GUID is the default. It is kept for centralized heating, and also when no
        ' unit carries the given name.
        Dim guidUI As String = edificio.GUID
        Dim tipo_certificazione As Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE
        If edificio.CENTRALIZZATO_Riscaldamento Then
            tipo_certificazione = Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
        Else
            tipo_certificazione = Archivi.ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI
            For Each ui As Archivi.Edificio.UnitàImmobiliare In edificio.UnitàImmobiliari
                If ui.Nome = nomeUI Then
                    guidUI = ui.GUID
                    Exit For
                End If
            Next
        End If
        ' Certification is for the whole building when heating is centralized, otherwise for the
        ' matched unit.
        Dim Strutture_di_Intervento As New Archivi.ElencoStrutturePerVerifica(tipo_certificazione, guidUI, Archivi.ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge, edificio, progettoCorrente, Archivi.ClGlobal.folderTemp)
        ' The flag is set before PreparaPerVerifica, so the preparation runs in the
        ' insulation-report mode.
        Strutture_di_Intervento.StoCompilandoRelazioneIsolamento = True
        Strutture_di_Intervento.PreparaPerVerifica()

        ' The combo texts must match the strings written below exactly, or the preset value would
        ' not match any entry in the list.
        Dim tipodiIsolante As New Specialized.StringCollection
        tipodiIsolante.Add("Nessun isolamento")
        tipodiIsolante.Add("Cappotto esterno")
        tipodiIsolante.Add("Cappotto interno")
        tipodiIsolante.Add("Insufflaggio")

        Dim conta As Integer = 0
        For conta_S As Integer = 0 To Strutture_di_Intervento.VerificaU_Isolante.Count - 1
            Me.gridStrutture.RowCount += 1
            ' conta is read after the increment, so structure 0 goes to row 1, structure 1 to row
            ' 2, and so on.
            conta = Me.gridStrutture.RowCount
            Me.gridStrutture.Item(conta, 1).Text = Strutture_di_Intervento.VerificaU_Isolante(conta_S).Descrizione
            Me.gridStrutture.Item(conta, 2).ChoiceList = tipodiIsolante
            ' Codes 0–3 pick the matching combo text. Any other code leaves column 2 empty.
            Select Case Strutture_di_Intervento.VerificaU_Isolante(conta_S).insufflaggio
                Case 0
                    Me.gridStrutture.Item(conta, 2).Text = "Nessun isolamento"
                Case 1
                    Me.gridStrutture.Item(conta, 2).Text = "Cappotto esterno"
                Case 2
                    Me.gridStrutture.Item(conta, 2).Text = "Cappotto interno"
                Case 3
                    Me.gridStrutture.Item(conta, 2).Text = "Insufflaggio"

            End Select
        Next
    End Sub
    ''' <summary>
    ''' Despite its name, this saves the grid for whichever kind was loaded. It reads rows 1 through
    ''' RowCount and passes the collection to SalvaXML under GUID_certificazione, the same GUID
    ''' New_Load uses when looking for the saved file.
    ''' </summary>
    Public Sub Salva_isolante()
        On Error Resume Next
        Select Case pcosa_stampo
            Case Cosa_stampo.Isolante
                Dim collu As New CollIsolante

                For i As Integer = 1 To Me.gridStrutture.RowCount
                    Dim newif As New Isolante
                    newif.Nome = Me.gridStrutture.Item(i, 1).Text
                    newif.Posizione = Me.gridStrutture.Item(i, 2).Text
                    ' An empty thickness cell is stored as 0. Text that cannot convert to Double
                    ' makes CType fail, and Resume Next skips the assignment, so Spessore keeps
                    ' the value a new Isolante starts with.
                    If Me.gridStrutture.Item(i, 3).Text = "" Then
                        newif.Spessore = 0
                    Else
                        newif.Spessore = CType(Me.gridStrutture.Item(i, 3).Text, Double)
                    End If
                    newif.Materiale = Me.gridStrutture.Item(i, 4).Text
                    collu.Add(newif)
                Next
                collu.SalvaXML(Me.GUID_certificazione)
            Case Cosa_stampo.Regolazione
                Dim collu As New CollRegolazione

                For i As Integer = 1 To Me.gridStrutture.RowCount
                    Dim newif As New Regolazione
                    newif.NomeZona = Me.gridStrutture.Item(i, 1).Text
                    newif.NomeSI = Me.gridStrutture.Item(i, 2).Text
                    newif.Tiporeg = Me.gridStrutture.Item(i, 3).Text
                    ' Empty count cells become 0, as with thickness. The same rule applies to the
                    ' programming levels in column 6.
                    If Me.gridStrutture.Item(i, 4).Text = "" Then
                        newif.NumApp = 0
                    Else
                        newif.NumApp = CType(Me.gridStrutture.Item(i, 4).Text, Integer)
                    End If
                    newif.Descrizione = Me.gridStrutture.Item(i, 5).Text
                    If Me.gridStrutture.Item(i, 6).Text = "" Then
                        newif.NumeroLivelliprog = 0
                    Else
                        newif.NumeroLivelliprog = CType(Me.gridStrutture.Item(i, 6).Text, Integer)
                    End If
                    collu.Add(newif)
                Next
                collu.SalvaXML(Me.GUID_certificazione)
            Case Cosa_stampo.Emissione
                Dim collu As New CollEmissione

                For i As Integer = 1 To Me.gridStrutture.RowCount
                    Dim newif As New Emissione
                    newif.NomeZona = Me.gridStrutture.Item(i, 1).Text
                    newif.NomeSI = Me.gridStrutture.Item(i, 2).Text
                    ' Column 3 holds the device type here, but it is stored in a field named
                    ' Tiporeg, as the control branch does.
                    newif.Tiporeg = Me.gridStrutture.Item(i, 3).Text
                    If Me.gridStrutture.Item(i, 4).Text = "" Then
                        newif.NumApp = 0
                    Else
                        newif.NumApp = CType(Me.gridStrutture.Item(i, 4).Text, Integer)
                    End If

                    collu.Add(newif)
                Next
                ' The emission save writes all four columns, though a later load restores only
                ' column 4 from the saved data.
                collu.SalvaXML(Me.GUID_certificazione)
        End Select
    End Sub
End Class
