' Builds one structure replacement for a wall, floor, roof, ceiling or window. The user picks an
' existing-state structure and a replacement structure from two combo trees filled from shared
' cached lists. They then choose the dispersion direction, enter areas or window counts per
' orientation, and enter costs, while previews and a running total update. Controlla validates the
' input, then GetSostituzione copies both structures into the report database through
' ImportaStruttura and writes dispersions for the old one through GeneraDispersioni. The cached
' lists, the connection, the dispersion counter and the import dictionary are shared by all
' instances. ApriConnessione and ResetCrono therefore have to run before the first import, and
' RicaricaListaOpache or RicaricaListaSerramenti before New_Load.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Archivi
Imports Termolog.Archivi.Certificazione
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.Elementi
Imports Termolog.Strumenti

Namespace BonusFiscali
''' <summary>
''' Each instance serves a single intervention kind, fixed by the constructor before Init runs. The
''' combo columns, the direction list, the grids and the placeholder image are all set up for that
''' kind, so changing Intervento later would leave them mismatched.
''' </summary>
Friend Class ctrSostituzione
    ''' <summary>
    ''' Raised with no arguments after either combo's selection handler runs. The SDF handler raises
    ''' it even when no node is selected, so listeners should read ID_SDF and ID_Intervento
    ''' themselves.
    ''' </summary>
    Public Event StrutturaSelezionata()

    ''' <summary>
    ''' Shared cache of opaque structures ordered by name. GetListaNodi, TestoSostituzione, the cost
    ''' calculation and the direction alignment read it, and it stays Nothing until
    ''' RicaricaListaOpache runs.
    ''' </summary>
    Public Shared Property ListaOpache As clCollezioneOpache
    ''' <summary>
    ''' The collection is loaded into a local first and assigned afterwards, so the shared property
    ''' only changes once the database read has finished.
    ''' </summary>
    Public Shared Sub RicaricaListaOpache()
        Dim LOpache As New clCollezioneOpache
        LOpache.RetrieveFromDBFast(Programma.Nome_db, clCollezioneOpache.ETIPOSTRUTTURA.OPACHE, clCollezioneOpache.E_ORDINAOPACHE.PerNOME, "", False)
        ListaOpache = LOpache
    End Sub

    ''' <summary>
    ''' Shared cache of windows ordered by ascending description, read the same way as ListaOpache
    ''' and refreshed after the window editor saves or deletes.
    ''' </summary>
    Public Shared Property ListaSerramenti As clCollezioneFinestre
    Public Shared Sub RicaricaListaSerramenti()
        Dim LSerramenti As New clCollezioneFinestre("")
        LSerramenti.RetrieveFromDB(Programma.Nome_db, ClGlobal.prog, clCollezioneFinestre.E_ORDINA.Descrizione_asc, "", False, False)
        ListaSerramenti = LSerramenti
    End Sub

    ''' <summary>
    ''' Progressive number stamped on each dispersion created by GeneraDispersioneOpaca or
    ''' GeneraDispersioneFinestra. It keeps growing across instances and calls until ResetCrono sets
    ''' it back to 1. For example, two wall areas (N, S) get 1 and 2, and a following window gets 3.
    ''' </summary>
    Private Shared Property CronoDispersioni As Integer = 1
    ''' <summary>
    ''' Also creates DizStrutture on first use, which ImportaStruttura reads without a null check.
    ''' This has to run before the first GetSostituzione.
    ''' </summary>
    Public Shared Sub ResetCrono()
        CronoDispersioni = 1
        If DizStrutture Is Nothing Then DizStrutture = New Dictionary(Of Integer, Integer)
        DizStrutture.Clear()
    End Sub
    Private Shared Sub AvanzaCrono()
        CronoDispersioni += 1
    End Sub

    ''' <summary>
    ''' Maps an archive structure id to the number of times it has been imported since the last
    ''' ResetCrono. The first import stores 1, and each later import adds 1 and uses the new count
    ''' as a name suffix.
    ''' </summary>
    Private Shared Property DizStrutture As Dictionary(Of Integer, Integer)

    ''' <summary>
    ''' One shared connection passed to every retrieve and write in this class, so all instances use
    ''' the same open connection between ApriConnessione and ChiudiConnessione.
    ''' </summary>
    Private Shared Property Cnn As Data.SqlServerCe.SqlCeConnection
    Public Shared Sub ApriConnessione()
        'apro la connessione a tutto il database
        'è necessario farlo perchè la creazione del DB usando Program.Nome_db crea una sofware exception su dizionario interno del connettore dopo oltre 100 connessioni
        clHelperDBSqlCE.ApriConnessione(Cnn, ClGlobal.File_DB, True)
    End Sub
    Public Shared Sub ChiudiConnessione()
        clHelperDBSqlCE.ChiudiDB(Cnn)
    End Sub


    'prende l'intervento che verrà effettuato
    Private Property Intervento As ctrInterventi.TipoIntervento = ctrInterventi.TipoIntervento.Parete

    ''' <summary>
    ''' Chooses between the window branch and the opaque branch in nearly every method below.
    ''' </summary>
    Private ReadOnly Property IsFinestra As Boolean
        Get
            Return Intervento = ctrInterventi.TipoIntervento.Finestra
        End Get
    End Property


    ''' <summary>
    ''' Maps the intervention to the opaque type that GetListaNodi uses as a filter. Finestra and
    ''' any other kind fall to Case Else and give 0, and this property is only read in the opaque
    ''' branch.
    ''' </summary>
    Private ReadOnly Property TipoOpaca As Opaca.E_TIPO
        Get
            Select Case Intervento
                Case ctrInterventi.TipoIntervento.Parete
                    Return Opaca.E_TIPO.PARETE
                Case ctrInterventi.TipoIntervento.Pavimento
                    Return Opaca.E_TIPO.PAVIMENTO
                Case ctrInterventi.TipoIntervento.Copertura
                    Return Opaca.E_TIPO.COPERTURA
                Case ctrInterventi.TipoIntervento.Soffitto
                    Return Opaca.E_TIPO.SOFFITTO
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Parsed from the current text of cmbDisperdeVerso on every read, so it follows the combo
    ''' selection directly with no cached copy.
    ''' </summary>
    Private ReadOnly Property Verso As ClGlobal.E_VERSO
        Get
            Return ClGlobal.VERSO_DaStringaAEnum(Me.cmbDisperdeVerso.Text)
        End Get
    End Property

    ''' <summary>
    ''' Floors and ceilings are never treated as external, even when the direction says external, so
    ''' they always use the single area box instead of the orientation grid. Every other kind is
    ''' external exactly when Verso is ESTERNO.
    ''' </summary>
    Private ReadOnly Property Esterno As Boolean
        Get
            Select Case Intervento
                Case ctrInterventi.TipoIntervento.Pavimento,
                     ctrInterventi.TipoIntervento.Soffitto
                    Return False
            End Select
            Return Verso = ClGlobal.E_VERSO.ESTERNO
        End Get
    End Property

    ''' <summary>
    ''' For external structures the result is the sum of the positive numeric cells in grid row 1
    ''' across every column, including the column labelled H, which starts at zero. Otherwise it is
    ''' the single text box value. For example, N = 12, S = 8 and E = "x" give 20.
    ''' </summary>
    Private ReadOnly Property AreaOpache As Double
        Get
            Dim mAreaOpache As Double = 0
            If Esterno Then
                For n As Integer = 1 To gridAreaOpache.ColCount
                    If IsNumeric(gridAreaOpache.Item(1, n).Text) Then
                        If CDbl(gridAreaOpache.Item(1, n).Text) > 0 Then
                            mAreaOpache += CDbl(gridAreaOpache.Item(1, n).Text)
                        End If
                    End If
                Next
            Else
                mAreaOpache = txtAreaOpache.Value
            End If
            Return mAreaOpache
        End Get
    End Property

    ''' <summary>
    ''' Computed like AreaOpache but with whole numbers. CInt rounds any decimal text. For example,
    ''' N = 2, SE = 3 and empty cells elsewhere give 5.
    ''' </summary>
    Private ReadOnly Property NrFinestre As Integer
        Get
            Dim mNrFinestre As Integer = 0
            If Esterno Then
                For n As Integer = 1 To gridNrFinestre.ColCount
                    If IsNumeric(gridNrFinestre.Item(1, n).Text) Then
                        If CInt(gridNrFinestre.Item(1, n).Text) > 0 Then
                            mNrFinestre += CInt(gridNrFinestre.Item(1, n).Text)
                        End If
                    End If
                Next
            Else
                mNrFinestre = txtNrFinestre.Value
            End If
            Return mNrFinestre
        End Get
    End Property


    ''' <summary>
    ''' Placeholder picture shown in the SDF preview area before any structure is chosen. Unknown
    ''' kinds fall back to the wall image.
    ''' </summary>
    Private ReadOnly Property PicAnteprima As Image
        Get
            Select Case Intervento
                Case ctrInterventi.TipoIntervento.Parete
                    Return Archivi.My.Resources.bonx_inserisci_parete
                Case ctrInterventi.TipoIntervento.Pavimento
                    Return Archivi.My.Resources.bonx_inserisci_pavimento
                Case ctrInterventi.TipoIntervento.Copertura
                    Return Archivi.My.Resources.bonx_inserisci_copertura
                Case ctrInterventi.TipoIntervento.Soffitto
                    Return Archivi.My.Resources.bonx_inserisci_soffitto
                Case ctrInterventi.TipoIntervento.Finestra
                    Return Archivi.My.Resources.bonx_inserisci_finestra
                Case Else
                    Return Archivi.My.Resources.bonx_inserisci_parete
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Ids of structures used as templates when a new window is created in ModificaStruttura. Any
    ''' nonzero value counts as True there, and the opaque branch does not read them.
    ''' </summary>
    Public Property IdPrecedenteSDF As Integer
    Public Property IdPrecedenteIntervento As Integer

    ''' <summary>
    ''' The node Tag holds the structure id set in GetListaNodi, converted implicitly to Integer
    ''' here. The result is 0 when nothing is selected, and Controlla rejects that case.
    ''' </summary>
    Public ReadOnly Property ID_SDF As Integer
        Get
            If cmbStrutturaSDF.SelectedNode Is Nothing Then Return 0
            Return cmbStrutturaSDF.SelectedNode.Tag
        End Get
    End Property
    Public ReadOnly Property ID_Intervento As Integer
        Get
            If cmbStrutturaIntervento.SelectedNode Is Nothing Then Return 0
            Return cmbStrutturaIntervento.SelectedNode.Tag
        End Get
    End Property

    ''' <summary>
    ''' Node text, which GetListaNodi fills with the structure name. Empty when nothing is selected.
    ''' </summary>
    Public ReadOnly Property Nome_SDF As String
        Get
            If cmbStrutturaSDF.SelectedNode Is Nothing Then Return String.Empty
            Return cmbStrutturaSDF.SelectedNode.Text
        End Get
    End Property
    Public ReadOnly Property Nome_Intervento As String
        Get
            If cmbStrutturaIntervento.SelectedNode Is Nothing Then Return String.Empty
            Return cmbStrutturaIntervento.SelectedNode.Text
        End Get
    End Property

    ''' <summary>
    ''' The returned text is built from the node captions through Nome_SDF and Nome_Intervento, for
    ''' example "Muro A -&gt; Muro B". An unselected side leaves its name empty.
    ''' </summary>
    Public ReadOnly Property TestoSostituzione As String
        Get
            Dim NomeSDF, NomeIntervento As String
            If cmbStrutturaSDF.SelectedNode IsNot Nothing Then
                If IsFinestra Then
                    Dim fin As Finestra = ListaSerramenti.Find(ID_SDF)
                    If fin IsNot Nothing Then NomeSDF = fin.Nome
                Else
                    Dim opa As Opaca = ListaOpache.Find(ID_SDF)
                    If opa IsNot Nothing Then NomeSDF = opa.Nome
                End If
            End If
            If cmbStrutturaIntervento.SelectedNode IsNot Nothing Then
                If IsFinestra Then
                    Dim fin As Finestra = ListaSerramenti.Find(ID_Intervento)
                    If fin IsNot Nothing Then NomeIntervento = fin.Nome
                Else
                    Dim opa As Opaca = ListaOpache.Find(ID_Intervento)
                    If opa IsNot Nothing Then NomeIntervento = opa.Nome
                End If
            End If
            Return $"{Nome_SDF} -> {Nome_Intervento}"
        End Get
    End Property


    ''' <summary>
    ''' Fills both combos from the shared lists. Errors are swallowed, so it has to run after the
    ''' lists have been loaded for the combos to show anything.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        MostraStrutture()
    End Sub


    ''' <summary>
    ''' The intervention kind has to be stored before Init, because Init reads it to build the
    ''' columns, the direction list, the grids and the placeholder image.
    ''' </summary>
    Public Sub New(interventoScelto As ctrInterventi.TipoIntervento)
        'Avviene lo stretto indispensabile affinchè l'oggetto sia utilizzabile.
        InitializeComponent()

        Me.Intervento = interventoScelto
        Init()
    End Sub


    ''' <summary>
    ''' Checks run in order: both structures selected, then different ids, then a positive window
    ''' count or area. The first failure shows its message and returns False. For example, an
    ''' external wall whose grid is all zeros gives AreaOpache = 0 and is rejected.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next
        If cmbStrutturaSDF.SelectedNode Is Nothing OrElse cmbStrutturaIntervento.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_struttura_dall_e, MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Return False
        End If
        ' Ids are compared, so the same archive structure cannot be both the old and the new side
        ' of a replacement.
        If ID_SDF = ID_Intervento Then
            MsgBox("La struttura in sostituzione è uguale a quella dello stato di fatto. Selezionane una diversa.", MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Return False
        End If
        If IsFinestra Then
            Dim check As Boolean = NrFinestre > 0
            If Not check Then
                MsgBox(My.Resources.Almeno_un_serramento_o_una_por, MsgBoxStyle.Information, My.Resources.Attenzione)
                Return False
            End If
        Else
            Dim check As Boolean = AreaOpache > 0
            If Not check Then
                MsgBox("Non hai inserito la dimensione della struttura", MsgBoxStyle.Information, My.Resources.Attenzione)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Maps the intervention kind, imports the old structure and then the new one, copies the three
    ''' cost fields, and generates dispersions from the imported old copy. It returns Nothing when
    ''' either import yields an id of 0 or less. Under On Error Resume Next, a failing statement is
    ''' skipped and the rest still runs.
    ''' </summary>
    Public Function GetSostituzione() As Sostituzione
        On Error Resume Next
        Dim sost As New Sostituzione
        With sost
            .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
            Select Case Intervento
                Case ctrInterventi.TipoIntervento.Parete
                    .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                Case ctrInterventi.TipoIntervento.Pavimento
                    .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                Case ctrInterventi.TipoIntervento.Copertura
                    .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                Case ctrInterventi.TipoIntervento.Soffitto
                    .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                Case ctrInterventi.TipoIntervento.Finestra
                    .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
            End Select


            ' IdPrima and IdDopo receive the ids of the copies written to the report database, not
            ' the archive ids shown in the combos.
            .IdPrima = ImportaStruttura(ID_SDF, True)
            .DescPrima = Nome_SDF
            .IdDopo = ImportaStruttura(ID_Intervento, False)
            .DescDopo = Nome_Intervento
            ' ImportaStruttura returns 0 when the copy produced no id, which ends the method here
            ' with no dispersions generated.
            If .IdPrima <= 0 OrElse .IdDopo <= 0 Then Return Nothing
            .CostoIntervento.CostoUnitario = txtCosto.Value
            .CostoIntervento.CostoAggiuntivo = txtCostoFisso.Value
            ' The per-window cost is stored only for windows. Opaque structures keep only the unit
            ' cost and the fixed cost.
            If IsFinestra Then
                .CostoIntervento.CostoElemento = txtCostoFinestre.Value
            End If
            ' Dispersions are created only for the old-state copy, using the imported id so they
            ' point at the record in the report database.
            GeneraDispersioni(.IdPrima)
        End With
        Return sost
    End Function

    ''' <summary>
    ''' Copies an archive structure into the report database under the existing-state path or the
    ''' comparison path, and returns the new id. The first import of an id uses
    ''' CopiaDaArchivioARelazione_Tabella_STRUTTURE. A repeated import reloads the record, clears
    ''' its Id, gives it a fresh GUID and a numbered name, and writes it again, so both copies
    ''' coexist.
    ''' </summary>
    Private Function ImportaStruttura(id As Integer, sdf As Boolean) As Integer
        Dim IdNew As Integer
        'qui prendo la struttura se scelta dall'utente e la porto in Relazione con il nome della struttura più il progressivo crono
        Dim NomeTipo As String = String.Empty
        Select Case Intervento
            Case ctrInterventi.TipoIntervento.Parete, ctrInterventi.TipoIntervento.Pavimento,
                 ctrInterventi.TipoIntervento.Copertura, ctrInterventi.TipoIntervento.Soffitto
                NomeTipo = "struttura"
            Case ctrInterventi.TipoIntervento.Finestra
                NomeTipo = "finestre"
        End Select

        Dim PercorsoNew As String
        ' IIf evaluates both arguments, so Get_PercorsoStruttureConfronta is called even when sdf
        ' is True.
        PercorsoNew = IIf(sdf, "Stato di fatto", Programma.Get_PercorsoStruttureConfronta)

        'Creo un dizionario delle strutture inserite, se l'utente inserisce DUE volte la stessa struttura se lo terrà veramente in considerazione, se no puà usare un nome come ad esempio bagno sinistro e bagno destro
        If DizStrutture.ContainsKey(id) Then
            'Esiste già
            DizStrutture.Item(id) += 1
            ' Repeated import: the record with this id is read from ClGlobal.File_DB, and the id
            ' obtained after writeOnDB is returned.
            If IsFinestra Then
                Dim fin As New Finestra(ClGlobal.File_DB, ClGlobal.prog, ClGlobal.folderTemp)
                fin.RetrieveFromId(ClGlobal.File_DB, id, Cnn)
                fin.Id = 0
                fin.GUID = Guid.NewGuid.ToString
                ' The suffix is the updated count. For example, a second import of "Muro esterno"
                ' is written as "Muro esterno (2)".
                fin.Nome = String.Format(fin.Nome & " ({0})", DizStrutture(id))
                fin.Percorso = PercorsoNew

                fin.DisperdeVerso = cmbDisperdeVerso.Text
                fin.writeOnDB(ClGlobal.File_DB, False, False, False, Cnn)
                IdNew = fin.Id
            Else
                Dim opa As New Opaca
                opa.RetrieveFromId(ClGlobal.File_DB, id, False, Cnn)
                opa.Id = 0
                opa.GUID = Guid.NewGuid.ToString
                opa.Nome = String.Format(opa.Nome & " ({0})", DizStrutture(id))
                opa.Percorso = PercorsoNew

                opa.DisperdeVerso = cmbDisperdeVerso.Text
                ' In this branch the ground index is set whatever the direction. The first-import
                ' branch sets it only when the direction is TERRENO.
                opa.indexACvsTerreno = GetIndexTerreno()
                opa.ResettaAdduttanze(Nothing)
                ' U is recomputed after the ground index and the surface resistances change, so
                ' the stored value matches the new settings.
                opa.CalcolaU()
                opa.writeOnDB(ClGlobal.File_DB, True, False, False, Cnn)
                IdNew = opa.Id
            End If
        Else
            ' IdNew is read afterwards as the id of the copy. If it stays 0, the opaque
            ' post-processing below is skipped and 0 is returned.
            ClGlobal.CopiaDaArchivioARelazione_Tabella_STRUTTURE(ClGlobal.folderTemp, NomeTipo, id, Programma.Nome_db, True, IdNew, PercorsoNew, cmbDisperdeVerso.Text, Cnn)
            ' Opaque copies are reopened so the ground index, the surface resistances and U
            ' reflect the chosen direction before being written back. Windows are left as copied.
            If IdNew > 0 AndAlso Not IsFinestra Then
                Dim opa As New Opaca
                opa.RetrieveFromId(ClGlobal.File_DB, IdNew, False, Cnn)
                If Verso = ClGlobal.E_VERSO.TERRENO Then
                    opa.indexACvsTerreno = GetIndexTerreno()
                End If
                opa.ResettaAdduttanze(Cnn)
                opa.CalcolaU()
                opa.writeOnDB(ClGlobal.File_DB, True, False, False, Cnn)
            End If
            ' The id is recorded even when the copy returned 0, so the next import of the same id
            ' takes the repeated-import branch.
            DizStrutture.Add(id, 1)
        End If

        Return IdNew
    End Function
    ''' <summary>
    ''' Walls give 1, and roofs, ceilings and any other kind give 0. For a floor, the first
    ''' cmbConfinante entry, which is the first option MostraAmbientiConfinanti adds for floors on
    ''' ground, gives 0, and any other selection gives 2.
    ''' </summary>
    Private Function GetIndexTerreno() As Integer
        On Error Resume Next
        Select Case Intervento
            Case ctrInterventi.TipoIntervento.Parete
                Return 1
            Case ctrInterventi.TipoIntervento.Pavimento
                Return IIf(cmbConfinante.SelectedIndex = 0, 0, 2)
            Case ctrInterventi.TipoIntervento.Copertura, ctrInterventi.TipoIntervento.Soffitto
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Loads the imported old structure by id and builds dispersions in a temporary collection: one
    ''' per positive grid cell for external surfaces, otherwise one for the whole entry. Each is
    ''' then written with the shared connection. For windows, directions other than ESTERNO and
    ''' ZONA_NON_RISCALDATA_o_SERRA_SOLARE produce no dispersion.
    ''' </summary>
    Private Sub GeneraDispersioni(id As Integer)
        On Error Resume Next
        Dim temp As New clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)

        'Ci sono i dati della struttura originale
        If IsFinestra Then
            Dim FinOld As New Finestra(ClGlobal.File_DB, ClGlobal.prog, ClGlobal.folderTemp)
            FinOld.RetrieveFromId(ClGlobal.File_DB, id, Cnn)

            Select Case Verso
                Case ClGlobal.E_VERSO.ESTERNO
                    'leggo tutti i serramenti inseriti
                    For n As Integer = 1 To gridNrFinestre.ColCount
                        If IsNumeric(gridNrFinestre.Item(1, n).Text) Then
                            If CType(gridNrFinestre.Item(1, n).Text, Integer) > 0 Then
                                ' The column header (N, NE, ...) becomes the orientation and row 1
                                ' gives the count. For example, N = 2 and SE = 1 produce two
                                ' dispersions, and the N one has its area doubled in
                                ' GeneraDispersioneFinestra.
                                temp.Add(GeneraDispersioneFinestra(FinOld, Me.cmbDisperdeVerso.Text, gridNrFinestre.Item(0, n).Text, CType(gridNrFinestre.Item(1, n).Text, Integer)))
                            End If
                        End If
                    Next
                Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                    'ho solo 1 serramento
                    temp.Add(GeneraDispersioneFinestra(FinOld, Me.cmbConfinante.Text, "-", Me.txtNrFinestre.Value))
            End Select
            FinOld = Nothing
        Else
            Dim OpaOld As New Opaca
            OpaOld.RetrieveFromId(ClGlobal.File_DB, id, False, Cnn)

            Select Case Verso
                Case ClGlobal.E_VERSO.ESTERNO
                    ' Esterno is False for floors and ceilings, so they take the single-area
                    ' branch even when the direction is external.
                    If Esterno Then
                        'leggo tutta la dimensione che mi hanno inserito
                        For n As Integer = 1 To gridAreaOpache.ColCount
                            If IsNumeric(gridAreaOpache.Item(1, n).Text) Then
                                If CDbl(gridAreaOpache.Item(1, n).Text) > 0 Then
                                    temp.Add(GeneraDispersioneOpaca(OpaOld, Me.cmbDisperdeVerso.Text, gridAreaOpache.Item(0, n).Text, CDbl(gridAreaOpache.Item(1, n).Text)))
                                End If
                            End If
                        Next
                    Else
                        'mi hanno inserito solo l'area di 1 struttura
                        temp.Add(GeneraDispersioneOpaca(OpaOld, Me.cmbDisperdeVerso.Text, "-", Me.txtAreaOpache.Value))
                    End If
                ' Ground and unheated-zone directions use one dispersion built from the area text
                ' box and the direction text.
                Case ClGlobal.E_VERSO.TERRENO, ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                    'mi hanno inserito solo l'area di 1 struttura
                    temp.Add(GeneraDispersioneOpaca(OpaOld, Me.cmbDisperdeVerso.Text, "-", Me.txtAreaOpache.Value))
                ' Only DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO reaches this branch, because Select
                ' Case stops at the first matching case. Its direction text is the cmbConfinante
                ' selection, filled with type-2 zones while its panel stays hidden.
                Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                    'mi hanno inserito solo l'area di 1 struttura
                    temp.Add(GeneraDispersioneOpaca(OpaOld, Me.cmbConfinante.Text, "-", Me.txtAreaOpache.Value))
            End Select
            OpaOld = Nothing
        End If

        ' InterEsterno is True only when the direction's enum value equals 4. It is passed to
        ' WriteOnDB, and when it is False each dispersion is first tied to the GUID of the
        ' building's first property unit.
        Dim InterEsterno As Boolean = (Verso = 4)
        For Each disp In temp
            If Not InterEsterno Then disp.GUIDUIEI = Archivi.ClGlobal.edificio.UnitàImmobiliari(0).GUID
            disp.WriteOnDB(Cnn, InterEsterno)
        Next
    End Sub
    ''' <summary>
    ''' Creates the dispersion in the first room of the first zone (index 1 in both), using the
    ''' given area and orientation and the current counter. It then overrides the direction text and
    ''' advances the counter, so a counter of 3 becomes 4.
    ''' </summary>
    Private Function GeneraDispersioneOpaca(opa As Opaca, versoDisp As String, direzione As String, area As Double) As clDispersione_11300
        On Error Resume Next
        Dim Dispersione As clDispersione_11300
        Dispersione = clDispersione_11300.Crea(ClGlobal.prog.IstanzaProprieta.gb_Zone(1).id, ClGlobal.prog.IstanzaProprieta.gb_Zone(1).idLocale(1), opa, area, direzione, False, CronoDispersioni)
        Dispersione.Verso = versoDisp
        AvanzaCrono()
        Return Dispersione
    End Function

    ''' <summary>
    ''' The single-window area is height × width of the first geometry divided by 10000. For
    ''' example, 120 and 150 give 1.8. With n = 3, NElementi becomes 3 and AreaLorda 5.4. When n is
    ''' 1 or less, AreaLorda is left as Crea set it.
    ''' </summary>
    Private Function GeneraDispersioneFinestra(fine As Finestra, versoDisp As String, direzione As String, n As Integer) As clDispersione_11300
        On Error Resume Next
        Dim Dispersione As clDispersione_11300
        Dim area As Double = fine.primoGeometria.Altezza * fine.primoGeometria.Larghezza / 10000
        Dispersione = clDispersione_11300.Crea(ClGlobal.prog.IstanzaProprieta.gb_Zone(1).id, ClGlobal.prog.IstanzaProprieta.gb_Zone(1).idLocale(1), fine, area, direzione, False, CronoDispersioni)
        Dispersione.Verso = versoDisp
        Dispersione.NElementi = n
        If n > 1 Then Dispersione.AreaLorda *= n
        AvanzaCrono()
        Return Dispersione
    End Function


    ''' <summary>
    ''' Starts two tasks that build hidden preview controls, to be collected with Result on the
    ''' first preview. It then sets up both combos, hides the geometry, cost, direction and detail
    ''' controls until a structure is chosen, fills the direction list for this kind, and prepares
    ''' the numeric boxes and grids.
    ''' </summary>
    Private Sub Init()
        On Error Resume Next
        ' Each side gets its own preview control. AnteprimaStruttura waits on Result the first
        ' time that side is previewed.
        TaskPreviewSDF = New Task(Of ctrPreviewStruttura)(Function()
                                                              Return InitControlloPreview()
                                                          End Function)
        TaskPreviewSDF.Start()

        TaskPreviewIntervento = New Task(Of ctrPreviewStruttura)(Function()
                                                                     Return InitControlloPreview()
                                                                 End Function)
        TaskPreviewIntervento.Start()

        Me.cmbStrutturaSDF.WatermarkText = "Seleziona o crea la struttura su cui intervenire"
        Me.cmbStrutturaSDF.ButtonCustom.Image = Archivi.My.Resources.modifica_16
        Me.cmbStrutturaSDF.ButtonCustom2.Image = Archivi.My.Resources.nuovo_
        Me.cmbStrutturaSDF.ButtonCustom.Visible = True
        Me.cmbStrutturaSDF.ButtonCustom.Tooltip = My.Resources.Modifica_la_struttura_selezion
        Me.cmbStrutturaSDF.ButtonCustom2.Image = Archivi.My.Resources.nuovo_
        Me.cmbStrutturaSDF.ButtonCustom2.Visible = True
        Me.cmbStrutturaSDF.ButtonCustom2.Tooltip = Archivi.My.Resources.Crea_un_nuovo_elemento
        ' Both combos share the same colouring and the same columns, because they list the same
        ' structures.
        Archivi.helper.advTree_SistemaColori(Me.cmbStrutturaSDF.AdvTree, False, False, 3)
        SetColonne(Me.cmbStrutturaSDF)

        Me.cmbStrutturaIntervento.WatermarkText = "Seleziona o crea la struttura da mettere in sostituzione"
        Me.cmbStrutturaIntervento.ButtonCustom.Image = Archivi.My.Resources.modifica_16
        Me.cmbStrutturaIntervento.ButtonCustom2.Image = Archivi.My.Resources.nuovo_
        Me.cmbStrutturaIntervento.ButtonCustom.Visible = True
        Me.cmbStrutturaIntervento.ButtonCustom.Tooltip = My.Resources.Modifica_la_struttura_selezion
        Me.cmbStrutturaIntervento.ButtonCustom2.Image = Archivi.My.Resources.nuovo_
        Me.cmbStrutturaIntervento.ButtonCustom2.Visible = True
        Me.cmbStrutturaIntervento.ButtonCustom2.Tooltip = Archivi.My.Resources.Crea_un_nuovo_elemento
        Archivi.helper.advTree_SistemaColori(Me.cmbStrutturaIntervento.AdvTree, False, False, 3)
        SetColonne(Me.cmbStrutturaIntervento)

        Me.pctAnteprimaStrutturaSDF.Cursor = Cursors.Hand

        ' The placeholder picture stays until the first SDF preview hides it. Clicking it acts
        ' like the SDF "new" button.
        Me.pctAnteprimaStrutturaSDF.Image = PicAnteprima
        Me.pctAnteprimaStrutturaSDF.SizeMode = PictureBoxSizeMode.Zoom
        Me.pctAnteprimaStrutturaSDF.BackColor = Color.Transparent
        Me.ToolTip1.SetToolTip(pctAnteprimaStrutturaSDF, Archivi.My.Resources.Crea_un_nuovo_elemento)


        ' The geometry and cost panels stay hidden until AnteprimaStruttura runs for the first
        ' time.
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelGeometria, False, False, True)
        Me.ExpandablePanelGeometria.Visible = False
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelCosti, False, False, True)
        Me.ExpandablePanelCosti.Visible = False

        ' The direction list comes from RiempiComboConVerso, with arguments that differ for each
        ' intervention kind.
        Select Case Intervento
            Case ctrInterventi.TipoIntervento.Parete
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, 1, 0, 0, False, True)
            Case ctrInterventi.TipoIntervento.Pavimento
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, 1, 3, 0, False, True)
            Case ctrInterventi.TipoIntervento.Copertura
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, 1, 2, 0, False, True)
            Case ctrInterventi.TipoIntervento.Soffitto
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, 1, 6, 0, False, True)
            Case ctrInterventi.TipoIntervento.Finestra
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, 2, 0, 0, False, True)
        End Select
        ' Hidden until an SDF structure is selected. Showing it raises VisibleChanged, which
        ' builds the neighbouring-space and detail panels.
        Me.lblDisperdeVerso.Visible = False
        Me.cmbDisperdeVerso.Visible = False

        ' Each numeric box is given its own limits and decimals. The per-window cost box and its
        ' labels stay hidden until MostraDettagliDispersioni shows them for windows.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtNrFinestre, 10000, 0, 0)
        Me.InitGrigliaFinestre()
        Me.PanelFinestre.Visible = False
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtAreaOpache, 1000000, Formattazione.DecimaliArea, 0)
        Me.InitGrigliaOpache()
        Me.PanelOpache.Visible = False
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtCosto, 1000000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtCostoFisso, 1000000000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtCostoFinestre, 1000000, 2, 0)
        Me.lblCostoFinestre.Visible = False
        Me.txtCostoFinestre.Visible = False
        Me.lblUMCostoFinestre.Visible = False
    End Sub

    ''' <summary>
    ''' Columns are name, U and then area for windows or thickness for opaque structures, in the
    ''' same order as the cells GetListaNodi adds. The name column stretches, and
    ''' SelectedDisplayMember "Text" makes the closed combo show the node text.
    ''' </summary>
    Private Sub SetColonne(ByRef dove As DevComponents.DotNetBar.Controls.ComboTree)
        On Error Resume Next
        dove.AdvTree.Columns.Clear()
        If IsFinestra Then
            dove.AdvTree.Columns.Add(New DevComponents.AdvTree.ColumnHeader(My.Resources.Serramento))
            dove.AdvTree.Columns.Add(New DevComponents.AdvTree.ColumnHeader("U [W/m²K]"))
            dove.AdvTree.Columns.Add(New DevComponents.AdvTree.ColumnHeader("A [m²]"))
        Else
            dove.AdvTree.Columns.Add(New DevComponents.AdvTree.ColumnHeader(My.Resources.Struttura))
            dove.AdvTree.Columns.Add(New DevComponents.AdvTree.ColumnHeader("U [W/m²K]"))
            dove.AdvTree.Columns.Add(New DevComponents.AdvTree.ColumnHeader("S [mm]"))
        End If
        dove.Columns(1).Width.Absolute = 70
        dove.Columns(2).Width.Absolute = 55

        dove.Columns(0).StretchToFill = True

        dove.Columns(0).DataFieldName = "Text"
        dove.SelectedDisplayMember = "Text"
    End Sub

    ''' <summary>
    ''' Row 0 holds eight orientation headers in columns 1 to 8, and row 1 holds a counter per
    ''' orientation. Each data cell is a numeric up-down from 0 to 10 in steps of 1 with wrapping,
    ''' so stepping above 10 returns to 0. Column widths are fitted to the row labels.
    ''' </summary>
    Private Sub InitGrigliaFinestre()
        On Error Resume Next
        Griglia.initGriglia(gridNrFinestre, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(224, 224, 224)))

        Griglia.PulisciGriglia(gridNrFinestre)
        gridNrFinestre.AllowSelection = GridSelectionFlags.Cell
        gridNrFinestre.ListBoxSelectionMode = 0
        gridNrFinestre.Item(0, 1).Text = "N"
        gridNrFinestre.Item(0, 2).Text = "NE"
        gridNrFinestre.Item(0, 3).Text = "E"
        gridNrFinestre.Item(0, 4).Text = "SE"
        gridNrFinestre.Item(0, 5).Text = "S"
        gridNrFinestre.Item(0, 6).Text = "SO"
        gridNrFinestre.Item(0, 7).Text = "O"
        gridNrFinestre.Item(0, 8).Text = "NO"

        gridNrFinestre.Item(1, 0).Text = My.Resources.n_finestre
        gridNrFinestre.RowStyles(0).CellTipText = My.Resources.Direzioni_geografiche
        gridNrFinestre.RowStyles(1).CellTipText = My.Resources.Numero_di_finestre_presenti
        Dim rPen As New GridBorder(GridBorderStyle.Solid, Color.Silver)
        gridNrFinestre.Item(0, 0).Borders.Left = rPen
        gridNrFinestre.Item(1, 0).Borders.Left = rPen
        gridNrFinestre.VScrollBehavior = GridScrollbarMode.Disabled
        gridNrFinestre.VScroll = False

        Dim style As New GridStyleInfo()
        style.CellType = GridCellTypeName.NumericUpDown
        style.HorizontalAlignment = GridHorizontalAlignment.Right
        Dim numInfo As New GridNumericUpDownCellInfo()
        numInfo.StartValue = 0
        numInfo.Maximum = 10
        numInfo.Minimum = 0
        numInfo.Step = 1
        numInfo.WrapValue = True
        style.NumericUpDown = numInfo
        For n As Integer = 1 To gridNrFinestre.ColCount
            gridNrFinestre.Item(1, n) = style
            gridNrFinestre.Item(1, n).CellValue = 0
        Next
        gridNrFinestre.ColWidths.ResizeToFit(GridRangeInfo.Col(0))
    End Sub

    ''' <summary>
    ''' Same layout as the window grid, plus a ninth column labelled H that is shown only for roofs.
    ''' The area cells start as zero text written with the program's decimal separator, so
    ''' AreaOpache parses them as 0 until the user edits them.
    ''' </summary>
    Private Sub InitGrigliaOpache()
        On Error Resume Next
        Griglia.initGriglia(gridAreaOpache, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(224, 224, 224)))

        Griglia.PulisciGriglia(gridAreaOpache)
        gridAreaOpache.AllowSelection = GridSelectionFlags.Cell
        gridAreaOpache.ListBoxSelectionMode = 0
        gridAreaOpache.Item(0, 1).Text = "N"
        gridAreaOpache.Item(0, 2).Text = "NE"
        gridAreaOpache.Item(0, 3).Text = "E"
        gridAreaOpache.Item(0, 4).Text = "SE"
        gridAreaOpache.Item(0, 5).Text = "S"
        gridAreaOpache.Item(0, 6).Text = "SO"
        gridAreaOpache.Item(0, 7).Text = "O"
        gridAreaOpache.Item(0, 8).Text = "NO"
        gridAreaOpache.Item(0, 9).Text = "H"
        ' Hidden unless the intervention is Copertura. AreaOpache and GeneraDispersioni still loop
        ' over it, and its zero value adds nothing.
        gridAreaOpache.HideCols(9) = Not Intervento = ctrInterventi.TipoIntervento.Copertura

        gridAreaOpache.Item(1, 0).Text = My.Resources.Area_m
        gridAreaOpache.RowStyles(0).CellTipText = My.Resources.Direzioni_geografiche
        gridAreaOpache.RowStyles(1).CellTipText = My.Resources.Area_delle_strutture_al_netto_
        Dim rPen As New GridBorder(GridBorderStyle.Solid, Color.Silver)
        gridAreaOpache.Item(0, 0).Borders.Left = rPen
        gridAreaOpache.Item(1, 0).Borders.Left = rPen
        gridAreaOpache.VScrollBehavior = GridScrollbarMode.Disabled
        gridAreaOpache.VScroll = False

        For n As Integer = 1 To gridAreaOpache.ColCount
            gridAreaOpache.Item(1, n).Text = $"0{Programma.Sep_Dec}00"
            gridAreaOpache.Item(1, n).HorizontalAlignment = GridHorizontalAlignment.Right
        Next
        gridAreaOpache.ColWidths.ResizeToFit(GridRangeInfo.Col(0))

    End Sub
    ''' <summary>
    ''' The intervention combo is filled first, so its nodes already exist when the SDF selection
    ''' handler indexes into them.
    ''' </summary>
    Private Sub MostraStrutture()
        On Error Resume Next
        MostraStrutture(cmbStrutturaIntervento)
        MostraStrutture(cmbStrutturaSDF)
    End Sub
    ''' <summary>
    ''' Clears and refills the combo from GetListaNodi, then reselects the node whose Tag equals id.
    ''' If no id is given, the current selection is kept and AllineaVerso is switched off, so
    ''' reselecting does not overwrite the direction the user chose. If the id is not found, nothing
    ''' is selected.
    ''' </summary>
    Private Sub MostraStrutture(ByRef dove As DevComponents.DotNetBar.Controls.ComboTree, Optional id As Integer = 0)
        On Error Resume Next
        'id è la struttura che voglio selezionare dopo questa funzione, se riesco.
        If dove.SelectedNode IsNot Nothing AndAlso id = 0 Then
            id = dove.SelectedNode.Tag
            AllineaVerso = False
        End If

        dove.AdvTree.BeginUpdate()
        dove.AdvTree.CellHorizontalSpacing = 1
        dove.Nodes.Clear()
        Dim Ris As List(Of DevComponents.AdvTree.Node) = GetListaNodi()
        dove.Nodes.AddRange(Ris.ToArray)
        dove.DropDownHeight = 300

        Dim ok As Boolean
        If id > 0 Then
            For n As Integer = 0 To dove.Nodes.Count - 1
                If dove.Nodes(n).Tag = id Then
                    dove.SelectedNode = dove.Nodes(n)
                    ok = True
                    Exit For
                End If
            Next
        End If

        dove.AdvTree.EndUpdate()
        ' AllineaVerso is restored only after DoEvents, so handlers run by the reselection or by
        ' pending messages still see it False.
        Application.DoEvents()

        AllineaVerso = True
    End Sub

    ''' <summary>
    ''' For windows every cached window becomes a node. For opaque structures only those whose type
    ''' equals TipoOpaca are included. Each node carries its name, a star icon for favourites,
    ''' right-aligned cells for U and for area or thickness, and the id in Tag, which ID_SDF and
    ''' ID_Intervento read back.
    ''' </summary>
    Private Function GetListaNodi() As List(Of DevComponents.AdvTree.Node)
        On Error Resume Next
        Dim Ris As New List(Of DevComponents.AdvTree.Node)

        Dim styleV As New DevComponents.DotNetBar.ElementStyle
        styleV.TextAlignment = eStyleTextAlignment.Far


        If IsFinestra Then
            For n As Integer = 0 To ListaSerramenti.Count - 1
                Dim fin As Finestra = ListaSerramenti.Item(n)
                Dim nodoFin As New DevComponents.AdvTree.Node()

                nodoFin.Text = fin.Nome
                nodoFin.Tooltip = nodoFin.Text
                ' IIf evaluates both resource images before choosing one.
                nodoFin.Image = IIf(fin.Preferito, Archivi.My.Resources.FavoriteStar_16x16, Archivi.My.Resources.generica_TV)

                Dim cc As New DevComponents.AdvTree.Cell(fin.U.ToString(Formattazione.FormatU))
                cc.StyleNormal = styleV
                nodoFin.Cells.Add(cc)

                cc = New DevComponents.AdvTree.Cell(fin.AW1.ToString(Formattazione.FormatArea))
                cc.StyleNormal = styleV
                nodoFin.Cells.Add(cc)

                nodoFin.Tag = fin.Id

                Ris.Add(nodoFin)
                fin = Nothing
            Next
        Else
            Dim t As Opaca.E_TIPO = TipoOpaca

            For n As Integer = 0 To ListaOpache.Count - 1
                Dim opa As Opaca = ListaOpache.Item(n)
                If opa.TipoOpaca = t Then
                    Dim nodoOpa As New DevComponents.AdvTree.Node()

                    nodoOpa.Text = opa.Nome
                    nodoOpa.Tooltip = nodoOpa.Text
                    nodoOpa.Image = IIf(opa.Preferito, Archivi.My.Resources.FavoriteStar_16x16, Archivi.My.Resources.generica_TV)

                    Dim cc As New DevComponents.AdvTree.Cell(opa.U.ToString(Formattazione.FormatU))
                    cc.StyleNormal = styleV
                    nodoOpa.Cells.Add(cc)

                    cc = New DevComponents.AdvTree.Cell(opa.Spessore.ToString(Formattazione.FormatSpessori))
                    cc.StyleNormal = styleV
                    nodoOpa.Cells.Add(cc)

                    nodoOpa.Tag = opa.Id

                    Ris.Add(nodoOpa)
                    opa = Nothing
                End If
            Next
        End If
        Return Ris
    End Function

    ''' <summary>
    ''' An id of 0 makes ModificaStruttura open the editor for a new structure.
    ''' </summary>
    Private Function NuovaStruttura(sdf As Boolean) As Integer
        Return ModificaStruttura(0, False, sdf)
    End Function

    ''' <summary>
    ''' Opens the window or opaque editor modally. It returns the editor's structure id when
    ''' something was saved or deleted, reloading the matching shared list first so the following
    ''' refill shows it, and -1 otherwise. duplica is passed as DevoMigliorare to the editor.
    ''' </summary>
    Private Function ModificaStruttura(id As Integer, duplica As Boolean, sdf As Boolean) As Integer
        On Error Resume Next
        Dim idNew As Integer = -1
        If IsFinestra Then
            Using frm As New frm_FinestraNew(True, id, ClGlobal.edificio, ClGlobal.prog, Me.ParentForm, False,
                                        ClGlobal.folderTemp, Nothing)
                frm.ModalitàVeloce = True
                frm.DevoMigliorare = duplica
                If id = 0 Then
                    Dim f As New Finestra(Programma.Nome_db, ClGlobal.prog, ClGlobal.folderTemp)
                    If sdf Then
                        ' The Integer is converted to Boolean, so any nonzero previous id makes
                        ' the new window start from that window as a template.
                        If IdPrecedenteSDF Then
                            f.RetrieveFromId(Programma.Nome_db, IdPrecedenteSDF, Cnn)
                            frm.NuovaDaTemplate(f, Programma.Nome_db)
                        End If
                    Else
                        If IdPrecedenteIntervento Then
                            f.RetrieveFromId(Programma.Nome_db, IdPrecedenteIntervento, Cnn)
                            frm.NuovaDaTemplate(f, Programma.Nome_db)
                        End If
                    End If
                End If

                frm.ShowDialog()
                If frm.HoRegistrato_Cancellato_Qualcosa Then
                    RicaricaListaSerramenti()
                    idNew = frm.IDStruttura
                End If
            End Using
        Else
            ' The opaque editor receives the kind name. A Finestra kind never reaches this branch.
            Dim nome As String = String.Empty
            Select Case Intervento
                Case ctrInterventi.TipoIntervento.Parete
                    nome = "Parete"
                Case ctrInterventi.TipoIntervento.Pavimento
                    nome = "Pavimento"
                Case ctrInterventi.TipoIntervento.Copertura
                    nome = "Copertura"
                Case ctrInterventi.TipoIntervento.Soffitto
                    nome = "Soffitto"
            End Select
            Using frm As New frm_Progetta(ClGlobal.folderTemp, id, nome, Programma.Nome_db, ClGlobal.prog, Me.ParentForm, False, Nothing, False, Nothing, "", "")
                frm.ModalitàVeloce = True
                frm.DevoMigliorare = duplica
                frm.ShowDialog()
                If frm.HoRegistrato_Cancellato_Qualcosa Then
                    RicaricaListaOpache()
                    idNew = frm.IDStruttura
                End If
            End Using
        End If
        Return idNew
    End Function
    ''' <summary>
    ''' Fills cmbConfinante for the current direction. A floor on ground gets two fixed options.
    ''' Unheated-zone directions get the project's unheated zones, with TipoZNR 0 for
    ''' ZONA_NON_RISCALDATA_o_SERRA_SOLARE and 2 for DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO. Any other
    ''' case just hides the panel and leaves the items as they were.
    ''' </summary>
    Private Sub MostraAmbientiConfinanti()
        On Error Resume Next
        Dim versoCorrente As ClGlobal.E_VERSO = Me.Verso
        Select Case versoCorrente
            Case ClGlobal.E_VERSO.TERRENO
                If Intervento = ctrInterventi.TipoIntervento.Pavimento Then
                    With Me.cmbConfinante
                        .BeginUpdate()
                        .Items.Clear()
                        .Items.Add("Pavimento controterra")
                        .Items.Add("Pavimento su vespaio aerato")
                        .EndUpdate()
                    End With
                    Me.PanelConfinante.Visible = True
                Else
                    Me.PanelConfinante.Visible = False
                End If
            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                Dim ListaCombo As New List(Of Strumenti.clElementoComboZona)
                If ClGlobal.prog.IstanzaProprieta.gb_numZoneNon > 0 Then
                    ' Unheated zones are indexed from 1 to gb_numZoneNon.
                    For nz As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                        Dim Item As Archivi.clProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(nz)
                        'verifica se è necessario mostrare l'ambiente confinante
                        If Item.TipoZNR = 0 AndAlso versoCorrente = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then
                            ListaCombo.Add(New Strumenti.clElementoComboZona(Item.id, Item.Nome))
                        End If
                        If Item.TipoZNR = 2 AndAlso versoCorrente = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Then
                            ListaCombo.Add(New Strumenti.clElementoComboZona(Item.id, Item.Nome))
                        End If
                        Item = Nothing
                    Next
                End If
                With Me.cmbConfinante
                    .BeginUpdate()
                    .Items.Clear()
                    .Items.AddRange(ListaCombo.ToArray)
                    .DisplayMember = "Text"
                    .ValueMember = "ID"
                    .EndUpdate()
                End With
                ' The list is also filled for DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO, but the panel
                ' is shown only for ZONA_NON_RISCALDATA_o_SERRA_SOLARE.
                Me.PanelConfinante.Visible = (versoCorrente = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE)
            Case Else
                Me.PanelConfinante.Visible = False
        End Select
        ' The first item is always preselected when one exists. For unheated zones, floors then
        ' try index 2 and ceilings index 4. With fewer items that assignment raises an error that
        ' On Error Resume Next skips, leaving the first item selected.
        If Me.cmbConfinante.Items.Count > 0 Then
            Me.cmbConfinante.SelectedIndex = 0
            If versoCorrente = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then
                Select Case Intervento
                    Case ctrInterventi.TipoIntervento.Pavimento
                        Me.cmbConfinante.SelectedIndex = 2
                    Case ctrInterventi.TipoIntervento.Soffitto
                        Me.cmbConfinante.SelectedIndex = 4
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows either the window panel or the opaque panel. Inside it, the orientation grid is used
    ''' for external surfaces and the single text box otherwise. The per-window cost fields are
    ''' shown only for windows, and the total is recomputed because the active inputs changed.
    ''' </summary>
    Private Sub MostraDettagliDispersioni()
        On Error Resume Next
        Dim isEsterno As Boolean = Me.Esterno

        Me.PanelFinestre.Visible = IsFinestra
        If IsFinestra Then
            Me.txtNrFinestre.Visible = Not isEsterno

            Me.gridNrFinestre.Visible = isEsterno
        End If

        Me.PanelOpache.Visible = Not IsFinestra
        If Not IsFinestra Then
            Me.txtAreaOpache.Visible = Not isEsterno
            Me.lblM2.Visible = Not isEsterno
            Me.gridAreaOpache.Visible = isEsterno
        End If

        Me.lblCostoFinestre.Visible = IsFinestra
        Me.txtCostoFinestre.Visible = IsFinestra
        Me.lblUMCostoFinestre.Visible = IsFinestra
        Me.CalcolaCostoIntervento()
    End Sub

    ''' <summary>
    ''' Adds three parts: the unit cost times either the SDF window's AW1 or AreaOpache, plus the
    ''' fixed cost, plus (windows only) the per-window cost times NrFinestre. For an opaque example,
    ''' 100 × 20 + 300 = 2300. For a window example, 100 × 1.8 + 300 + 250 × 3 = 1230. The total is
    ''' rounded to 2 decimals, and nothing is shown when the unit cost box is empty.
    ''' </summary>
    Private Sub CalcolaCostoIntervento()
        On Error Resume Next
        If String.IsNullOrEmpty(txtCosto.Text) Then Exit Sub
        Dim mCosto As Double = 0
        If CDbl(txtCosto.Value) > 0 Then
            If IsFinestra Then
                Dim fin As Finestra = ListaSerramenti.Find(ID_SDF)
                If fin IsNot Nothing Then
                    ' The window unit cost multiplies the area of a single SDF window and not the
                    ' count. The count enters only through the per-window cost below.
                    mCosto += CDbl(txtCosto.Value) * fin.AW1
                End If
            Else
                mCosto += CDbl(txtCosto.Value) * Me.AreaOpache
            End If
        End If
        mCosto += CDbl(txtCostoFisso.Value)
        If IsFinestra Then
            If CDbl(txtCostoFinestre.Value) > 0 Then
                mCosto += CDbl(txtCostoFinestre.Value) * NrFinestre
            End If
        End If
        lblTotaleCostoStruttura.Text = Math.Round(mCosto, 2).ToString
    End Sub


#Region "AnteprimaStruttura"
    ''' <summary>
    ''' When True, selecting an SDF structure copies its stored direction into cmbDisperdeVerso.
    ''' MostraStrutture clears it while restoring an existing selection.
    ''' </summary>
    Private AllineaVerso As Boolean = True

    Private ctrPreviewSDF As ctrPreviewStruttura
    ''' <summary>
    ''' Declared WithEvents so its Migliora event can open the editor for the replacement structure.
    ''' </summary>
    Private WithEvents ctrPreviewIntervento As ctrPreviewStruttura

    Private TaskPreviewSDF As Task(Of ctrPreviewStruttura)
    Private TaskPreviewIntervento As Task(Of ctrPreviewStruttura)

    Private Function InitControlloPreview() As ctrPreviewStruttura
        Dim ctr As New ctrPreviewStruttura
        ctr.Visible = False
        Return ctr
    End Function

    Private Delegate Sub PosizionaControlloPreviewDelegate(ByRef ctr As ctrPreviewStruttura, dove As Panel)

    ''' <summary>
    ''' Adds the control to the panel, fills the panel with it and makes it visible, since
    ''' InitControlloPreview creates it hidden.
    ''' </summary>
    Private Sub PosizionaControlloPreview(ByRef ctr As ctrPreviewStruttura, dove As Panel)
        On Error Resume Next
        dove.Controls.Add(ctr)
        ctr.Dock = DockStyle.Fill
        ctr.Visible = True
    End Sub

    ''' <summary>
    ''' On the first call it reveals the geometry and cost panels and expands the geometry panel at
    ''' the end. Each side's preview control is taken from its task on first use, and Result waits
    ''' for the task if it is still running. For the replacement side it hides the improve button,
    ''' which the SDF handler may turn back on afterwards.
    ''' </summary>
    Private Sub AnteprimaStruttura(id As Integer, sdf As Boolean)
        On Error Resume Next
        Dim FirstTime As Boolean = Not Me.ExpandablePanelGeometria.Visible

        If FirstTime Then
            Me.ExpandablePanelGeometria.Visible = True
            Me.ExpandablePanelCosti.Visible = True
            Me.LineH.Visible = False
        End If

        If sdf Then
            If ctrPreviewSDF Is Nothing Then
                ctrPreviewSDF = TaskPreviewSDF.Result
                PosizionaControlloPreview(ctrPreviewSDF, Me.pnlAnteprimaSDF)
            End If
            Me.AnteprimaStruttura(ctrPreviewSDF, id)
            Me.pctAnteprimaStrutturaSDF.Visible = False
        Else
            If ctrPreviewIntervento Is Nothing Then
                ctrPreviewIntervento = TaskPreviewIntervento.Result
                PosizionaControlloPreview(ctrPreviewIntervento, Me.pnlAnteprimaIntervento)
            End If
            Me.AnteprimaStruttura(ctrPreviewIntervento, id)
            ctrPreviewIntervento.MostraPulsanteMigliora = False
        End If


        If FirstTime Then
            Me.ExpandablePanelGeometria.Expanded = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the previewed structure, then loads the window or opaque record for a positive id
    ''' from Programma.Nome_db. An id of 0 leaves the preview empty. New_Load refreshes the control
    ''' in both cases.
    ''' </summary>
    Private Sub AnteprimaStruttura(dove As ctrPreviewStruttura, id As Integer)
        On Error Resume Next
        dove.Struttura = Nothing
        If id > 0 Then
            If IsFinestra Then
                Dim Fin As New Finestra(Programma.Nome_db, ClGlobal.prog, ClGlobal.folderTemp)
                Fin.RetrieveFromId(Programma.Nome_db, id, Cnn)
                dove.Struttura = Fin
            Else
                Dim S As New Opaca(ClGlobal.prog, ClGlobal.folderTemp)
                S.RetrieveFromId(Programma.Nome_db, id, False, Cnn)
                dove.Struttura = S
            End If
        End If
        dove.New_Load(Programma.Nome_db)
    End Sub

    ''' <summary>
    ''' Clicking the placeholder behaves exactly like the SDF combo's "new structure" button.
    ''' </summary>
    Private Sub pctAnteprimaStruttura_MouseClick(sender As Object, e As MouseEventArgs) Handles pctAnteprimaStrutturaSDF.MouseClick
        On Error Resume Next

        cmbStruttura_ButtonCustom2Click(Me.cmbStrutturaSDF, EventArgs.Empty)

    End Sub
    Private Sub pctAnteprimaStrutturaSDF_Paint(sender As Object, e As PaintEventArgs) Handles pctAnteprimaStrutturaSDF.Paint
        Using img As Image = My.Resources.inserisci_struttura_bonx_tasto
            ' The button image is drawn with its left edge at the panel's horizontal centre and
            ' its bottom 30 pixels above the panel's bottom.
            e.Graphics.DrawImage(img, CInt(Me.pnlAnteprimaSDF.Width / 2), CInt(Me.pnlAnteprimaSDF.Height - img.Height - 30))
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' Previews the chosen structure and, when AllineaVerso is True, selects the direction stored
    ''' on it. It also shows the direction combo and, if no replacement is chosen yet, preselects
    ''' the same structure there. The cost is always recomputed and the event raised, even when
    ''' nothing is selected.
    ''' </summary>
    Private Sub cmbStrutturaSDF_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStrutturaSDF.SelectedIndexChanged
        On Error Resume Next
        If cmbStrutturaSDF.SelectedNode IsNot Nothing Then
            Me.AnteprimaStruttura(Me.ID_SDF, True)
            Dim vers As String = String.Empty
            If AllineaVerso Then
                If IsFinestra Then
                    Dim fin As Finestra = ListaSerramenti.Find(ID_SDF)
                    If fin IsNot Nothing Then
                        vers = fin.DisperdeVerso
                    End If
                Else
                    Dim opa As Opaca = ListaOpache.Find(ID_SDF)
                    If opa IsNot Nothing Then
                        vers = opa.DisperdeVerso
                    End If
                End If
            End If
            Me.lblDisperdeVerso.Visible = True
            Me.cmbDisperdeVerso.Visible = True
            ' The stored direction text is matched against the combo items by string. If nothing
            ' matches, the current selection is kept.
            If Not String.IsNullOrEmpty(vers) Then
                For n As Int16 = 0 To Me.cmbDisperdeVerso.Items.Count - 1
                    If cmbDisperdeVerso.Items.Item(n).ToString = vers Then
                        Me.cmbDisperdeVerso.SelectedIndex = n
                        Exit For
                    End If
                Next
            End If

            If Me.cmbStrutturaIntervento.SelectedNode Is Nothing Then
                ' Both combos are built from the same GetListaNodi result, so the same index is
                ' the same structure. Controlla rejects this pair until the user changes it or
                ' uses the improve button, which this preselection turns on after the replacement
                ' handler had turned it off.
                Me.cmbStrutturaIntervento.SelectedNode = Me.cmbStrutturaIntervento.Nodes(Me.cmbStrutturaSDF.SelectedNode.Index)
                ctrPreviewIntervento.MostraPulsanteMigliora = True
            End If
        End If
        Me.CalcolaCostoIntervento()
        RaiseEvent StrutturaSelezionata()
    End Sub

    Private Sub cmbStrutturaIntervento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStrutturaIntervento.SelectedIndexChanged
        On Error Resume Next
        If cmbStrutturaIntervento.SelectedNode IsNot Nothing Then
            Me.AnteprimaStruttura(Me.ID_Intervento, False)
        End If
        RaiseEvent StrutturaSelezionata()
    End Sub
    ''' <summary>
    ''' Edits the selected structure. When the replacement combo holds the same structure as the SDF
    ''' combo, duplica is True, so the editor works on an improved copy and the refill selects the
    ''' returned id in the replacement combo. The SDF combo is refilled keeping its own selection.
    ''' </summary>
    Private Sub cmbStruttura_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbStrutturaIntervento.ButtonCustomClick, cmbStrutturaSDF.ButtonCustomClick
        On Error Resume Next
        ' sender is late-bound, so SelectedNode and Tag are resolved at run time on the combo that
        ' raised the event.
        If sender.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_struttura_dall_e, MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim IdSostituzione As Boolean = False
        If sender Is Me.cmbStrutturaIntervento Then
            IdSostituzione = ID_SDF = ID_Intervento
        End If


        Dim id As Integer = ModificaStruttura(sender.SelectedNode.Tag, IdSostituzione, sender Is cmbStrutturaSDF)
        If id > 0 Then
            Me.MostraStrutture(Me.cmbStrutturaIntervento, IIf(IdSostituzione, id, 0))
            Me.MostraStrutture(Me.cmbStrutturaSDF)
            CalcolaCostoIntervento()
        End If
    End Sub
    Private Sub cmbStruttura_ButtonCustom2Click(sender As Object, e As EventArgs) Handles cmbStrutturaIntervento.ButtonCustom2Click, cmbStrutturaSDF.ButtonCustom2Click
        On Error Resume Next

        ' The new structure is selected only in the combo whose button was clicked. The other
        ' combo is refilled and keeps its current selection.
        Dim id As Integer = NuovaStruttura(sender Is cmbStrutturaSDF)
        If id > 0 Then
            Me.MostraStrutture(Me.cmbStrutturaIntervento, IIf(sender Is cmbStrutturaIntervento, id, 0))
            Me.MostraStrutture(Me.cmbStrutturaSDF, IIf(sender Is cmbStrutturaSDF, id, 0))
            CalcolaCostoIntervento()
        End If
    End Sub

    ''' <summary>
    ''' A direction change rebuilds the neighbouring-space list and then switches which area or
    ''' count inputs are active.
    ''' </summary>
    Private Sub cmbDisperdeVerso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDisperdeVerso.SelectedIndexChanged
        On Error Resume Next
        Me.MostraAmbientiConfinanti()
        Me.MostraDettagliDispersioni()
    End Sub

    ''' <summary>
    ''' Needed because the first SDF selection makes the combo visible without necessarily changing
    ''' its index, which would otherwise leave the panels unset.
    ''' </summary>
    Private Sub cmbDisperdeVerso_VisibleChanged(sender As Object, e As EventArgs) Handles cmbDisperdeVerso.VisibleChanged
        On Error Resume Next
        If cmbDisperdeVerso.Visible Then
            Me.MostraAmbientiConfinanti()
            Me.MostraDettagliDispersioni()
        End If
    End Sub

    ''' <summary>
    ''' Grid edits only affect the total once the cell is validated. Errors here are not suppressed.
    ''' </summary>
    Private Sub gridAreaOpache_CurrentCellValidated(sender As Object, e As EventArgs) Handles gridAreaOpache.CurrentCellValidated, gridNrFinestre.CurrentCellValidated
        Me.CalcolaCostoIntervento()
    End Sub

    ''' <summary>
    ''' Any cost, count or area box change recomputes the displayed total.
    ''' </summary>
    Private Sub txtCosto_ValueChanged(sender As Object, e As EventArgs) Handles txtCosto.ValueChanged, txtCostoFisso.ValueChanged, txtCostoFinestre.ValueChanged, txtNrFinestre.ValueChanged,
        txtAreaOpache.ValueChanged
        On Error Resume Next
        CalcolaCostoIntervento()
    End Sub

    ''' <summary>
    ''' When Programma.isLogical is True, a double-click fills fixed sample values in every input.
    ''' The replacement combo is set before the SDF combo, so the SDF handler finds a replacement
    ''' already selected and does not preselect one itself.
    ''' </summary>
    Private Sub pnlAnteprimaIntervento_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles pnlAnteprimaIntervento.MouseDoubleClick
        On Error Resume Next
        If Programma.isLogical Then
            cmbStrutturaIntervento.SelectedIndex = 1
            cmbStrutturaSDF.SelectedIndex = 0
            cmbDisperdeVerso.SelectedIndex = 0
            txtAreaOpache.Value = 10
            txtNrFinestre.Value = 1
            gridAreaOpache.Item(1, 5).Text = "10"
            gridNrFinestre.Item(1, 5).Text = "1"
            txtCosto.Value = 100
            txtCostoFisso.Value = 300
            txtCostoFinestre.Value = 250
        End If
    End Sub
    ''' <summary>
    ''' The improve button acts like the edit button on the replacement combo. When both sides hold
    ''' the same structure, this opens the editor in duplicate mode.
    ''' </summary>
    Private Sub ctrPreviewIntervento_Migliora(sender As Object, e As EventArgs) Handles ctrPreviewIntervento.Migliora
        cmbStruttura_ButtonCustomClick(Me.cmbStrutturaIntervento, EventArgs.Empty)

    End Sub
End Class
End Namespace
