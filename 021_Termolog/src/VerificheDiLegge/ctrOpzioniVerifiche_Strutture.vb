' Shows every structure of the current project in a multi-column tree, grouped by category and by
' folder path, with checkboxes that choose which verification columns (U, YIE, fRsi, Ggls+sh, H'T)
' apply to each structure, plus a prior transmittance box and an insulation position combo.
' CaricaStrutture fills five in-memory collections, either from whole database tables or, in
' certification-only mode, from the structures that the scenario's substitutions install.
' MostraStrutture_Relazione turns each object into a tree row, and
' SettaStrutture_RispettoIntervento adapts columns and cells to the project's intervention type
' and region. RegistraStrutture copies each row's cells back into its object and writes all
' collections to the database. Each row is tied to its object by the id held in its Name and Tag,
' and most methods do nothing until New_Load has built the tree.
Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Namespace VerificheDiLegge
''' <summary>
''' Each structure row carries ten cells indexed as in E_CELL, but most of the code uses literal
''' indexes (2 = U check, 3 = U ante textbox, 4 = insulation combo, 5 = YIE, 6 = fRsi, 7 = Ggls+sh,
''' 8 = H'T), so changing the column order means updating every one of those indexes.
''' </summary>
Public Class ctrOpzioniVerifiche_Strutture
    ''' <summary>
    ''' Cell positions of a structure row: 0 is the node text, 1 the dispersion direction, and 2 to
    ''' 9 the placeholder cells added by AddNodo_Struttura; the order must match the designer column
    ''' order of AdvTreeStrutture.
    ''' </summary>
    Private Enum E_CELL
        Nome
        Verso
        Ver_U
        U
        Isolamento
        Ver_Sfasa
        Ver_Glaser
        Ver_Ggls
        Ver_Ht
        Modifica
    End Enum

