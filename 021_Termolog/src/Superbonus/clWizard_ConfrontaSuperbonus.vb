' Collects the choices made in a wizard that compares energy-renovation scenarios and turns them
' into lists of Archivi.Certificazione.Sostituzione records. CaricaDatiInvolucro reads the
' current-state envelope calculation and adds up dispersing area and heat-transfer totals per
' surface type into SuperficieDisperdente. CaricaDatiImpianto fills the two plant-keyed
' dictionaries with one entry per active heating plant. The Crea* methods then read those
' selections. Opaque and window changes copy existing structures into new database elements with
' added layers or new glazing, while solar changes add new plant objects to the shared edificio
' under a fresh state GUID. Every method runs under On Error Resume Next, so a failing statement
' is skipped and the method continues with whatever values were already set.
Imports System.Data.SqlServerCe

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal

Namespace Superbonus
''' <summary>
''' Marked Serializable, so serializing an instance also requires the types of all its fields to be
''' serializable.
''' </summary>
<Serializable>
Public Class clWizard_ConfrontaSuperbonus

    ''' <summary>
    ''' Stays Nothing until CaricaDatiInvolucro assigns the backing field; nothing else in the class
    ''' sets it.
    ''' </summary>
    Public ReadOnly Property IstanzaInvolucro As clSalvataggio_Involucro_2013
    ''' <summary>
    ''' The single letters are the only identifiers the rest of the class uses; InterventoToString
    ''' supplies the user-facing label for each one.
    ''' </summary>
    Public Enum TipoInterventi
        A ' Ints. involucro
        B ' Sost. imp.
        C ' Solare termico
        D ' Solare fotovoltaico
        E ' "Colonnine ricarica"
        F ' Sost. serr.
        G ' Sost. schermat.
        H ' BACS
    End Enum
    ''' <summary>
    ''' Maps each of the eight members to its Italian label; any value outside them reaches the
    ''' final Return and yields an empty string.
    ''' </summary>
    Public Shared Function InterventoToString(ByVal i As TipoInterventi) As String
        Select Case i

            Case TipoInterventi.A
                Return "Isolamento dell'involucro"
            Case TipoInterventi.B
                Return "Intervento sull'impianto"
            Case TipoInterventi.C
                Return "Collettori solari"
            Case TipoInterventi.D
                Return "Pannelli fotovoltaici"
            Case TipoInterventi.E
                Return "Colonnine di ricarica"
            Case TipoInterventi.F
                Return "Serramenti"
            Case TipoInterventi.G
                Return "Schermature mobili"
            Case TipoInterventi.H
                Return "BACS"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' Holds the interventions the user ticked; the default indexer below and
    ''' CreaInstallazioneSchermature test membership in this list.
    ''' </summary>
    Public Property InterventiSelezionati As New List(Of TipoInterventi)
    ''' <summary>
    ''' Default property, so an instance can be queried as wizard(TipoInterventi.F); the Nothing
    ''' check covers the list being replaced through the public setter.
    ''' </summary>
    Default Public ReadOnly Property InterventoSelezionato(ByVal i As TipoInterventi) As Boolean
        Get
            If InterventiSelezionati Is Nothing Then Return False
            Return InterventiSelezionati.Contains(i)
        End Get
    End Property

    ''' <summary>
    ''' MinValue and MaxValue together make the budget interval unbounded until the wizard narrows
    ''' it.
    ''' </summary>
    Public Property BudgetMinimo As Single = Single.MinValue
    Public Property BudgetMassimo As Single = Single.MaxValue

    ''' <summary>
    ''' Per-surface-type area and Htr totals; CaricaDatiInvolucro replaces the instance before
    ''' accumulating, so values are meaningful only after that call.
    ''' </summary>
    Public Property SuperficieDisperdente As clSuperficie = New clSuperficie
    ''' <summary>
    ''' Percentage of total dispersing area for one surface type, e.g. 30 m² of 120 m² gives 25; a
    ''' type with zero area returns 0 without dividing.
    ''' </summary>
    Public ReadOnly Property PercentualeSuperficie(ByVal tipo As clSuperficie.TIPO_SUP) As Single
        Get
            If SuperficieDisperdente.Superfici(tipo) = 0 Then Return 0
            Return SuperficieDisperdente.Superfici(tipo) / SuperficieDisperdente.SuperficieTotale * 100
        End Get
    End Property
    ''' <summary>
    ''' Slot 0 of the Htr pair is the actual coefficient, summed from each dispersion's H_Risc(0) in
    ''' AnalizzaDispersione.
    ''' </summary>
    Public ReadOnly Property Htr(ByVal tipo As clSuperficie.TIPO_SUP) As Single
        Get
            Return SuperficieDisperdente.Htr(tipo)(0)
        End Get
    End Property
    ''' <summary>
    ''' Slot 1 of the Htr pair is the reference value, summed as net area times limit U in
    ''' AnalizzaDispersione.
    ''' </summary>
    Public ReadOnly Property LimiteHtr(ByVal tipo As clSuperficie.TIPO_SUP) As Single
        Get
            Return SuperficieDisperdente.Htr(tipo)(1)
        End Get
    End Property

    ' i tipi ed eventualmente spessori dei materiale selezionati con l'intervento
    Public Property IsolamentiSelezionati As New List(Of Tuple(Of clSuperficie.TIPO_SUP, Single))
    ''' <summary>
    ''' True when any tuple in IsolamentiSelezionati has this surface type; StrutturaDaIsolare uses
    ''' it as its final test.
    ''' </summary>
    Public ReadOnly Property IsolamentoSelezionato(ByVal i As clSuperficie.TIPO_SUP) As Boolean
        Get
            For Each x As Tuple(Of clSuperficie.TIPO_SUP, Single) In IsolamentiSelezionati
                If x.Item1 = i Then Return True
            Next
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Returns the thickness of the first tuple for this type, so later duplicates are ignored; a
    ''' type not in the list falls back to 100.
    ''' </summary>
    Public ReadOnly Property IsolamentoSpessore(ByVal i As clSuperficie.TIPO_SUP) As Single
        Get
            For Each x As Tuple(Of clSuperficie.TIPO_SUP, Single) In IsolamentiSelezionati
                If x.Item1 = i Then Return x.Item2
            Next
            Return 100.0F
        End Get
    End Property

    ''' <summary>
    ''' Database id of the insulating material that CreaSostituzioneOpache loads into
    ''' MaterialeIsolante.
    ''' </summary>
    Public Property IDIsolante As Integer = 0
    ''' <summary>
    ''' Filled by CreaSostituzioneOpache and read by MiglioraOpaca and MiglioraPrecalcolata, which
    ''' are only called from there after it is loaded.
    ''' </summary>
    Dim MaterialeIsolante As Archivi.Elementi.Materiale
    ''' <summary>
    ''' Chooses external or internal plaster, where the new layers are inserted in MiglioraOpaca,
    ''' and which standard cost CostoStandard returns.
    ''' </summary>
    Public Property IsolanteEsterno As Boolean = True
    Dim MaterialeIntonaco As Archivi.Elementi.Materiale

    ''' <summary>
    ''' Keyed by heating plant GUID; CaricaDatiImpianto seeds it, and CreaSostituzioneGeneratori
    ''' uses each key to look the plant up again in edificio.
    ''' </summary>
    Public Property CentraliTermiche As New Dictionary(Of String, clCentrale)
    ''' <summary>
    ''' Same keys as CentraliTermiche; a value stays Nothing until a panel is assigned, and
    ''' CreaInstallazioneTermico skips those entries.
    ''' </summary>
    Public Property PannelliTermici As New Dictionary(Of String, clTermico)
    Public Property PannelloFotovoltaico As New clFotovoltaico

    Public Property TipoVetro As Integer ' IndexProprieta
    Public Property TipoTelaio As Integer ' IndexMaterialeTelaio
    ''' <summary>
    ''' Passed unchanged into the Sostituzione built by CreaInstallazioneSchermature.
    ''' </summary>
    Public Property Schermature As New Archivi.Certificazione.SostituzioneSchermatura

    Public Property ClasseBACS As Archivi.BACS.BACS.E_CLASSE_BACS = Archivi.BACS.BACS.E_CLASSE_BACS.C
    ''' <summary>
    ''' Passed unchanged into the Sostituzione built by CreaInstallazioneBACS.
    ''' </summary>
    Public Property BACS As New Archivi.BACS.BACS


    ''' <summary>
    ''' Must run before PercentualeSuperficie, Htr or LimiteHtr are read, and before
    ''' CreaInstallazioneBACS uses the total surface.
    ''' </summary>
    Public Sub CaricaDatiInvolucro()
        On Error Resume Next
        ' A fresh instance keeps repeated calls from adding the same dispersions twice.
        SuperficieDisperdente = New clSuperficie

        ' Sets up the full calculation of the current state with the effective envelope, using the
        ' shared project, building and temporary folder.
        _IstanzaInvolucro = New clSalvataggio_Involucro_2013(E_QUANTO_CALCOLO.Tutto, E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, edificio, prog, folderTemp, edificio.GUID, False, False, String.Empty, False)
        ' Reads stored results from XML rather than running a new calculation, so the totals
        ' reflect the last saved calculation.
        IstanzaInvolucro.CaricaDaXML()

        ' With no heated zones the surface totals simply stay at zero.
        If IstanzaInvolucro.outINV_ZoneRiscaldate Is Nothing Then Return

        ' Walks every dispersion of every room in every heated zone.
        For Each z In IstanzaInvolucro.outINV_ZoneRiscaldate
            For Each l In z.collLocali
                For Each i In l.collDispersioni
                    ' Fetches the project structure behind the dispersion so its type and facing
                    ' side can be checked.
                    Dim strutturaAttuale = prog.IstanzaProprieta.RecuperaStruttura(i.tipoStrutt, i.IDStruttura, False)
                    ' Windows, thermal bridges and ground structures are left out of the area and
                    ' Htr totals.
                    If strutturaAttuale.Tipo <> Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA AndAlso strutturaAttuale.Tipo <> Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE AndAlso strutturaAttuale.Tipo <> Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
                        ' Surfaces toward a heated neighbouring building or toward a room inside
                        ' the same zone do not count as dispersing.
                        If strutturaAttuale.versoEnum <> E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO AndAlso strutturaAttuale.versoEnum <> E_VERSO.LOCALE_INTERNO_ALLA_ZONA AndAlso strutturaAttuale.versoEnum <> E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO Then
                            ' da considerare
                            AnalizzaDispersione(i, strutturaAttuale)
                        End If
                    End If

                Next
            Next
        Next

       


    End Sub
    ''' <summary>
    ''' Adds one dispersion's area, actual Htr and reference Htr to the totals of the surface type
    ''' its structure maps to.
    ''' </summary>
    Private Sub AnalizzaDispersione(ByVal dispe As Archivi.Edificio.clDispersione_11300, strutturaAttuale As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE)
        On Error Resume Next
        Dim tipologia = Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(strutturaAttuale)
        ' The btrx factor decides further down whether this surface contributes to the reference
        ' Htr.
        Dim btrx = dispe.OutINV.btrx_Risc_2013

        ' The limit-U helper is configured with the dispersion's facing side and the project's
        ' date before its category is set.
        Dim uLimite As New Archivi.ULimiteStruttura(ClGlobal.folderTemp)
        uLimite.Verso = ClGlobal.VERSO_DaStringaAEnum(dispe.Verso)
        uLimite.E_UnaStruttura_Relazione(ClGlobal.prog, ClGlobal.prog.DataDIA, "")
        Dim tipoSup As clSuperficie.TIPO_SUP = clSuperficie.StrutturaToTipoSuperficie(strutturaAttuale)
        ' Only the five structure kinds below are accumulated; any other kind returns before
        ' touching the totals. Ground structures share the floor category.
        Select Case tipologia
            Case "Parete"
                uLimite.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
            Case "Pavimento"
                uLimite.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
            Case "Soffitto"
                uLimite.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.SOFFITTO
            Case "Copertura"
                uLimite.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
            Case "Stru. vs terreno"
                uLimite.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
            Case Else
                Return
        End Select

        ' Area and actual Htr are added for every accepted surface, whatever its btrx.
        SuperficieDisperdente.Superfici(tipoSup) += dispe.AreaNetta
        SuperficieDisperdente.Htr(tipoSup)(0) += dispe.OutINV.H_Risc(0)
        ' Only surfaces with btrx above zero add to the reference, e.g. 20 m² with a limit U of
        ' 0.30 adds 6; others enlarge area and actual Htr alone.
        If btrx > 0 Then SuperficieDisperdente.Htr(tipoSup)(1) += dispe.AreaNetta * uLimite.CalcolaULimite_Struttura(E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

        uLimite = Nothing
    End Sub
    ''' <summary>
    ''' Decides whether a project structure gets an insulation replacement: walls, floors, ceilings
    ''' and roofs qualify only when they face outside, an unheated zone or sunspace, the ground or a
    ''' garage; ground structures always qualify on kind; then the user must have selected
    ''' insulation for the mapped surface type.
    ''' </summary>
    Public Function StrutturaDaIsolare(strutturaAttuale As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE) As Boolean
        On Error Resume Next
        Dim tipologia = Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(strutturaAttuale)

        Select Case tipologia
            Case "Parete"
                Select Case strutturaAttuale.versoEnum
                    ' The empty case body leaves the Select, so accepted facings go on to the
                    ' selection check at the end.
                    Case Archivi.ClGlobal.E_VERSO.ESTERNO, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, Archivi.ClGlobal.E_VERSO.TERRENO, Archivi.ClGlobal.E_VERSO.GARAGE

                    Case Else
                        Return False
                End Select
            Case "Pavimento"
                Select Case strutturaAttuale.versoEnum
                    Case Archivi.ClGlobal.E_VERSO.ESTERNO, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, Archivi.ClGlobal.E_VERSO.TERRENO, Archivi.ClGlobal.E_VERSO.GARAGE

                    Case Else
                        Return False
                End Select
            Case "Soffitto"
                Select Case strutturaAttuale.versoEnum
                    Case Archivi.ClGlobal.E_VERSO.ESTERNO, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, Archivi.ClGlobal.E_VERSO.TERRENO, Archivi.ClGlobal.E_VERSO.GARAGE

                    Case Else
                        Return False
                End Select
            Case "Copertura"
                Select Case strutturaAttuale.versoEnum
                    Case Archivi.ClGlobal.E_VERSO.ESTERNO, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, Archivi.ClGlobal.E_VERSO.TERRENO, Archivi.ClGlobal.E_VERSO.GARAGE

                    Case Else
                        Return False
                End Select
            ' No facing check here: ground structures go straight to the selection check.
            Case "Stru. vs terreno"

            Case Else
                Return False
        End Select

        Dim tipoSup As clSuperficie.TIPO_SUP = clSuperficie.StrutturaToTipoSuperficie(strutturaAttuale)
        Return IsolamentoSelezionato(tipoSup)
    End Function

    ''' <summary>
    ''' Rebuilds both plant dictionaries from scratch, so choices made earlier in them are
    ''' discarded.
    ''' </summary>
    Public Sub CaricaDatiImpianto()
        On Error Resume Next
        CentraliTermiche = New Dictionary(Of String, clCentrale)
        PannelliTermici = New Dictionary(Of String, clTermico)

        ' Only plants active in the current state are listed; plants serving cooling alone are
        ' skipped.
        For Each c In edificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
            If c.Serve_SoloC Then Continue For
            ' A repeated GUID makes Add throw; under On Error Resume Next that entry is skipped
            ' and the first one kept.
            CentraliTermiche.Add(c.GUID, New clCentrale)
            PannelliTermici.Add(c.GUID, Nothing)
        Next

    End Sub
    ''' <summary>
    ''' Builds one insulation replacement per used structure that StrutturaDaIsolare accepts,
    ''' copying each into an improved element in the database.
    ''' </summary>
    Public Function CreaSostituzioneOpache() As List(Of Archivi.Certificazione.Sostituzione)
        On Error Resume Next
        ' One connection serves the whole loop and both copy helpers, and is closed once at the
        ' end.
        Dim cnn = ApriConnessioneDB(False)

        MaterialeIsolante = New Archivi.Elementi.Materiale
        ' The insulation material is loaded once and then shared; only its thickness is changed
        ' per structure further down.
        MaterialeIsolante.RetrieveFromId2(cnn, IDIsolante, True)

        MaterialeIntonaco = New Archivi.Elementi.Materiale
        ' verificare se esteno o interno?
        If IsolanteEsterno Then
            MaterialeIntonaco.RetrieveFromName(File_DB, "Intonaco esterno", "", cnn)
        Else
            MaterialeIntonaco.RetrieveFromName(File_DB, "Intonaco interno", "", cnn)
        End If

        ' Plaster thickness is fixed at 20, whichever plaster was loaded.
        MaterialeIntonaco.Spessore = 20.0F

        Dim out As New List(Of Archivi.Certificazione.Sostituzione)

        ' The structure table is walked from 1 up to gb_numStrutture inclusive.
        For j = 1 To prog.IstanzaProprieta.gb_numStrutture
            If Not prog.IstanzaProprieta.gb_Strutture(j).utilizzata Then Continue For
            If StrutturaDaIsolare(prog.IstanzaProprieta.gb_Strutture(j)) Then

                Dim tipoSup As clSuperficie.TIPO_SUP = clSuperficie.StrutturaToTipoSuperficie(prog.IstanzaProprieta.gb_Strutture(j))
                Dim sostituzione As New Archivi.Certificazione.Sostituzione
                sostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA

                With prog.IstanzaProprieta.gb_Strutture(j)
                    sostituzione.DescPrima = .Nome
                    sostituzione.Uprima = CSng(.U)
                    Select Case .Tipo
                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            ' Opaque structures keep a positive id, which later routes them to
                            ' MiglioraOpaca.
                            sostituzione.IdPrima = .id
                            Select Case .TipoOpaca
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PAVIMENTO
                                    sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PARETE
                                    sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                    sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                                Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                                    sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                            End Select
                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                            ' Precalculated structures are stored with a negative id; the sign
                            ' later selects MiglioraPrecalcolata, e.g. id 7 becomes -7 and is
                            ' looked up again as 7.
                            sostituzione.IdPrima = 0 - .id
                            Select Case .TipoPrecalcolata
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PAVIMENTO
                                    sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PARETE
                                    sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA
                                    sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                                Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                                    sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                            End Select
                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                            ' Ground structures keep a positive id and are therefore copied as
                            ' opaque structures.
                            sostituzione.IdPrima = .id
                            sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                    End Select

                End With

                sostituzione.CostoIntervento.CostoUnitario = clSuperficie.CostoStandard(tipoSup, IsolanteEsterno)
                ' Set before each copy because both copy helpers read the shared material's
                ' thickness.
                MaterialeIsolante.Spessore = IsolamentoSpessore(tipoSup)

                ' A positive id means an opaque element; the other branch restores the id with
                ' Math.Abs and stores the new id negated to keep the convention.
                If sostituzione.IdPrima > 0 Then
                    ' migliora opaca
                    Dim o = MiglioraOpaca(sostituzione.IdPrima, cnn)
                    sostituzione.IdDopo = o.Id
                    sostituzione.DescDopo = o.Nome
                    sostituzione.Udopo = o.U
                Else
                    ' migliora precalcolata
                    Dim o = MiglioraPrecalcolata(Math.Abs(sostituzione.IdPrima), cnn)

                    sostituzione.IdDopo = 0 - o.Id
                    sostituzione.DescDopo = o.Nome
                    sostituzione.Udopo = o.U
                End If
                out.Add(sostituzione)
            End If
        Next

        clHelperDBSqlCE.ChiudiDB(cnn)

        Return out
    End Function

    ''' <summary>
    ''' Loads the opaque element, gives it a new identity, code and unique name, adds insulation and
    ''' plaster layers, recomputes U and writes it.
    ''' </summary>
    Private Function MiglioraOpaca(ByVal id As Integer, Optional ByVal cnn As SqlCeConnection = Nothing) As Archivi.Elementi.Opaca
        On Error Resume Next
        Dim o As New Archivi.Elementi.Opaca

        o.RetrieveFromId(File_DB, id, False, cnn)

        ' aumenta id
        o.Id = 0
        ' guid
        o.GUID = Guid.NewGuid.ToString
        'codice
        o.Codice = o.Tipo.Substring(0, 3).ToUpper & (Archivi.Elementi.clCollezioneOpache.LastID(File_DB, cnn, False, False) + 1).ToString("000")
        'nome
        Dim nome As String = o.Nome & " " & My.Resources._MIGLIORATA
        ' The name gets the resource suffix; while that name exists, a counter starting at 2 is
        ' appended, e.g. "X <suffix> (2)", then "(3)".
        Dim cont As Integer = 2
        While Archivi.Elementi.clCollezioneOpache.EsisteElemento(File_DB, nome, 0, cnn)
            nome = o.Nome & " " & My.Resources._MIGLIORATA & " (" & cont & ")"
            cont = cont + 1
        End While
        o.Nome = nome
        'percorso
        o.Percorso = Strumenti.Programma.Get_PercorsoStruttureConfronta
        ' The original U is saved before CalcolaU replaces it.
        o.UPrima = o.U

        If IsolanteEsterno Then
            ' External insulation goes before the last layer, then plaster after it: layers
            ' [a,b,c] become [a,b,insulation,plaster,c].
            o.Materiali.Insert(o.Materiali.Count - 1, MaterialeIsolante)
            o.Materiali.Insert(o.Materiali.Count - 1, MaterialeIntonaco)
        Else
            ' Internal insulation goes after the first layer, plaster first: [a,b,c] becomes
            ' [a,plaster,insulation,b,c].
            o.Materiali.Insert(1, MaterialeIntonaco)
            o.Materiali.Insert(2, MaterialeIsolante)
        End If
        ' U is recomputed from the new layer list.
        o.CalcolaU()

        o.writeOnDB(File_DB, True, False, False, cnn)

        Return o
    End Function
    ''' <summary>
    ''' Copies a precalculated element, which has no layer list, and improves it by adding the
    ''' insulation's thickness and thermal resistance in series.
    ''' </summary>
    Private Function MiglioraPrecalcolata(ByVal id As Integer, Optional ByVal cnn As SqlCeConnection = Nothing) As Archivi.Elementi.Precalcolata
        On Error Resume Next
        Dim precalc As New Archivi.Elementi.Precalcolata

        precalc.RetrieveFromId(File_DB, id, Nothing)

        ' aumenta id
        precalc.Id = 0
        ' guid
        precalc.GUID = Guid.NewGuid.ToString
        'codice
        Select Case precalc.Tipo
            ' The code prefix follows the element type, with PAR as the fallback for any other
            ' type.
            Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                precalc.Codice = "PAR"
            Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                precalc.Codice = "PAV"
            Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                precalc.Codice = "COP"
            Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                precalc.Codice = "SOF"
            Case Else
                precalc.Codice = "PAR"
        End Select
        ' A three-digit counter follows the prefix, e.g. LastID 41 gives "PAR042".
        precalc.Codice = precalc.Codice & (Archivi.Elementi.clCollezionePrecalcolate.LastID(File_DB, cnn) + 1).ToString("000")

        'nome

        Dim nome As String = precalc.Nome & " " & My.Resources._MIGLIORATA
        Dim cont As Integer = 2
        ' Same uniqueness loop as MiglioraOpaca, checked against precalculated elements.
        While Archivi.Elementi.clCollezionePrecalcolate.EsisteElemento(File_DB, nome, 0, cnn)
            nome = precalc.Nome & " " & My.Resources._MIGLIORATA & " (" & cont & ")"
            cont = cont + 1
        End While
        precalc.Nome = nome
        'percorso
        precalc.Percorso = Strumenti.Programma.Get_PercorsoStruttureConfronta()

        ' dati sahore
        precalc.UPrima = precalc.U

        ' Adds the insulation thickness to the element's own thickness.
        precalc.Spessore += MaterialeIsolante.Spessore
        ' Adds the insulation resistance to the existing one: if 1/U is 1.0 and Spessore/Lambda is
        ' 2.5, the new U is 1/3.5, about 0.29.
        precalc.U = 1 / (1 / precalc.U + MaterialeIsolante.Spessore / MaterialeIsolante.Lambda)

        precalc.writeOnDB(File_DB, False, False, cnn)

        Return precalc
    End Function

    ''' <summary>
    ''' One generator replacement for each entry whose Sostituisci flag is set; the key is resolved
    ''' back to the existing plant in edificio.
    ''' </summary>
    Public Function CreaSostituzioneGeneratori() As List(Of Archivi.Certificazione.Sostituzione)
        On Error Resume Next
        Dim out As New List(Of Archivi.Certificazione.Sostituzione)

        For Each g In CentraliTermiche
            If g.Value.Sostituisci Then
                out.Add(CreaSostituzioneGeneratore(g.Value, edificio.CentraliTermiche.Find(g.Key)))
            End If
        Next

        Return out
    End Function
    ''' <summary>
    ''' Links the existing plant to the chosen new plant and its plant and generator states; the new
    ''' plant's name is found through its GUID.
    ''' </summary>
    Private Function CreaSostituzioneGeneratore(ByVal centraleNuova As clCentrale, ByVal centrale As Archivi.cl_CentraleTermica) As Archivi.Certificazione.Sostituzione
        On Error Resume Next
        Dim out As New Archivi.Certificazione.Sostituzione
        out.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
        out.GUIDCentraleDaSostuire = centrale.GUID
        out.GUIDCentraleNuova = centraleNuova.GUIDCentraleNuova
        out.StatoImpianto = centraleNuova.StatoImpianto
        out.StatoGeneratori = centraleNuova.StatoGeneratori

        out.DescPrima = centrale.Nome
        out.DescDopo = edificio.CentraliTermiche.Find(centraleNuova.GUIDCentraleNuova).Nome


        Return out
    End Function
    ''' <summary>
    ''' One solar thermal installation per plant that has a panel assigned.
    ''' </summary>
    Public Function CreaInstallazioneTermico() As List(Of Archivi.Certificazione.Sostituzione)
        On Error Resume Next
        Dim out As New List(Of Archivi.Certificazione.Sostituzione)

        For Each g In PannelliTermici
            If g.Value IsNot Nothing Then
                out.Add(CreaInstallazioneTermico(g.Value, edificio.CentraliTermiche.Find(g.Key)))
            End If
        Next

        Return out
    End Function

    ''' <summary>
    ''' Creates a new solar thermal system for the given plant, calculates and saves its solar file,
    ''' adds it and any storage to edificio, and prices the work.
    ''' </summary>
    Private Function CreaInstallazioneTermico(ByVal pannello As clTermico, ByVal centrale As Archivi.cl_CentraleTermica) As Archivi.Certificazione.Sostituzione
        On Error Resume Next
        Dim out As New Archivi.Certificazione.Sostituzione
        out.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
        ' A new state GUID ties together the solar system, its file name and any storage created
        ' below.
        out.StatoImpianto = Guid.NewGuid.ToString

        Dim solare As New Archivi.cl_SolareTermico
        solare.Nome = "Solare termico scenario"
        solare.Stato = out.StatoImpianto
        ' The heating link is copied only when the panel is not for hot water alone; the hot water
        ' link is always copied.
        If Not pannello.SoloACS Then
            solare.boolServoH = centrale.Serve_H
            solare.GUID_SI_H = centrale.GUID_SI_H
        End If
        solare.boolServoW = centrale.Serve_W
        solare.GUID_SI_W = centrale.GUID_SI_W

        ' The solar file name is built from the temporary folder, the solar system GUID and the
        ' new state.
        Dim nomeSLRX As String = Archivi.Solare.NomiFile.nomeFileSlrX_2012(folderTemp, solare.GUID, out.StatoImpianto)
        Dim slr As New Archivi.Solare.clSolare(nomeSLRX, File_DB, folderTemp, True, False, False, True)
        slr.Carica(True)

        slr.Comune = prog.Comune

        With pannello
            slr.AreaINPUT_o_MinimaNecessaria = .Area
            slr.Azimut = CInt(.Azimut)
            slr.IdCollettore = .IDCollettore
            slr.Inclinazione = CInt(.Inclinazione)
            slr.numPannelli = .NumPannelli

            slr.Pannelli = New List(Of Archivi.Solare.clSolare.SingoloPannello)
            ' A single panel entry repeats the area, orientation and count just copied.
            slr.Pannelli.Add(New Archivi.Solare.clSolare.SingoloPannello With {.Area = slr.AreaINPUT_o_MinimaNecessaria, .Azimut = slr.Azimut, .Inclinazione = slr.Inclinazione, .Numero = slr.numPannelli})


            ' Later lines take precedence: default is heating plus hot water, hot water alone if
            ' requested, heating alone if the plant serves only heating.
            slr.cmbACS_Riscaldamento = Archivi.Solare.clSolare.E_SERVIZIO.HW
            If .SoloACS Then slr.cmbACS_Riscaldamento = Archivi.Solare.clSolare.E_SERVIZIO.W
            If centrale.Serve_SoloH Then slr.cmbACS_Riscaldamento = Archivi.Solare.clSolare.E_SERVIZIO.H
            ' Storage is created only for a positive volume; its service mirrors the solar
            ' service, and its GUID is stored on both the solar system and the Sostituzione.
            If .VolAccumulo > 0 Then
                Dim accumulo As New Archivi.cl_Accumulo
                accumulo.Tipo = Archivi.cl_Accumulo.E_TIPO.SolareTermico
                Select Case slr.cmbACS_Riscaldamento
                    Case Archivi.Solare.clSolare.E_SERVIZIO.HW
                        accumulo.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    Case Archivi.Solare.clSolare.E_SERVIZIO.W
                        accumulo.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    Case Archivi.Solare.clSolare.E_SERVIZIO.H
                        accumulo.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                End Select
                accumulo.Stato = out.StatoImpianto
                accumulo.VolumeAccumulo = .VolAccumulo
                edificio.Accumuli.Add(accumulo)
                solare.GUID_ACCUMULO = accumulo.GUID
                solare.boolHoAccumulo = True
                out.GUIDAccumulo = accumulo.GUID
            End If

        End With

        ' The solar file is calculated and then saved before the system is added to edificio.
        slr.CalcolaTUTTO(Nothing)

        slr.Salva()

        edificio.SolariTermici.Add(solare)

        out.GUIDSolareTermico = solare.GUID

        ' Negative ids are generic collector kinds with fixed unit costs; other ids are read from
        ' the database and priced by collector type, and a type not listed leaves the cost unset.
        Select Case slr.IdCollettore
            Case -1 ' sconosciuto
                out.CostoIntervento.CostoUnitario = 1000 ' pannello liquido piano, senza selettivta
            Case -2 ' albero di rame
                out.CostoIntervento.CostoUnitario = 1250 ' pannello liquido piano, con buona selettivita
            Case -3 ' generico
                out.CostoIntervento.CostoUnitario = 1250 ' pannello liquido piano, con buona selettivita
            Case -4 ' aria
                out.CostoIntervento.CostoUnitario = 750 ' pannello aria
            Case Else
                Dim pann As New Archivi.Elementi.clPannelloSolare
                pann.readFromDB(slr.IdCollettore, Nothing)
                Select Case pann.Tipo
                    Case Archivi.Elementi.clPannelloSolare.E_TIPO_COLLETTORE.COLLETTORE_PIANO_NON_VETRATO
                        out.CostoIntervento.CostoUnitario = 1000 ' pannello liquido piano, senza selettivta
                    Case Archivi.Elementi.clPannelloSolare.E_TIPO_COLLETTORE.COLLETTORE_TUBI_SOTTOVUOTO_ASSORBITORE_PIANO, Archivi.Elementi.clPannelloSolare.E_TIPO_COLLETTORE.COLLETTORE_TUBI_SOTTOVUOTO_ASSORBITORE_CIRCOLARE
                        out.CostoIntervento.CostoUnitario = 1250 ' pannello liquido piano, con buona selettivita
                    Case Archivi.Elementi.clPannelloSolare.E_TIPO_COLLETTORE.COLLETTORE_PIANO
                        out.CostoIntervento.CostoUnitario = 1250 ' pannello liquido piano, con buona selettivita
                    Case Archivi.Elementi.clPannelloSolare.E_TIPO_COLLETTORE.COLLETTORE_AD_ARIA
                        out.CostoIntervento.CostoUnitario = 750 ' pannello aria
                End Select


        End Select

        ' The quantity comes from the calculated total collecting area, so it is only filled after
        ' CalcolaTUTTO.
        out.CostoIntervento.Quantita = slr.AreaTotaleCaptazione
        

        Return out
    End Function
    ''' <summary>
    ''' Builds one photovoltaic installation from PannelloFotovoltaico under a new state GUID,
    ''' calculates and saves its file, and adds it to edificio.
    ''' </summary>
    Public Function CreaInstallazioneFotovoltaico() As Archivi.Certificazione.Sostituzione
        On Error Resume Next
        Dim out As New Archivi.Certificazione.Sostituzione
        out.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
        out.StatoImpianto = Guid.NewGuid.ToString

        Dim fotov As New Archivi.cl_SolareFotovoltaico
        fotov.Nome = "Solare fotovoltaico scenario"
        fotov.Stato = out.StatoImpianto
        ' Selects input by area and number of panels, matching the values copied from
        ' PannelloFotovoltaico below.
        fotov.SelezioneUI = Archivi.cl_SolareFotovoltaico.E_SEL_UI.AREA_NUMERO_PANNELLI

        Dim nomeSLRY As String = Archivi.Solare.NomiFile.nomeFileSlrY_2012(folderTemp, fotov.GUID, out.StatoImpianto)
        Dim slr As New Archivi.Solare.clSolarePhv(nomeSLRY, File_DB, folderTemp, True, True)
        slr.Carica()

        slr.Comune = prog.Comune

        With PannelloFotovoltaico
            slr.AreaINPUT_o_MinimaNecessaria = .Area
            slr.Azimut = .Azimut
            slr.IdCollettore = .IDCollettore
            slr.Inclinazione = .Inclinazione
            slr.numPannelli = .NumPannelli
        End With

        slr.Calcola()

        slr.Salva()

        edificio.SolariFotovoltaici.Add(fotov)

        out.GUIDSolareFoto = fotov.GUID

        Return out
    End Function

    ''' <summary>
    ''' Builds a replacement for every used window structure in the project; window replacements are
    ''' not filtered by any per-structure selection.
    ''' </summary>
    Public Function CreaSostituzioneSerramenti() As List(Of Archivi.Certificazione.Sostituzione)
        On Error Resume Next
        Dim cnn = ApriConnessioneDB(False)

        Dim out As New List(Of Archivi.Certificazione.Sostituzione)

        For j = 1 To prog.IstanzaProprieta.gb_numStrutture
            If Not prog.IstanzaProprieta.gb_Strutture(j).utilizzata Then Continue For

            If Not prog.IstanzaProprieta.gb_Strutture(j).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Continue For

            Dim sostituzione As New Archivi.Certificazione.Sostituzione
            sostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
            sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

            With prog.IstanzaProprieta.gb_Strutture(j)
                sostituzione.DescPrima = .Nome
                sostituzione.Uprima = CSng(.U)
                sostituzione.IdPrima = .id
            End With
            ' assegna costo
            Select Case prog.istanzaComune.ZonaClimatica_INDICE
                Case 0, 1, 2
                    sostituzione.CostoIntervento.CostoUnitario = 550
                Case 3, 4, 5
                    sostituzione.CostoIntervento.CostoUnitario = 650
            End Select

            ' The improved copy's id, name and U become the after values of the replacement.
            Dim s = MiglioraFinestra(sostituzione.IdPrima, cnn)
            sostituzione.IdDopo = s.Id
            sostituzione.DescDopo = s.Nome
            sostituzione.Udopo = s.U
            out.Add(sostituzione)
        Next

        clHelperDBSqlCE.ChiudiDB(cnn)

        Return out
    End Function

    ''' <summary>
    ''' Copies a window element with a new identity, SER code and unique name, applies the chosen
    ''' glass and frame to both panes and both frames, recalculates and writes it.
    ''' </summary>
    Private Function MiglioraFinestra(ByVal id As Integer, Optional ByVal cnn As SqlCeConnection = Nothing) As Archivi.Elementi.Finestra
        On Error Resume Next
        Dim f As New Archivi.Elementi.Finestra

        f.RetrieveFromId(File_DB, id, cnn)

        ' aumenta id
        f.Id = 0
        ' guid
        f.GUID = Guid.NewGuid.ToString
        'codice
        f.Codice = "SER" & (Archivi.Elementi.clCollezioneFinestre.LastID(File_DB, cnn) + 1).ToString("000")
        'nome
        Dim nome As String = f.Nome & " " & My.Resources._MIGLIORATA
        Dim cont As Integer = 2
        While Archivi.Elementi.clCollezioneOpache.EsisteElemento(File_DB, nome, 0, cnn)
            nome = f.Nome & " " & My.Resources._MIGLIORATA & " (" & cont & ")"
            cont = cont + 1
        End While
        f.Nome = nome
        'percorso
        f.Percorso = Strumenti.Programma.Get_PercorsoStruttureConfronta

        ' dati sahore
        f.UPrima = f.U


        ' Both panes get the same settings: the chosen glass index, index 0 for frame material and
        ' spacer, and -1 for psiG and Ug.
        f.primoVetro.indexProprieta = TipoVetro
        f.primoVetro.indexMaterialeTelaio = 0
        f.primoVetro.indexDistanziatore = 0
        f.primoVetro.psiG = -1
        f.primoVetro.Ug = -1

        f.secondoVetro.indexProprieta = TipoVetro
        f.secondoVetro.indexMaterialeTelaio = 0
        f.secondoVetro.indexDistanziatore = 0
        f.secondoVetro.psiG = -1
        f.secondoVetro.Ug = -1

        ' Both frames get the same settings: UNI_10077 on, the chosen frame material, type index
        ' 0, thickness 0 and Uf -1.
        f.primoTelaio.UNI_10077 = True
        f.primoTelaio.indexMateriale = TipoTelaio
        f.primoTelaio.indexTipo = 0
        f.primoTelaio.Spessore = 0
        f.primoTelaio.Uf = -1

        f.secondoTelaio.UNI_10077 = True
        f.secondoTelaio.indexMateriale = TipoTelaio
        f.secondoTelaio.indexTipo = 0
        f.secondoTelaio.Spessore = 0
        f.secondoTelaio.Uf = -1

        ' Recalculation runs after all four parts are set, so U reflects the new glass and frame.
        f.Calcolo_Completo()

        f.writeOnDB(File_DB, False, False, False, cnn)

        Return f
    End Function
    ''' <summary>
    ''' Prices shading at 180 per unit, or 100 when window replacement F is also selected.
    ''' </summary>
    Public Function CreaInstallazioneSchermature() As Archivi.Certificazione.Sostituzione
        On Error Resume Next
        Dim out As New Archivi.Certificazione.Sostituzione
        out.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE

        out.Schermatura = Schermature
        out.CostoIntervento.CostoUnitario = 180
        If InterventoSelezionato(TipoInterventi.F) Then out.CostoIntervento.CostoUnitario = 100

        Return out
    End Function
    ''' <summary>
    ''' Prices BACS at 50 per unit over the total dispersing surface, e.g. 400 m² gives a quantity
    ''' of 400; that total is zero until CaricaDatiInvolucro has run.
    ''' </summary>
    Public Function CreaInstallazioneBACS() As Archivi.Certificazione.Sostituzione
        On Error Resume Next
        Dim out As New Archivi.Certificazione.Sostituzione
        out.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
        out.BACS = BACS

        out.CostoIntervento.CostoUnitario = 50
        out.CostoIntervento.Quantita = SuperficieDisperdente.SuperficieTotale

        Return out
    End Function
End Class
End Namespace