#Region "Variabili - Costanti - Enum"
    ''' <summary>
    ''' Watches the controls for user edits. It is suspended while the tree is built and filled so
    ''' programmatic changes are not counted, activated at the end of New_Load and reset after
    ''' Registra.
    ''' </summary>
    Private datalistener As RensaTra.Controlli.DataChangeListener
    ''' <summary>
    ''' Scenario whose substitutions drive loading in certification-only mode; it must be set before
    ''' New_Load in that mode, because MostraStrutture and SettaStrutture_RispettoIntervento read
    ''' its flags.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ScenarioCollettivo As Certificazione.Scenario
    ''' <summary>
    ''' Database file used by every load and save in this control, read from ClGlobal at each
    ''' access.
    ''' </summary>
    Private ReadOnly Property NomeDB() As String
        Get
            Return ClGlobal.File_DB
        End Get
    End Property
    Public Property Skip() As Boolean = False

    ''' <summary>
    ''' Set once the tree has been filled; checking, saving and the intervention refresh do nothing
    ''' until it is True, and MostraStrutture uses it to build the tree only once.
    ''' </summary>
    Private CaricatoStrutture As Boolean = False
    ''' <summary>
    ''' Style of the top-level category rows, given a bottom border in InitStrutture.
    ''' </summary>
    Private pStyleNorm2 As New DevComponents.DotNetBar.ElementStyle(Color.Black)
    ''' <summary>
    ''' Style shared by structure rows and folder rows.
    ''' </summary>
    Private pStyleNorm As New DevComponents.DotNetBar.ElementStyle(Color.Black)
    ''' <summary>
    ''' Centered, padded style that SetNodoCheck gives every checkbox cell.
    ''' </summary>
    Private pStyleCheck As DevComponents.DotNetBar.ElementStyle
    ''' <summary>
    ''' Holds the name of every category node and every folder path created by Percorso2, each
    ''' stored as both key and value.
    ''' </summary>
    Private pDizioPercorsi As Dictionary(Of String, String)

    ''' <summary>
    ''' Two-character prefixes that start the Name of every structure row; the tree walks choose the
    ''' object type with Name.Substring(0, 2), so each prefix must stay exactly two characters long
    ''' and distinct from the others.
    ''' </summary>
    Private Const tbFINESTRA As String = "KF"
    Private Const tbSTRUVSTERRENO As String = "KP"
    Private Const tbPONTE As String = "KT"
    Private Const tbPRECALCOLATA As String = "KZ"
    Private Const tbOPACA As String = "KS"
    Private Const tbOPACA_APERTURA As String = "KA"

    ''' <summary>
    ''' Names of the top-level category nodes; MostraStrutture_Relazione finds categories by these
    ''' names, and Percorso2 uses them as the root of folder node names.
    ''' </summary>
    Private Const chiaveSTRUVSTERRENO As String = "&&&V"
    Private Const chiaveFINESTRA As String = "&&&F"
    Private Const chiavePONTE As String = "&&&P"
    Private Const chiavePONTEFEM As String = "&&&PF"
    Private Const chiavePARETE As String = "&&&SE"
    Private Const chiaveCOPERTURA As String = "&&&SC"
    Private Const chiavePAVIMENTO As String = "&&&SI"
    Private Const chiavePORTA As String = "&&&ST"
    Private Const chiaveVETRO As String = "&&&SV"
    Private Const chiaveCASSONETTO As String = "&&&SK"
    Private Const chiaveSOFFITTO As String = "&&&SM"

    ''' <summary>
    ''' Structure collections created once by CaricaStrutture; rows are built from them, and
    ''' RegistraStrutture writes row states back into them before saving.
    ''' </summary>
    Private elencoOpache As clCollezioneOpache
    Private elencoSerr As clCollezioneFinestre
    Private elencoPonti As clCollezionePontiTermici
    Private elencoPav As clCollezionePavimenti
    Private elencoPrecal As clCollezionePrecalcolate
#End Region

#Region "Costruttore"
    Public Sub New()
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Keeps the designer from running the project-dependent setup in InitStrutture.
        If (Not Me.DesignMode) Then
            Call InitStrutture()
        End If
    End Sub
#End Region

#Region "Proprietà"

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Modificato As Boolean
        Get
            ' False before InitStrutture creates the listener; afterwards True only for user
            ' changes made since the last activation or reset.
            If (datalistener Is Nothing) Then Return False
            Return datalistener.IsDataChanged
        End Get
    End Property

#End Region

#Region "SUB/FUNCTION - Strutture"
    ''' <summary>
    ''' Sets up the static part of the control: the listener, the certification labels, the styles,
    ''' the column headers and the empty category nodes. Errors skip only the failing line, so the
    ''' rest of the setup still runs.
    ''' </summary>
    Private Sub InitStrutture()
        On Error Resume Next

        datalistener = New RensaTra.Controlli.DataChangeListener()
        datalistener.RegistraControllo(Me)
        ' Left suspended until New_Load, so building and filling the tree never marks the control
        ' as modified.
        datalistener.SospendiListener()

        ' In certification-only mode the two certification labels replace the report label;
        ' MostraStrutture later decides which of the two stays visible.
        lblStruttureCerx.Visible = (prog.SoloCERTIFICAZIONE)
        lblStruttureCerxVuoto.Visible = (prog.SoloCERTIFICAZIONE)
        lblStruttureRelx.Visible = (Not prog.SoloCERTIFICAZIONE)

        pStyleNorm2.PaddingTop = 3
        pStyleNorm2.PaddingBottom = 1
        pStyleNorm2.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        pStyleNorm2.BorderBottomColor = Color.FromArgb(64, 64, 64)
        pStyleNorm2.BorderBottomWidth = 1

        pStyleCheck = New DevComponents.DotNetBar.ElementStyle(Color.Black)
        pStyleCheck.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        pStyleCheck.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        pStyleCheck.PaddingLeft = 30
        pStyleCheck.PaddingTop = 5

        ' The name column stretches over the remaining width while every other column has a fixed
        ' width; SetNodoComboIsolamento sizes its combos from the isolation column width.
        ColumnHeaderNome.StretchToFill = True
        ColumnHeaderNome.MinimumWidth = 100

        ColumnHeaderVerso.Text = My.Resources.Verso
        ColumnHeaderVerso.Tooltip = "Verso di dispersione della struttura"
        ColumnHeaderVerso.Width.Absolute = 120

        ColumnHeaderVer_U.Text = "U"
        ColumnHeaderVer_U.Tooltip = "Seleziona per eseguire la verifica di trasmittanza termica" & vbCrLf & "Per i ponti termici consente di includere/escludere dalla verifica il ponte associato a parti private in condomini"
        ColumnHeaderVer_U.Width.Absolute = 70

        ColumnHeaderVer_Sfasa.Text = "YIE"
        ColumnHeaderVer_Sfasa.Tooltip = "Seleziona per eseguire la verifica di sfasamento e massa frontale"
        ColumnHeaderVer_Sfasa.Width.Absolute = 70

        ColumnHeaderVer_Glaser.Text = "fRsi"
        ColumnHeaderVer_Glaser.Tooltip = "Seleziona per eseguire la verifica termoigrometrica"
        ColumnHeaderVer_Glaser.Width.Absolute = 70

        ColumnHeaderGgls.Text = "Ggls+sh"
        ColumnHeaderGgls.Tooltip = "Seleziona se la schermatura è nuova o è stata sostituita" & vbCrLf & "Se il serramento è nuovo o è stato sostituito indicare la verifica di trasmittanza"
        ColumnHeaderGgls.Width.Absolute = 70

        ColumnHeaderVer_Ht.Text = "H'T"
        ColumnHeaderVer_Ht.Tooltip = "Seleziona per eseguire la verifica dello scambio termico medio globale" & vbCrLf & "Per i ponti termici consente di includere/escludere dalla verifica il ponte associato a parti private in condomini"
        ColumnHeaderVer_Ht.Width.Absolute = 70

        ColumnHeaderU.Text = "U ante"
        ColumnHeaderU.Tooltip = "Indica la trasmittanza dell'elemento sostituito"
        ColumnHeaderU.Width.Absolute = 70

        ColumnHeaderIsolamento.Text = "Isolamento"
        ColumnHeaderIsolamento.Tooltip = "La posizione dell'isolamento influenza i limiti di verifica di trasmittanza"
        ColumnHeaderIsolamento.Width.Absolute = 200

        ColumnHeaderModifica.Text = My.Resources.Modifica
        ColumnHeaderModifica.Tooltip = My.Resources.Modifica_la_struttura_selezion
        ColumnHeaderModifica.Width.Absolute = 70
        ColumnHeaderModifica.Width.AutoSizeMinHeader = True
        ColumnHeaderModifica.Visible = False

        ' Builds the category skeleton now; the structure rows are added only later, by
        ' MostraStrutture.
        Call InitStrutture_Relazione(AdvTreeStrutture)

    End Sub
    ''' <summary>
    ''' Clears the tree and creates the fixed category nodes in display order. Each one is not
    ''' selectable and serves only as a container. The thermal bridge and ground categories are
    ''' added only when the matching project flags are on; the filling code checks the same flags,
    ''' so their keys are always present when it looks them up.
    ''' </summary>
    Private Sub InitStrutture_Relazione(ByRef Albero As DevComponents.AdvTree.AdvTree)
        On Error Resume Next

        ' Recreated on every build, so folder paths from an earlier build are dropped.
        pDizioPercorsi = New Dictionary(Of String, String)

        Call helper.advTree_SistemaColori(Albero, True, True, 3)

        Albero.MultiSelect = True
        Albero.MultiSelectRule = DevComponents.AdvTree.eMultiSelectRule.AnyNode
        Albero.DoubleClickTogglesNode = False
        Albero.AllowUserToReorderColumns = False

        Albero.Font = TERMOLOG.Strumenti.Programma.fontNuovo

        Albero.FullRowSelect = True

        Dim nodo As DevComponents.AdvTree.Node

        ' BeginUpdate and EndUpdate wrap the whole rebuild so the tree is redrawn only once.
        Albero.BeginUpdate()
        Albero.ClearAndDisposeAllNodes()
        Albero.NodeSpacing = 2

        'Pareti
        '*************************************************************************************************************************************
        nodo = New DevComponents.AdvTree.Node
        nodo.Style = pStyleNorm2
        nodo.Text = My.Resources.Pareti
        nodo.Name = chiavePARETE
        nodo.Image = My.Resources.Resources.parete_16
        nodo.Selectable = False
        pDizioPercorsi.Add(nodo.Name, nodo.Name)
        Albero.Nodes.Add(nodo)

        'Porte
        '*************************************************************************************************************************************
        nodo = New DevComponents.AdvTree.Node
        nodo.Style = pStyleNorm2
        nodo.Text = My.Resources.Porte
        nodo.Name = chiavePORTA
        nodo.Image = My.Resources.Resources.porta_16
        nodo.Selectable = False
        pDizioPercorsi.Add(nodo.Name, nodo.Name)
        Albero.Nodes.Add(nodo)

        'Cassonetti
        '*************************************************************************************************************************************
        nodo = New DevComponents.AdvTree.Node
        nodo.Style = pStyleNorm2
        nodo.Text = My.Resources.Cassonetti
        nodo.Name = chiaveCASSONETTO
        nodo.Image = My.Resources.Resources.cassonetto_16
        nodo.Selectable = False
        pDizioPercorsi.Add(nodo.Name, nodo.Name)
        Albero.Nodes.Add(nodo)

        'Vetri
        '*************************************************************************************************************************************
        nodo = New DevComponents.AdvTree.Node
        nodo.Style = pStyleNorm2
        nodo.Text = My.Resources.Vetri
        nodo.Name = chiaveVETRO
        nodo.Image = My.Resources.Resources.vetro_16
        nodo.Selectable = False
        pDizioPercorsi.Add(nodo.Name, nodo.Name)
        Albero.Nodes.Add(nodo)

        'Pavimenti
        '*************************************************************************************************************************************
        nodo = New DevComponents.AdvTree.Node
        nodo.Style = pStyleNorm2
        nodo.Text = My.Resources.Pavimenti
        nodo.Name = chiavePAVIMENTO
        nodo.Image = My.Resources.Resources.pavimento_16
        nodo.Selectable = False
        pDizioPercorsi.Add(nodo.Name, nodo.Name)
        Albero.Nodes.Add(nodo)

        'soffitti
        '*************************************************************************************************************************************
        nodo = New DevComponents.AdvTree.Node
        nodo.Style = pStyleNorm2
        nodo.Text = My.Resources.Soffitti
        nodo.Name = chiaveSOFFITTO
        nodo.Image = My.Resources.Resources.soffitto_16
        nodo.Selectable = False
        pDizioPercorsi.Add(nodo.Name, nodo.Name)
        Albero.Nodes.Add(nodo)

        'Coperture
        '*************************************************************************************************************************************
        nodo = New DevComponents.AdvTree.Node
        nodo.Style = pStyleNorm2
        nodo.Text = My.Resources.Coperture
        nodo.Name = chiaveCOPERTURA
        nodo.Image = My.Resources.Resources.copertura_16
        nodo.Selectable = False
        pDizioPercorsi.Add(nodo.Name, nodo.Name)
        Albero.Nodes.Add(nodo)

        'Serramenti
        '*************************************************************************************************************************************
        nodo = New DevComponents.AdvTree.Node
        nodo.Style = pStyleNorm2
        nodo.Text = My.Resources.Serramenti
        nodo.Name = chiaveFINESTRA
        nodo.Image = My.Resources.Resources.finestr_16
        nodo.Selectable = False
        pDizioPercorsi.Add(nodo.Name, nodo.Name)
        Albero.Nodes.Add(nodo)

        'P-Termici
        '*************************************************************************************************************************************
        If (ClGlobal.prog.boolAnalitico_PontiTermici) Then
            nodo = New DevComponents.AdvTree.Node
            nodo.Style = pStyleNorm2
            nodo.Text = My.Resources.Ponti_termici0
            nodo.Name = chiavePONTE
            nodo.Image = My.Resources.Resources.ponte_termico_16
            nodo.Selectable = False
            pDizioPercorsi.Add(nodo.Name, nodo.Name)
            Albero.Nodes.Add(nodo)

            'P-Termici FEM
            nodo = New DevComponents.AdvTree.Node
            nodo.Style = pStyleNorm2
            nodo.Text = My.Resources.Ponti_termici0 & " FEM"
            nodo.Name = chiavePONTEFEM
            nodo.Image = My.Resources.Resources.ponte_fem_16
            nodo.Selectable = False
            pDizioPercorsi.Add(nodo.Name, nodo.Name)
            Albero.Nodes.Add(nodo)
        End If

        'V-Terreno
        '*************************************************************************************************************************************
        If (ClGlobal.prog.boolAnalitico_StruttureVersoTerreno) Then
            nodo = New DevComponents.AdvTree.Node
            nodo.Style = pStyleNorm2
            nodo.Text = My.Resources.Strutture_verso_terreno
            nodo.Name = chiaveSTRUVSTERRENO
            pDizioPercorsi.Add(nodo.Name, nodo.Name)
            nodo.Image = My.Resources.Resources.solaio_16
            nodo.Selectable = False
            Albero.Nodes.Add(nodo)
        End If

        Albero.EndUpdate()

    End Sub
    ''' <summary>
    ''' Loads the data once: because of the early exit on elencoOpache, later calls, including
    ''' CaricaElementi, reuse the same collections. In certification-only mode only the structures
    ''' installed by the scenario are read, one by one, through a single connection. Otherwise each
    ''' collection reads its whole table, sorted by ascending id.
    ''' </summary>
    Private Sub CaricaStrutture()
        On Error Resume Next
        If (elencoOpache IsNot Nothing) Then Exit Sub

        elencoOpache = New clCollezioneOpache
        elencoSerr = New clCollezioneFinestre(ClGlobal.folderTemp)
        elencoPonti = New clCollezionePontiTermici
        elencoPav = New clCollezionePavimenti(ClGlobal.folderTemp)
        elencoPrecal = New clCollezionePrecalcolate()

        If (prog.SoloCERTIFICAZIONE) Then
            ' Without a scenario the collections stay empty but already exist, so later calls do
            ' not retry the load.
            If (ScenarioCollettivo Is Nothing) Then Exit Sub
            Dim conn As SqlServerCe.SqlCeConnection = Nothing
            clHelperDBSqlCE.ApriConnessione(conn, Me.NomeDB, False)

            ' IdDopo identifies the structure installed by a substitution; zero loads nothing.
            For Each sost As Certificazione.Sostituzione In ScenarioCollettivo.Sostituzioni
                Select Case sost.Tipo
                    Case Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        Select Case sost.TipoStruttura
                            ' Windows and floors load only for a positive id; a negative id is
                            ' ignored for them.
                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

                                If (sost.IdDopo > 0) Then
                                    Dim s As Finestra = New Finestra(Me.NomeDB, prog, ClGlobal.folderTemp)
                                    s.RetrieveFromId(Me.NomeDB, sost.IdDopo, conn)
                                    elencoSerr.Add(s)
                                End If

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                                If (sost.IdDopo > 0) Then
                                    Dim s As Pavimento = New Pavimento(prog, ClGlobal.folderTemp)
                                    s.RetrieveFromId(sost.IdDopo, conn)
                                    elencoPav.Add(s)
                                End If

                            ' Bridge substitutions add nothing here, because every bridge is
                            ' loaded from the database after the loop.
                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE

                            ' Any other structure type is opaque: a positive id loads an Opaca,
                            ' and a negative id loads the Precalcolata whose id is its absolute
                            ' value, so -7 loads precalcolata 7.
                            Case Else
                                If (sost.IdDopo > 0) Then
                                    Dim s As Opaca = New Opaca(prog, ClGlobal.folderTemp)
                                    s.RetrieveFromId(Me.NomeDB, sost.IdDopo, False, conn)
                                    elencoOpache.Add(s)
                                End If

                                If (sost.IdDopo < 0) Then
                                    Dim p As Precalcolata = New Precalcolata(prog, ClGlobal.folderTemp)
                                    p.RetrieveFromId(Me.NomeDB, Math.Abs(sost.IdDopo), conn)
                                    elencoPrecal.Add(p)
                                End If
                        End Select

                    Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        If (sost.IdDopo > 0) Then
                            Dim s As Opaca = New Opaca(prog, ClGlobal.folderTemp)
                            s.RetrieveFromId(Me.NomeDB, sost.IdDopo, False, conn)
                            elencoOpache.Add(s)
                        End If

                        If (sost.IdDopo < 0) Then
                            Dim p As Precalcolata = New Precalcolata(prog, ClGlobal.folderTemp)
                            p.RetrieveFromId(Me.NomeDB, Math.Abs(sost.IdDopo), conn)
                            elencoPrecal.Add(p)
                        End If

                End Select
            Next

            ' Closed before the bridge load, which receives only the file name and not this
            ' connection.
            clHelperDBSqlCE.ChiudiDB(conn)
            conn = Nothing
            ' Bridges are read in full in both modes, ordered by ascending id.
            elencoPonti.RetrieveFromDB(Me.NomeDB, clCollezionePontiTermici.E_ORDINA_PONTI.id_asc, "", False, False, False)

        Else
            elencoOpache.RetrieveFromDB(Me.NomeDB, prog, False, True)
            elencoSerr.RetrieveFromDB(Me.NomeDB, prog, clCollezioneFinestre.E_ORDINA.id_asc, "", False, False)
            elencoPonti.RetrieveFromDB(Me.NomeDB, clCollezionePontiTermici.E_ORDINA_PONTI.id_asc, "", False, False, False)
            elencoPav.RetrieveFromDB(Me.NomeDB, prog, clCollezionePavimenti.E_ORDINA_PAVI.id_asc, "")
            elencoPrecal.RetrieveFromDB(Me.NomeDB, prog, ClGlobal.folderTemp, clCollezionePrecalcolate.E_ORDINA_PRECAL.id_asc, "", False, False)
        End If
    End Sub
    ''' <summary>
    ''' Builds the tree only once: it loads the data if needed, adds the rows, then adapts the
    ''' columns and cells to the intervention type.
    ''' </summary>
    Private Sub MostraStrutture()
        On Error Resume Next

        If (CaricatoStrutture) Then Exit Sub
        Me.UseWaitCursor = True

        Call CaricaStrutture()

        Call MostraStrutture_Relazione(AdvTreeStrutture)

        ' Must be set before the next call, because its SettaNodoCheckVerifiche_RispettoIntervento
        ' step exits while this flag is False.
        CaricatoStrutture = True

        Call SettaStrutture_RispettoIntervento()

        ' Shows the certification label when the scenario replaces at least one structure, and the
        ' empty-state label otherwise.
        If (prog.SoloCERTIFICAZIONE) Then
            lblStruttureCerx.Visible = ScenarioCollettivo.HaSostituzioneDiStruttura
            lblStruttureCerxVuoto.Visible = Not ScenarioCollettivo.HaSostituzioneDiStruttura
        End If

        ' Still reached after a failure above, since errors resume at the next line.
        Me.UseWaitCursor = False
    End Sub
    ''' <summary>
    ''' True when at least one structure row has the requested column checked, searching each
    ''' category depth first. Before the tree is built it returns True, so Controlla does not block
    ''' the save.
    ''' </summary>
    Private Function ControllaStrutture(ByVal checkU As Boolean, checkHT As Boolean) As Boolean
        On Error Resume Next

        If (Not CaricatoStrutture) Then Return True

        For Each nodo As DevComponents.AdvTree.Node In AdvTreeStrutture.Nodes
            If (ControllaStruttura(nodo, checkU, checkHT)) Then Return True
        Next

        Return False
    End Function
    ''' <summary>
    ''' A subtree counts as checked if any descendant does. Only nodes whose Tag contains "|" are
    ''' structure rows: category nodes have no Tag and folder nodes hold only their path text.
    ''' Thermal bridges never count.
    ''' </summary>
    Private Function ControllaStruttura(nodo As DevComponents.AdvTree.Node, ByVal checkU As Boolean, checkHT As Boolean) As Boolean
        On Error Resume Next

        If (nodo.Nodes.Count > 0) Then
            For Each n As DevComponents.AdvTree.Node In nodo.Nodes
                If (ControllaStruttura(n, checkU, checkHT)) Then Return True
            Next
        End If

        If (nodo.Tag IsNot Nothing AndAlso nodo.Tag.ToString.Contains("|")) Then

            Select Case nodo.Name.Substring(0, 2)
                Case tbPONTE
                    Return False
            End Select

            ' When both flags are set only the U cell (2) is read; with both False the row counts
            ' as unchecked.
            If (checkU) Then Return nodo.Cells(2).Checked
            If (checkHT) Then Return nodo.Cells(8).Checked

        End If
        Return False
    End Function
    ''' <summary>
    ''' Saves in two steps: first every row's cells are copied into its object, then all five
    ''' collections write their verification options through one shared connection.
    ''' </summary>
    Private Sub RegistraStrutture()
        On Error Resume Next
        If (Not CaricatoStrutture) Then Exit Sub

        For Each nodo As DevComponents.AdvTree.Node In AdvTreeStrutture.Nodes
            RegistraStruttura(nodo)
        Next

        Dim conn As SqlServerCe.SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(conn, Me.NomeDB, True)

        elencoOpache.WriteOnDB_OpzioniVerifiche(Me.NomeDB, conn)
        elencoSerr.WriteOnDB_OpzioniVerifiche(Me.NomeDB, conn)
        elencoPonti.WriteOnDB_OpzioniVerifiche(Me.NomeDB, conn)
        elencoPav.WriteOnDB_OpzioniVerifiche(Me.NomeDB, conn)
        elencoPrecal.WriteOnDB_OpzioniVerifiche(Me.NomeDB, conn)

        clHelperDBSqlCE.ChiudiDB(conn)
        conn = Nothing
    End Sub
    ''' <summary>
    ''' Walks the subtree and, for each structure row, takes the object type from the Name prefix
    ''' and the id from the Tag. For example, Name "KS15R" with Tag "Struttura|15" sends id 15 to
    ''' RegistraNodo_Opaca.
    ''' </summary>
    Private Sub RegistraStruttura(nodo As DevComponents.AdvTree.Node)
        On Error Resume Next

        If (nodo.Nodes.Count > 0) Then
            For Each n As DevComponents.AdvTree.Node In nodo.Nodes
                RegistraStruttura(n)
            Next
        End If

        If (nodo.Tag IsNot Nothing AndAlso nodo.Tag.ToString.Contains("|")) Then
            Dim _Tabella As String = nodo.Name.Substring(0, 2)
            ' The text after the "|" is converted to Integer implicitly.
            Dim _iD As Integer = nodo.Tag.ToString.Split("|")(1)

            Select Case _Tabella
                Case tbFINESTRA
                    RegistraNodo_Finestra(nodo, _iD)

                Case tbSTRUVSTERRENO
                    RegistraNodo_Pavimento(nodo, _iD)

                Case tbPONTE
                    RegistraNodo_Ponte(nodo, _iD)

                Case tbPRECALCOLATA
                    RegistraNodo_Precalcolata(nodo, _iD)

                Case tbOPACA
                    RegistraNodo_Opaca(nodo, _iD)
            End Select
        End If
    End Sub

    ' Collegamento con Strutture
    Private Sub MostraStrutture_Relazione(ByRef Albero As DevComponents.AdvTree.AdvTree)
        ' Empties every category node and refills it from the five collections. Each object
        ' becomes a row built by its AddNodo_ function, receives its saved checks, U ante value
        ' and insulation index, and is placed under its category in the folder given by its
        ' Percorso. Bridge and ground rows are added only when the matching project flags are on.
        On Error Resume Next

        Dim nodoStruttura_Relazione As DevComponents.AdvTree.Node

        Dim _Path As String
        Dim nodoSelezionatoName As String = ""

        If (Albero.SelectedNode) IsNot Nothing Then
            nodoSelezionatoName = Albero.SelectedNode.Name
        End If

        Albero.BeginUpdate()
        'Cancello la relazione
        Dim dizionario As New Dictionary(Of String, Integer)
        For Each nodo As DevComponents.AdvTree.Node In Albero.Nodes
            nodo.Nodes.Clear()
            dizionario.Add(nodo.Name, dizionario.Count)
        Next


        'DaDB
        For Each opa As Opaca In elencoOpache
            ' Ground-contact opaque structures get no row in this tree.
            If (opa.TipoOpaca = Opaca.E_TIPO.CONTROTERRA) Then Continue For

            nodoStruttura_Relazione = AddNodo_Opaca(opa.id, opa.Nome, opa.DisperdeVerso)

            ' The checks are set with eTreeAction.Code while New_Load keeps the listener
            ' suspended, so loading does not count as a user edit.
            If (opa.siTrasm) Then nodoStruttura_Relazione.Cells(2).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
            If (opa.siSfasa) Then nodoStruttura_Relazione.Cells(5).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
            If (opa.siGlaser) Then nodoStruttura_Relazione.Cells(6).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
            If (opa.StrutturaOggettoIntervento) Then nodoStruttura_Relazione.Cells(8).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
            If (nodoStruttura_Relazione.Cells(3).HostedControl IsNot Nothing) Then CType(nodoStruttura_Relazione.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = opa.UPrima
            ' The combo index holds Insufflaggio directly, from 0 to 3 in the order used by
            ' SetNodoComboIsolamento; the combo is enabled only when U is checked, the same rule
            ' AfterCheck applies.
            CType(nodoStruttura_Relazione.Cells(4).HostedItem, DevComponents.DotNetBar.ComboBoxItem).SelectedIndex = opa.Insufflaggio
            nodoStruttura_Relazione.Cells(4).HostedItem.Enabled = opa.siTrasm

            ' Percorso is a folder path separated by backslashes; an empty path places the row
            ' directly under its category.
            _Path = opa.Percorso
            Select Case opa.TipoOpaca
                Case Opaca.E_TIPO.PARETE
                    Percorso2(Albero.Nodes(dizionario(chiavePARETE)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Opaca.E_TIPO.COPERTURA
                    Percorso2(Albero.Nodes(dizionario(chiaveCOPERTURA)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Opaca.E_TIPO.PAVIMENTO
                    Percorso2(Albero.Nodes(dizionario(chiavePAVIMENTO)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Opaca.E_TIPO.SOFFITTO
                    Percorso2(Albero.Nodes(dizionario(chiaveSOFFITTO)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Opaca.E_TIPO.PORTA
                    Percorso2(Albero.Nodes(dizionario(chiavePORTA)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Opaca.E_TIPO.CASSONETTO
                    Percorso2(Albero.Nodes(dizionario(chiaveCASSONETTO)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Opaca.E_TIPO.VETRO
                    Percorso2(Albero.Nodes(dizionario(chiaveVETRO)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Opaca.E_TIPO.CONTROTERRA

            End Select

            nodoStruttura_Relazione = Nothing
        Next


        For Each s As Finestra In elencoSerr
            nodoStruttura_Relazione = AddNodo_Finestra(s.id, s.Nome, s.DisperdeVerso)

            If (s.siTrasm) Then nodoStruttura_Relazione.Cells(2).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
            ' On window rows the Ggls+sh cell (7) carries siTrasmVetro.
            If (s.siTrasmVetro) Then nodoStruttura_Relazione.Cells(7).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
            If (s.StrutturaOggettoIntervento) Then nodoStruttura_Relazione.Cells(8).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
            ' Window rows have the U ante textbox only if SuperBonus was on when the row was
            ' created, hence the null check.
            If (nodoStruttura_Relazione.Cells(3).HostedControl IsNot Nothing) Then CType(nodoStruttura_Relazione.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = s.UPrima

            _Path = s.Percorso

            Percorso2(Albero.Nodes(dizionario(chiaveFINESTRA)), _Path).Nodes.Add(nodoStruttura_Relazione)

            nodoStruttura_Relazione = Nothing
        Next


        If (ClGlobal.prog.boolAnalitico_PontiTermici) Then
            For Each s As PonteTermico In elencoPonti
                nodoStruttura_Relazione = AddNodo_Ponte(s.id, s.Nome, s.DisperdeVerso)

                ' On bridge rows the U cell holds VerificaDetrazioni.
                If (s.VerificaDetrazioni) Then nodoStruttura_Relazione.Cells(2).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
                If (s.StrutturaOggettoIntervento) Then nodoStruttura_Relazione.Cells(8).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)

                _Path = s.Percorso
                If (s.FEM) Then
                    Percorso2(Albero.Nodes(dizionario(chiavePONTEFEM)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Else
                    Percorso2(Albero.Nodes(dizionario(chiavePONTE)), _Path).Nodes.Add(nodoStruttura_Relazione)
                End If
                nodoStruttura_Relazione = Nothing
            Next
        End If

        If (ClGlobal.prog.boolAnalitico_StruttureVersoTerreno) Then
            For Each s As Pavimento In elencoPav
                nodoStruttura_Relazione = AddNodo_Pavimento(s.id, s.Nome, s.DisperdeVerso)

                If (s.siTrasm) Then nodoStruttura_Relazione.Cells(2).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
                If (s.StrutturaOggettoIntervento) Then nodoStruttura_Relazione.Cells(8).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
                If (nodoStruttura_Relazione.Cells(3).HostedControl IsNot Nothing) Then CType(nodoStruttura_Relazione.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = s.Uprima

                _Path = s.Percorso

                Percorso2(Albero.Nodes(dizionario(chiaveSTRUVSTERRENO)), _Path).Nodes.Add(nodoStruttura_Relazione)

                nodoStruttura_Relazione = Nothing
            Next
        End If

        'Strutture precalcolate
        For Each s As Precalcolata In elencoPrecal
            nodoStruttura_Relazione = AddNodo_Precalcolata(s.id, s.Nome, s.DisperdeVerso)

            If (s.siTrasm) Then nodoStruttura_Relazione.Cells(2).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
            If (s.StrutturaOggettoIntervento) Then nodoStruttura_Relazione.Cells(8).SetChecked(True, DevComponents.AdvTree.eTreeAction.Code)
            If (nodoStruttura_Relazione.Cells(3).HostedControl IsNot Nothing) Then CType(nodoStruttura_Relazione.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value = s.UPrima
            CType(nodoStruttura_Relazione.Cells(4).HostedItem, DevComponents.DotNetBar.ComboBoxItem).SelectedIndex = s.Insufflaggio
            nodoStruttura_Relazione.Cells(4).HostedItem.Enabled = s.siTrasm

            _Path = s.Percorso
            ' Precalculated structures have no glass or window case; a type not listed here leaves
            ' its row outside the tree.
            Select Case s.Tipo
                Case Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                    Percorso2(Albero.Nodes(dizionario(chiavePARETE)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                    Percorso2(Albero.Nodes(dizionario(chiaveCOPERTURA)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                    Percorso2(Albero.Nodes(dizionario(chiavePAVIMENTO)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                    Percorso2(Albero.Nodes(dizionario(chiaveSOFFITTO)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                    Percorso2(Albero.Nodes(dizionario(chiavePORTA)), _Path).Nodes.Add(nodoStruttura_Relazione)
                Case Precalcolata.E_TIPO_PRECALCOLATA.Cassonetto
                    Percorso2(Albero.Nodes(dizionario(chiaveCASSONETTO)), _Path).Nodes.Add(nodoStruttura_Relazione)
            End Select

            nodoStruttura_Relazione = Nothing
        Next

        ' Brings any selected node into view, expanding it if it has children; ExpandAll then
        ' opens every level anyway.
        If (Albero.SelectedNode IsNot Nothing) Then
            If (Albero.SelectedNode.Nodes.Count > 0) Then
                Albero.SelectedNode.Expand()
            End If

            Albero.SelectedNode.EnsureVisible()
        End If

        Albero.ExpandAll()

        Albero.EndUpdate()
    End Sub

    Private Function AddNodo_Opaca(ByVal id As Integer, ByVal testo As String, verso As String) As DevComponents.AdvTree.Node
        On Error Resume Next

        Dim cell As DevComponents.AdvTree.Node

        ' Opaque rows add the YIE and fRsi checkboxes, the U ante textbox and the insulation combo
        ' to the shared U and H'T checkboxes.
        cell = AddNodo_Struttura(tbOPACA, id, testo, "Struttura", verso)

        SetNodoCheck(cell, E_CELL.Ver_Sfasa)
        SetNodoCheck(cell, E_CELL.Ver_Glaser)
        SetNodoText(cell, E_CELL.U)
        SetNodoComboIsolamento(cell, E_CELL.Isolamento)

        Return cell
    End Function

    Private Sub RegistraNodo_Opaca(ByVal nodoStru As DevComponents.AdvTree.Node, ByVal id As Integer)
        On Error Resume Next

        ' Rows whose id is no longer in the collection are skipped.
        Dim opa As Opaca = elencoOpache.Find(id)
        If (opa Is Nothing) Then Exit Sub

        opa.siTrasm = (nodoStru.Cells(2).Checked)
        opa.siSfasa = (nodoStru.Cells(5).Checked)
        opa.siGlaser = (nodoStru.Cells(6).Checked)
        opa.StrutturaOggettoIntervento = nodoStru.Cells(8).Checked
        If (nodoStru.Cells(3).HostedControl IsNot Nothing) Then opa.UPrima = CType(nodoStru.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value
        ' The combo's SelectedIndex, 0 to 3, is stored as Insufflaggio.
        If (nodoStru.Cells(4).HostedItem IsNot Nothing) Then opa.Insufflaggio = CType(nodoStru.Cells(4).HostedItem, DevComponents.DotNetBar.ComboBoxItem).SelectedIndex
    End Sub

    Private Function AddNodo_Finestra(ByVal id As Integer, ByVal testo As String, verso As String) As DevComponents.AdvTree.Node
        On Error Resume Next

        Dim cell As DevComponents.AdvTree.Node

        ' Window rows add the Ggls+sh checkbox, and the U ante textbox only when SuperBonus is on;
        ' the show and save code both check whether the textbox exists.
        cell = AddNodo_Struttura(tbFINESTRA, id, testo, "Finestre", verso)

        SetNodoCheck(cell, E_CELL.Ver_Ggls)

        If (ClGlobal.prog.SuperBonus) Then
            SetNodoText(cell, E_CELL.U)
        End If

        Return cell
    End Function

    Private Sub RegistraNodo_Finestra(ByVal nodoStru As DevComponents.AdvTree.Node, ByVal id As Integer)
        On Error Resume Next

        Dim ser As Finestra = elencoSerr.Find(id)
        If (ser Is Nothing) Then Exit Sub

        ser.siTrasm = (nodoStru.Cells(2).Checked)
        ser.siTrasmVetro = nodoStru.Cells(7).Checked
        ser.StrutturaOggettoIntervento = nodoStru.Cells(8).Checked
        If (nodoStru.Cells(3).HostedControl IsNot Nothing) Then ser.UPrima = CType(nodoStru.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value
    End Sub

    Private Function AddNodo_Ponte(ByVal id As Integer, ByVal testo As String, verso As String) As DevComponents.AdvTree.Node
        On Error Resume Next

        Dim cell As DevComponents.AdvTree.Node

        ' Bridge rows keep only the shared U and H'T checkboxes.
        cell = AddNodo_Struttura(tbPONTE, id, testo, "PontiTermici", verso)

        Return cell
    End Function
    Private Sub RegistraNodo_Ponte(ByVal nodoStru As DevComponents.AdvTree.Node, ByVal id As Integer)
        On Error Resume Next

        Dim pon As PonteTermico = elencoPonti.Find(id)
        If (pon Is Nothing) Then Exit Sub

        ' The U checkbox of a bridge row is saved as VerificaDetrazioni.
        pon.VerificaDetrazioni = nodoStru.Cells(2).Checked
        pon.StrutturaOggettoIntervento = nodoStru.Cells(8).Checked
    End Sub

    Private Function AddNodo_Pavimento(ByVal id As Integer, ByVal testo As String, verso As String) As DevComponents.AdvTree.Node
        On Error Resume Next

        Dim cell As DevComponents.AdvTree.Node

        ' Ground rows add only the U ante textbox.
        cell = AddNodo_Struttura(tbSTRUVSTERRENO, id, testo, "Pavimenti", verso)

        SetNodoText(cell, E_CELL.U)

        Return cell
    End Function
    Private Sub RegistraNodo_Pavimento(ByVal nodoStru As DevComponents.AdvTree.Node, ByVal id As Integer)
        On Error Resume Next

        Dim pav As Pavimento = elencoPav.Find(id)
        If (pav Is Nothing) Then Exit Sub

        pav.siTrasm = (nodoStru.Cells(2).Checked)
        pav.StrutturaOggettoIntervento = nodoStru.Cells(8).Checked
        If (nodoStru.Cells(3).HostedControl IsNot Nothing) Then pav.Uprima = CType(nodoStru.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value

    End Sub

    Private Function AddNodo_Precalcolata(ByVal id As Integer, ByVal testo As String, verso As String) As DevComponents.AdvTree.Node
        On Error Resume Next

        Dim Nodo As DevComponents.AdvTree.Node

        ' Precalculated rows add U ante and the insulation combo, but no YIE or fRsi checkboxes.
        Nodo = AddNodo_Struttura(tbPRECALCOLATA, id, testo, "Precalcolate", verso)

        SetNodoText(Nodo, E_CELL.U)
        SetNodoComboIsolamento(Nodo, E_CELL.Isolamento)

        Return Nodo
    End Function
    Private Sub RegistraNodo_Precalcolata(ByVal nodoStru As DevComponents.AdvTree.Node, ByVal id As Integer)
        On Error Resume Next

        Dim Precalc As Precalcolata = elencoPrecal.Find(id)
        If (Precalc Is Nothing) Then Exit Sub

        Precalc.siTrasm = (nodoStru.Cells(2).Checked)
        Precalc.StrutturaOggettoIntervento = nodoStru.Cells(8).Checked
        If (nodoStru.Cells(3).HostedControl IsNot Nothing) Then Precalc.UPrima = CType(nodoStru.Cells(3).HostedControl, RensaTra.Controlli.LogicalTextBox).Value
        If (nodoStru.Cells(4).HostedItem IsNot Nothing) Then Precalc.Insufflaggio = CType(nodoStru.Cells(4).HostedItem, DevComponents.DotNetBar.ComboBoxItem).SelectedIndex

    End Sub

    ''' <summary>
    ''' Builds the row shared by every structure type. Name is prefix + id + "R" and Tag is tag +
    ''' "|" + id, so "KS", 15 and "Struttura" give "KS15R" and "Struttura|15". The "|" marks the
    ''' node as a structure row for every tree walk, and RegistraStruttura reads the id back from
    ''' after it.
    ''' </summary>
    Private Function AddNodo_Struttura(ByVal tabella As String, ByVal id As Integer, ByVal testo As String, ByVal tag As String, verso As String) As DevComponents.AdvTree.Node
        On Error Resume Next

        Dim nodo As DevComponents.AdvTree.Node

        nodo = New DevComponents.AdvTree.Node
        nodo.Style = pStyleNorm
        nodo.Text = testo
        nodo.Name = String.Format("{0}{1}{2}", tabella, id.ToString, "R")
        nodo.Tooltip = nodo.Text
        nodo.Tag = tag & "|" & id

        ' Cell 1 shows the dispersion direction, and eight placeholder cells fill positions 2 to
        ' 9, giving one cell per E_CELL value; every literal cell index in this class depends on
        ' this count.
        nodo.Cells.Add(New DevComponents.AdvTree.Cell(verso))
        nodo.Cells(1).Tooltip = My.Resources.Disperde_verso & verso

        nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        nodo.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        ' Every structure type gets the U and H'T checkboxes; the type-specific functions add the
        ' rest.
        SetNodoCheck(nodo, E_CELL.Ver_U)
        SetNodoCheck(nodo, E_CELL.Ver_Ht)

        Return nodo
    End Function

    ''' <summary>
    ''' Turns the cell into a checkbox cell with pStyleCheck; SetNodoTooltip later recognizes these
    ''' cells by CheckBoxVisible.
    ''' </summary>
    Private Sub SetNodoCheck(ByVal nodo As DevComponents.AdvTree.Node, ByVal col As Integer)
        On Error Resume Next

        nodo.Cells(col).CheckBoxVisible = True
        nodo.Cells(col).CheckBoxAlignment = DevComponents.AdvTree.eCellPartAlignment.NearTop
        nodo.Cells(col).StyleNormal = pStyleCheck

    End Sub
    Private Sub SetNodoText(ByVal nodo As DevComponents.AdvTree.Node, ByVal col As Integer)
        On Error Resume Next

        ' The Value of this numeric textbox, bounded by Double.MaxValue, is what the show and save
        ' code exchange with UPrima.
        Dim textbox As New RensaTra.Controlli.LogicalTextBox()
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(textbox, Double.MaxValue, 3, 0)

        nodo.Cells(col).HostedControl = textbox

    End Sub
    Private Sub SetNodoComboIsolamento(ByVal nodo As DevComponents.AdvTree.Node, ByVal col As Integer)
        On Error Resume Next

        ' The item order fixes the stored value: 0 none, 1 external, 2 internal, 3 Insufflaggio.
        Dim cbo As New DevComponents.DotNetBar.ComboBoxItem
        cbo.Items.Add("Nessun isolamento")
        cbo.Items.Add("Isolamento esterno")
        cbo.Items.Add("Isolamento interno")
        cbo.Items.Add("Insufflaggio")
        ' Leaves 6 pixels of the column free, so 194 with the 200-pixel width set in
        ' InitStrutture.
        cbo.ComboWidth = ColumnHeaderIsolamento.Width.Absolute - 6

        nodo.Cells(col).HostedItem = cbo

    End Sub
    ''' <summary>
    ''' Hosts a button that raises VaiA with the row's Tag, for example "Struttura|15", when
    ''' clicked.
    ''' </summary>
    Private Sub SetNodoButtonGoToStrutture(ByVal nodo As DevComponents.AdvTree.Node, ByVal col As Integer)
        On Error Resume Next

        Dim button As New DevComponents.DotNetBar.ButtonItem
        button.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        button.Text = String.Empty
        button.Tooltip = "Vai a " & nodo.Text
        button.Image = My.Resources.modifica_16
        button.Tag = nodo.Tag

        AddHandler button.Click, AddressOf GoToStrutture_Click

        nodo.Cells(col).HostedItem = button
    End Sub

    ' Percorso 2 (porta per gli alberi a livello struttura)
    Private Function Percorso2(ByVal nodoStart As DevComponents.AdvTree.Node, ByVal _path As String) As DevComponents.AdvTree.Node
        ' Finds or creates the chain of folder nodes for a backslash path under nodoStart and
        ' returns the deepest one; an empty path returns nodoStart itself. For "A\B" under the
        ' walls category, the folders are named "&&&SE\A" and "&&&SE\A\B", with Tags "A" and
        ' "A\B".
        On Error Resume Next

        If (_path = "") Then
            Return nodoStart
        End If

        Dim _pathpart As String = nodoStart.Name
        Dim _paese As String = nodoStart.Name
        Dim nodi As New List(Of DevComponents.AdvTree.Node)
        Dim elenco As String() = _path.Split("\")
        Dim nodoTrovato As DevComponents.AdvTree.Node
        _paese = elenco(0)
        Dim nodi2() As DevComponents.AdvTree.Node
        For i As Integer = 0 To elenco.Length - 1
            _pathpart &= "\" & elenco(i)
            'cerco il nodo
            nodi2 = nodoStart.Nodes.Find(_pathpart, False)
            If (nodi2.Length = 0) Then
                'se non lo trovo lo aggiungo
                nodoTrovato = New DevComponents.AdvTree.Node()
                nodoTrovato.Text = elenco(i)
                nodoTrovato.Style = pStyleNorm
                nodoTrovato.Image = My.Resources.Resources.Folder_16x16
                nodoTrovato.ImageExpanded = My.Resources.Resources.FolderOpen_16x16_72
                nodoTrovato.Tag = _paese
                nodoTrovato.Name = _pathpart
                nodoTrovato.DragDropEnabled = False
                nodoStart.Nodes.Add(nodoTrovato)
                ' Reused folders are already recorded; the check keeps the dictionary Add from
                ' running twice for the same path.
                If (pDizioPercorsi.ContainsKey(_pathpart) = False) Then
                    pDizioPercorsi.Add(_pathpart, _pathpart)
                End If
            Else
                'se lo trovo lo ripercorro
                nodoTrovato = nodi2(0)
            End If
            nodi.Add(nodoTrovato)
            ' Moves down one level, so the next segment is looked up among this folder's children.
            nodoStart = nodi.Item(nodi.Count - 1)
            ' Extends the relative path carried into the next folder's Tag.
            If (i < elenco.Length - 1) Then _paese &= "\" & elenco(i + 1)
        Next

        Return nodoStart
    End Function

    ''' <summary>
    ''' Adapts the columns to the intervention type and the region. It rewrites the U and H'T
    ''' tooltips, makes every verification column visible, hides the ones that do not apply, then
    ''' passes tooltips and enabled states down to the rows.
    ''' </summary>
    Private Sub SettaStrutture_RispettoIntervento()
        On Error Resume Next

        Dim Cambiato As Boolean = False
        Dim TipoIntervento As clProgetto.E_INTERVENTI_LEGGE90 = prog.TipoIntervento_Legge90

        ' For nearly-zero-energy buildings the type is switched to new construction so the choices
        ' below treat the building that way; Cambiato makes sure the value saved in TipoIntervento
        ' is restored at the end, which still runs after an error because errors resume at the
        ' next line.
        If (prog.EdificioEnergiaQuasiZero) Then
            prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione
            Cambiato = True
        End If

        Select Case prog.TipoIntervento_Legge90

            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto, clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi
                ColumnHeaderVer_U.Tooltip = "Seleziona per eseguire la verifica di trasmittanza termica" & vbCrLf & vbCrLf & "Per i ponti termici consente di includere/escludere dalla verifica il ponte associato a parti private in condomini"
            Case Else
                ColumnHeaderVer_U.Tooltip = "Metti la spunta nella colona U per includere gli elementi nella verifica di trasmittanza." & vbCrLf & vbCrLf & "I divisori selezionati verranno inclusi nella verifica sulle partizioni interne" & vbCrLf & "Le strutture disperdenti verranno incluse nella verifica di trasmittanza media." & vbCrLf & vbCrLf & "Se la verifica di trasmittanza media non è prevista nella tua regione, la spunta non avrà alcuna influenza"
        End Select

        Select Case prog.TipoIntervento_Legge90
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                ColumnHeaderVer_Ht.Tooltip = "Seleziona per eseguire la verifica dello scambio termico medio globale" & vbCrLf & vbCrLf & "Per i ponti termici consente di includere/escludere dalla verifica il ponte associato a parti private in condomini"
            Case Else
                ColumnHeaderVer_Ht.Tooltip = "Tutte le strutture dell’edificio sono sottoposte a verifica" & vbCrLf & vbCrLf & "indipendentemente dalla scelta effettuata"
        End Select

        ' Everything starts visible, so the branches below only need to hide columns.
        ColumnHeaderVer_U.Visible = True
        ColumnHeaderU.Visible = True
        ColumnHeaderIsolamento.Visible = True
        ColumnHeaderVer_Sfasa.Visible = True
        ColumnHeaderVer_Glaser.Visible = True
        ColumnHeaderGgls.Visible = True
        ColumnHeaderVer_Ht.Visible = True

        ' In certification-only mode YIE is hidden, and Ggls+sh shows only when the scenario
        ' replaces windows or shading.
        If (prog.SoloCERTIFICAZIONE) Then
            ColumnHeaderVer_Sfasa.Visible = False
            ColumnHeaderGgls.Visible = (ScenarioCollettivo.HaSostituzioneDiSerramenti() OrElse ScenarioCollettivo.HaSostituzioneDi(Termolog.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE))

        Else
            ' For new builds and envelope interventions, U ante and insulation appear only for
            ' SuperBonusProgettista or Emilia-Romagna projects, and Ggls+sh only in
            ' Emilia-Romagna; plant renovation hides YIE, and AltriInterventi hides YIE and H'T.
            Select Case prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione
                    ColumnHeaderU.Visible = prog.SuperBonusProgettista OrElse prog.IsEmiliaRomagna
                    ColumnHeaderIsolamento.Visible = prog.SuperBonusProgettista OrElse prog.IsEmiliaRomagna
                    ColumnHeaderGgls.Visible = prog.IsEmiliaRomagna

                Case clProgetto.E_INTERVENTI_LEGGE90.INVOLUCRO_OPACO, clProgetto.E_INTERVENTI_LEGGE90.INVOLUCRO_OPACO
                    ColumnHeaderU.Visible = prog.SuperBonusProgettista OrElse prog.IsEmiliaRomagna
                    ColumnHeaderIsolamento.Visible = prog.SuperBonusProgettista OrElse prog.IsEmiliaRomagna
                    ColumnHeaderVer_Sfasa.Visible = False

                    ColumnHeaderGgls.Visible = prog.IsEmiliaRomagna
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro, clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                    ColumnHeaderU.Visible = prog.SuperBonusProgettista OrElse prog.IsEmiliaRomagna
                    ColumnHeaderIsolamento.Visible = prog.SuperBonusProgettista OrElse prog.IsEmiliaRomagna
                    ColumnHeaderGgls.Visible = prog.IsEmiliaRomagna

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                    ColumnHeaderU.Visible = prog.SuperBonusProgettista OrElse prog.IsEmiliaRomagna
                    ColumnHeaderIsolamento.Visible = prog.SuperBonusProgettista OrElse prog.IsEmiliaRomagna
                    ColumnHeaderGgls.Visible = prog.IsEmiliaRomagna

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                    ColumnHeaderVer_Sfasa.Visible = False

                Case clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi
                    ColumnHeaderVer_Sfasa.Visible = False
                    ColumnHeaderVer_Ht.Visible = False

            End Select

            ' Outside certification mode, Emilia-Romagna projects always show YIE, whatever the
            ' branch above hid.
            If (prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.EMILIA_ROMAGNA) Then
                ColumnHeaderVer_Sfasa.Visible = True
            End If

        End If


        'qui non posso richiamare Refreshitems perchè il controllo è nascosto e non può aggiornare la grafica
        Call SetNodoTooltip(AdvTreeStrutture)

        ' Must run after the visibility changes above, because it copies the visibility of the U
        ' ante and isolation columns into each row's hosted controls.
        SettaNodoCheckVerifiche_RispettoIntervento()

        If (Cambiato) Then
            prog.TipoIntervento_Legge90 = TipoIntervento
        End If

    End Sub

    ''' <summary>
    ''' Applies enabled and visible states to every structure row; does nothing before the tree is
    ''' built.
    ''' </summary>
    Private Sub SettaNodoCheckVerifiche_RispettoIntervento()
        On Error Resume Next

        If (Not CaricatoStrutture) Then Exit Sub

        For Each nodo As DevComponents.AdvTree.Node In AdvTreeStrutture.Nodes
            SettaNodoCheckVerifiche_RispettoIntervento(nodo)
        Next
    End Sub
    ''' <summary>
    ''' In certification-only mode the U, fRsi, Ggls+sh and H'T checkboxes are locked, but bridge
    ''' rows keep U and H'T editable. The U ante textbox is editable only when U is checked, and
    ''' hosted controls follow their column's visibility.
    ''' </summary>
    Private Sub SettaNodoCheckVerifiche_RispettoIntervento(nodo As DevComponents.AdvTree.Node)
        On Error Resume Next

        If (nodo.Nodes.Count > 0) Then
            For Each n As DevComponents.AdvTree.Node In nodo.Nodes
                SettaNodoCheckVerifiche_RispettoIntervento(n)
            Next
        End If

        If (nodo.Tag IsNot Nothing AndAlso nodo.Tag.ToString.Contains("|")) Then
            Dim _Tabella As String = nodo.Name.Substring(0, 2)

            nodo.Cells(2).Enabled = Not prog.SoloCERTIFICAZIONE
            If (nodo.Cells(3).HostedControl IsNot Nothing) Then
                nodo.Cells(3).HostedControl.Enabled = nodo.Cells(2).Checked AndAlso Not prog.SoloCERTIFICAZIONE
                nodo.Cells(3).HostedControl.Visible = ColumnHeaderU.Visible
            End If
            If (nodo.Cells(4).HostedItem IsNot Nothing) Then
                nodo.Cells(4).HostedItem.Visible = ColumnHeaderIsolamento.Visible
            End If
            nodo.Cells(6).Enabled = Not prog.SoloCERTIFICAZIONE
            nodo.Cells(7).Enabled = Not prog.SoloCERTIFICAZIONE
            nodo.Cells(8).Enabled = Not prog.SoloCERTIFICAZIONE

            ' Only bridge rows need their own settings; the other prefixes keep the common ones.
            Select Case _Tabella
                Case tbFINESTRA

                Case tbSTRUVSTERRENO

                Case tbPONTE

                    nodo.Cells(2).Enabled = True
                    nodo.Cells(8).Enabled = True

                Case tbPRECALCOLATA

                Case tbOPACA

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Copies each column header's tooltip onto the checkbox cells of the rows, so the rows show
    ''' the tooltips chosen by SettaStrutture_RispettoIntervento.
    ''' </summary>
    Private Sub SetNodoTooltip(ByRef Albero As DevComponents.AdvTree.AdvTree)
        On Error Resume Next

        For Each nodo As DevComponents.AdvTree.Node In Albero.Nodes
            SetNodoTooltip(nodo)
        Next
    End Sub
    Private Sub SetNodoTooltip(nodo As DevComponents.AdvTree.Node)
        On Error Resume Next

        ' Only leaf nodes are updated; an empty category is also a leaf, but its single cell has
        ' no checkbox.
        If (nodo.Nodes.Count > 0) Then
            For Each n As DevComponents.AdvTree.Node In nodo.Nodes
                SetNodoTooltip(n)
            Next
        Else
            For Each cell As DevComponents.AdvTree.Cell In nodo.Cells
                If (cell.CheckBoxVisible) Then
                    cell.Tooltip = cell.ColumnHeader.Tooltip
                End If
            Next
        End If
    End Sub
#End Region

#Region "METODI PUBBLICI"
    ''' <summary>
    ''' Loads the collections without building the tree; MostraStrutture later reuses them.
    ''' </summary>
    Public Sub CaricaElementi()
        On Error Resume Next
        CaricaStrutture()
    End Sub
    ''' <summary>
    ''' Builds the tree with the listener suspended, then activates it so only later user edits set
    ''' Modificato.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        datalistener.SospendiListener()
        MostraStrutture()
        datalistener.AttivaListener()
    End Sub
    ''' <summary>
    ''' Reapplies the layout that depends on the intervention type, for when it changes after
    ''' loading; ignored before New_Load.
    ''' </summary>
    Public Sub Aggiorna_RispettoIntervento()
        On Error Resume Next
        If (Not CaricatoStrutture) Then Exit Sub
        Call SettaStrutture_RispettoIntervento()
    End Sub
    ''' <summary>
    ''' Checks before saving; certification-only mode requires nothing. With the nearly-zero-energy
    ''' override, plant renovation needs at least one H'T check and AltriInterventi at least one U
    ''' check, thermal bridges excluded; otherwise the user is warned and False is returned. The
    ''' override works on a local copy and leaves prog unchanged.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next
        If (prog.SoloCERTIFICAZIONE) Then Return True

        Dim TipoIntervento As clProgetto.E_INTERVENTI_LEGGE90 = prog.TipoIntervento_Legge90

        If (prog.EdificioEnergiaQuasiZero) Then
            TipoIntervento = clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione
        End If

        If (TipoIntervento = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto) Then
            If (Not ControllaStrutture(False, True)) Then
                MsgBox("Devi mettere la spunta nella colonna H'T per almeno una struttura opaca o un serramento altrimenti l'intervento non può essere calcolato e verificato.", MsgBoxStyle.Exclamation, "Attenzione")
                Return False
            End If
        End If

        If (TipoIntervento = clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi) Then
            If (Not ControllaStrutture(True, False)) Then
                MsgBox("Devi mettere la spunta nella colonna U per almeno una struttura opaca o un serramento altrimenti l'intervento non può essere calcolato e verificato.", MsgBoxStyle.Exclamation, "Attenzione")
                Return False
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Saves the selections, then resets the listener so Modificato stays False until the next
    ''' edit.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        RegistraStrutture()

        datalistener.ResetListener()
    End Sub
#End Region

#Region "EVENTI"
    Private Sub AdvTreeStrutture_AfterCheck(sender As Object, e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles AdvTreeStrutture.AfterCheck
        On Error Resume Next

        ' Keeps the U ante textbox and the insulation combo in step with the U checkbox of the
        ' same row; in certification-only mode the textbox stays disabled.
        If (e.Cell.ColumnHeader Is ColumnHeaderVer_U) Then
            Dim Nodo As DevComponents.AdvTree.Node = e.Cell.Parent
            If (Nodo.Cells(3).HostedControl IsNot Nothing) Then Nodo.Cells(3).HostedControl.Enabled = (e.Cell.Checked AndAlso Not prog.SoloCERTIFICAZIONE)
            If (Nodo.Cells(4).HostedItem IsNot Nothing) Then Nodo.Cells(4).HostedItem.Enabled = e.Cell.Checked
            Nodo = Nothing
        End If
    End Sub

    ''' <summary>
    ''' When a node opens, shows its direct child rows' insulation combos only if the isolation
    ''' column is visible.
    ''' </summary>
    Private Sub AdvTreeStrutture_AfterExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTreeStrutture.AfterExpand
        On Error Resume Next

        AdvTreeStrutture.SuspendLayout()
        For Each nodo As DevComponents.AdvTree.Node In e.Node.Nodes
            ' Folder rows have only their text cell and are skipped.
            If (nodo.Cells.Count = 1) Then Continue For
            If (nodo.Cells(4).HostedItem IsNot Nothing) Then nodo.Cells(4).HostedItem.Visible = ColumnHeaderIsolamento.Visible
        Next

        AdvTreeStrutture.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Hides the insulation combos of the direct child rows when their parent closes; deeper levels
    ''' are not visited.
    ''' </summary>
    Private Sub AdvTreeStrutture_AfterCollapse(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTreeStrutture.AfterCollapse
        On Error Resume Next

        AdvTreeStrutture.SuspendLayout()
        For Each nodo As DevComponents.AdvTree.Node In e.Node.Nodes
            If (nodo.Cells.Count = 1) Then Continue For
            If (nodo.Cells(4).HostedItem IsNot Nothing) Then nodo.Cells(4).HostedItem.Visible = False
        Next

        AdvTreeStrutture.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Raised with the Tag of the clicked button and the structures section of frmErrori.
    ''' </summary>
    Public Event VaiA(ByVal tag As String, ByVal tab As frmErrori.E_ERRORE)
    Private Sub GoToStrutture_Click(sender As Object, e As EventArgs)
        On Error Resume Next

        RaiseEvent VaiA(sender.tag, frmErrori.E_ERRORE.STRUTTURE)
    End Sub
    ''' <summary>
    ''' Each invalidation, wheel movement or scroll makes the tree refresh its items.
    ''' </summary>
    Private Sub AdvTreeStrutture_Invalidated(sender As Object, e As InvalidateEventArgs) Handles AdvTreeStrutture.Invalidated
        AdvTreeStrutture.RefreshItems()
    End Sub
    Private Sub AdvTreeStrutture_MouseWheel(sender As Object, e As MouseEventArgs) Handles AdvTreeStrutture.MouseWheel
        AdvTreeStrutture.RefreshItems()
    End Sub

    Private Sub AdvTreeStrutture_Scroll(sender As Object, e As ScrollEventArgs) Handles AdvTreeStrutture.Scroll
        AdvTreeStrutture.RefreshItems()
    End Sub
#End Region



End Class
End Namespace
