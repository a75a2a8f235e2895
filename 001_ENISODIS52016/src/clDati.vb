' Loads a project's climate data, its heated and unheated zones and its catalogue of building
' structures from SQL Server Compact databases into the in-memory arrays of
' clProgetto.IstanzaProprieta. It also turns combo indexes and province codes into display text.
' AggiornaDati_Comune_Zone_Strutture is the main entry: it opens one connection, can refresh the
' climate values, rebuilds the zone arrays, and then hands the same connection to
' AggiornaStrutture, which rebuilds the structure array from five tables. The zone and structure
' arrays are 1-based, with slot 0 holding an empty placeholder and a count field kept equal to the
' upper bound. The climate refresh must copy the municipality values before the province values,
' because the second step overwrites part of the first. Almost every routine uses On Error Resume
' Next, so a failing statement is skipped and execution goes on.
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi

''' <summary>
''' Holds only Shared members, so it is used without creating an instance; the state it changes
''' lives in the clProgetto passed in and in the databases it reads.
''' </summary>
Public Class clDati

    ''' <summary>
    ''' The members take the values 0, 1 and 2, and SingolaUI equals 2. That is the literal passed
    ''' to CalcolaSuperficieLordaDisperdente in
    ''' Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_SingolaUI.
    ''' </summary>
    Public Enum E_CalcolaSLordaDisperdente
        SingoloLOCALE
        SingolaZR
        SingolaUI
    End Enum

    ''' <summary>
    ''' Combined members are spelled by joining letters that also name members of
    ''' E_SINGOLO_SERVIZIO.
    ''' </summary>
    Public Enum E_SERVIZIO_Centrale_Termica
        H
        W
        HW
        C
        HC
        HCW
    End Enum
    ''' <summary>
    ''' getColoreServizio_HEX gives each of these six members its own colour string.
    ''' </summary>
    Public Enum E_SINGOLO_SERVIZIO
        H
        W
        C
        L
        V
        T
    End Enum

    Public Enum E_POSIZIONE_ISOLANTE
        ESTERNO
        INTERNO
        CENTRALE
        NONISOLATA
        INDETERMINATO
        IE
    End Enum
    Public Enum E_QUALITA_INVOLUCRO
        I
        II
        III
        IV
        V
    End Enum
    ''' <summary>
    ''' Members form three groups: the unprefixed ones, the ACS_ ones and the RAFF_ ones.
    ''' </summary>
    Public Enum E_STATO_ZONA
        EMISSIONE
        REGOLAZIONE
        DISTRIBUZIONE
        ACCUMULO
        GENERAZIONE

        ACS_DISTRIBUZIONE
        ACS_EROGAZIONE
        ACS_ACCUMULO
        ACS_GENERAZIONE

        RAFF_EMISSIONE
        RAFF_REGOLAZIONE
        RAFF_ACCUMULO
    End Enum

    ''' <summary>
    ''' Returns a "#RRGGBB" colour string for one service. Each of the six enum members has its own
    ''' case, so the grey fallback is reached only by an integer cast to the enum that matches no
    ''' member.
    ''' </summary>
    Public Shared Function getColoreServizio_HEX(singoloServizio As E_SINGOLO_SERVIZIO) As String
        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H : Return "#c65152"
            Case E_SINGOLO_SERVIZIO.W : Return "#333333"
            Case E_SINGOLO_SERVIZIO.C : Return "#5282C6"
            Case E_SINGOLO_SERVIZIO.V : Return "#A489C5"
            Case E_SINGOLO_SERVIZIO.L : Return "#FF963C"
            Case E_SINGOLO_SERVIZIO.T : Return "#AAD2FF"
            Case Else : Return "#CCCCCC"
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds gb_Strutture from the tables Struttura, Finestre, PontiTermici, Pavimenti and
    ''' Precalcolate, in that order, appending one entry per row. It also tracks the smallest and
    ''' largest U and Yie among opaque entries. When cnn is given it is used and left open;
    ''' otherwise the sub opens and closes its own connection to the project's relation database.
    ''' Window rows need Finestre_Associazioni data, so that table is read into dictionaries before
    ''' Finestre.
    ''' </summary>
    Public Shared Sub AggiornaStrutture(folder As String, progettoCorrente As clProgetto, Optional cnn As SqlCeConnection = Nothing)
        ' Any runtime error jumps to the following statement, so a bad column value leaves that
        ' field unchanged and the row is still appended.
        On Error Resume Next
        ' Exits without touching any array when there is no project, no property object, an empty
        ' relation database name or no such file. In that case the previously loaded structures
        ' stay as they were.
        If progettoCorrente Is Nothing OrElse progettoCorrente.IstanzaProprieta Is Nothing OrElse Programma.Nome_dbRelazioneCorrente(folder) = "" OrElse Not System.IO.File.Exists(Programma.Nome_dbRelazioneCorrente(folder)) Then
            Exit Sub
        End If

        ' Records who owns the connection: only a connection opened here is closed at the end, so
        ' a caller that passes its own can keep using it afterwards.
        Dim chiudoConnessione As Boolean = cnn Is Nothing
        If chiudoConnessione Then
            clHelperDBSqlCE.ApriConnessione(cnn, Programma.Nome_dbRelazioneCorrente(folder), False)
        End If

        ' Cuts the array back to the placeholder slot 0. Real entries start at index 1, and after
        ' each append gb_numStrutture equals the upper bound.
        progettoCorrente.IstanzaProprieta.gb_numStrutture = 0
        ReDim progettoCorrente.IstanzaProprieta.gb_Strutture(0)
        progettoCorrente.IstanzaProprieta.gb_Strutture(0) = New clProprietaProgetto.STRUTTURA_STRUTTURE
        progettoCorrente.IstanzaProprieta.DizionarioStrutture.Clear()

        ' The bounds start at the opposite extremes so the first opaque value replaces both. If no
        ' opaque entry is seen, they are set back to 0 at the end.
        progettoCorrente.IstanzaProprieta.UOpacheMax = Double.MinValue
        progettoCorrente.IstanzaProprieta.UOpachemin = Double.MaxValue

        progettoCorrente.IstanzaProprieta.YieOpacheMax = Double.MinValue
        progettoCorrente.IstanzaProprieta.YieOpachemin = Double.MaxValue

        ' One command object serves all five queries in turn, and each reader is closed before the
        ' next ExecuteReader.
        Dim command2 As SqlCeCommand = cnn.CreateCommand
        'COSTRUISCO LE STRUTTURE OPACHE DALLA TABELLA DB DELLE STRUTTURE
        command2.CommandText = "SELECT * FROM Struttura ORDER BY Descrizione,DoveDisperdo,k"
        ' Rows arrive sorted by description, side and k, and they keep that order in the array. A
        ' null or already closed reader adds no rows.
        Dim readerStruttura As SqlCeDataReader = command2.ExecuteReader
        If readerStruttura IsNot Nothing Then
            If Not readerStruttura.IsClosed Then
                While readerStruttura.Read
                    ' Grows the array by one and stores a fresh structure in the new last slot
                    ' before filling it; every table below repeats this step.
                    progettoCorrente.IstanzaProprieta.gb_numStrutture += 1
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                    progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                        ' Set only for the parete, pavimento and soffitto types; only those feed
                        ' the U and Yie bounds.
                        Dim opaca As Boolean = False
                        .id = readerStruttura("Idstruttura")
                        .Nome = readerStruttura("descrizione")
                        ' Optional columns are copied only when not null, so a null keeps the
                        ' fresh structure's starting value. Columns such as spessore and k are
                        ' assigned without a check.
                        If readerStruttura("codice") IsNot System.DBNull.Value Then .Codice = readerStruttura("codice")
                        .spessore = readerStruttura("spessore")
                        If readerStruttura("l") IsNot System.DBNull.Value Then .base = readerStruttura("l")
                        If readerStruttura("h") IsNot System.DBNull.Value Then .altezza = readerStruttura("h")
                        ' The k column becomes U, the value used for the bounds below.
                        .U = readerStruttura("k")
                        .Uunica = True
                        .C = readerStruttura("Sfasamento_C1")
                        .Area = readerStruttura("areaimposta") ' lo dovrebbe già ricavare in automatico visto che è alla creazione dell'array
                        'ma attenzione che NON ha la geometria
                        .disposizione_Stringa = readerStruttura("Disposizione")
                        ' The one-letter prefix differs per source table (O, F, X, P, C), so
                        ' entries that share a numeric id across tables still get different GUID
                        ' strings.
                        .GUID = "O" & .id.ToString

                        .Colore = System.Drawing.Color.Silver
                        ' A stored ARGB integer sets the fill colour; a null column keeps the
                        ' silver default.
                        If readerStruttura("ColoreFill") IsNot System.DBNull.Value Then .Colore = System.Drawing.Color.FromArgb(readerStruttura("ColoreFill"))


                        If readerStruttura("guid") IsNot System.DBNull.Value Then
                            .GUIDStruttura = readerStruttura("guid")
                        End If
                        .muroTrombe = False


                        'sistemo su molti progettisti, che ci usano solo per i ponti termici,il  seguente messaggio solo nei
                        'casi di INTERVENTO
                        .boolxHprimoT = readerStruttura("oggettointervento")

                        ' Matching uses the lowercased tipo text. A value outside the six cases
                        ' leaves TipoOpaca at its default, and such a row is not counted as
                        ' opaque.
                        Select Case readerStruttura("tipo").ToString.ToLower
                            Case "parete"
                                ' This test compares the raw column text. The horizontal variant
                                ' is chosen only when tipo is exactly "Parete" and Disposizione is
                                ' exactly "Orizzontale" or "Inclinata"; every other parete row
                                ' becomes a plain parete.
                                If readerStruttura("tipo") = "Parete" And (readerStruttura("Disposizione") = "Orizzontale" Or readerStruttura("Disposizione") = "Inclinata") Then ' ATTENZIONE QUI è POSSIBILE OPACA ORIRZONTALE
                                    .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.parete_orizzontale
                                Else
                                    .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.parete
                                End If
                                opaca = True
                            Case "pavimento"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.pavimento
                                opaca = True
                            Case "soffitto"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.soffitto
                                opaca = True
                            Case "porta"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                            Case "elemento trasparente"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.trasparente
                            Case "cassonetto"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.cassonetto
                        End Select

                        ' Doors get their own structure type. Every other row of this table,
                        ' including transparent elements and cassonetti, is filed as
                        ' STRUTTURA_OPACA.
                        If .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PORTE Then ' maggio 2020
                            .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.porta
                        Else
                            .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        End If

                        ' The text, its abbreviation and its enum are set together so the three
                        ' forms of verso agree. With a null DoveDisperdo all three keep their
                        ' defaults.
                        If readerStruttura("DoveDisperdo") IsNot System.DBNull.Value Then
                            .verso = readerStruttura("DoveDisperdo")
                            .versoAbbr = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAEnum(.verso)

                        End If

                        .schermo_Opaca = readerStruttura("Sfasamento_colore") ' idem sopra sulla costruzione del colore dello schermo delle opache


                        If readerStruttura("note") IsNot System.DBNull.Value Then .note = readerStruttura("note")
                        ' Yie is copied only when the modulus is present; otherwise the
                        ' structure's starting value enters the Yie bounds below.
                        If readerStruttura("Sfasamento_Y12_Modulo") IsNot System.DBNull.Value Then .Yie = readerStruttura("Sfasamento_Y12_Modulo")
                        .SiSfasa = readerStruttura("SiSfasa")

                        If readerStruttura("insufflaggio") IsNot System.DBNull.Value Then .Insufflaggio = readerStruttura("insufflaggio")
                        If readerStruttura("percorso") IsNot System.DBNull.Value Then .percorso = readerStruttura("percorso")
                        If readerStruttura("dataModifica") IsNot System.DBNull.Value Then .dataModifica = readerStruttura("dataModifica")
                        ' Example: opaque rows with U 0.30, 0.25 and 0.50 leave UOpacheMax at 0.50
                        ' and UOpachemin at 0.25. Door, transparent and cassonetto rows move
                        ' neither bound.
                        If opaca Then
                            ' calcolo del max delle U e Yie delle opache (come è fatto in sopaca
                            ' non può essere calcolata come area ponderata
                            progettoCorrente.IstanzaProprieta.UOpacheMax = Math.Max(progettoCorrente.IstanzaProprieta.UOpacheMax, .U)
                            progettoCorrente.IstanzaProprieta.UOpachemin = Math.Min(progettoCorrente.IstanzaProprieta.UOpachemin, .U)

                            progettoCorrente.IstanzaProprieta.YieOpacheMax = Math.Max(progettoCorrente.IstanzaProprieta.YieOpacheMax, .Yie)
                            progettoCorrente.IstanzaProprieta.YieOpachemin = Math.Min(progettoCorrente.IstanzaProprieta.YieOpachemin, .Yie)
                        End If
                    End With

                End While
            End If
        End If
        ' Closed before the command is reused for the next table.
        readerStruttura.Close()

        ' These maps are filled from Finestre_Associazioni and read while windows are loaded. For
        ' each window id the seven lists run in parallel, with one entry per associated row that
        ' is not a thermal bridge. The two Boolean maps only record that a window has at least one
        ' association of each kind.
        Dim _hash_CassonettoAssociato_IDFINESTRA As New Dictionary(Of Integer, Boolean)
        Dim __Cassonetto_DeltaH As New Dictionary(Of Integer, List(Of Single))
        Dim __Cassonetto_H As New Dictionary(Of Integer, List(Of Single))
        Dim __Cassonetto_L As New Dictionary(Of Integer, List(Of Single))
        Dim __Cassonetto_DeltaHBAR As New Dictionary(Of Integer, List(Of Single))
        Dim __Cassonetto_Sopra As New Dictionary(Of Integer, List(Of Boolean))
        Dim __Cassonetto_Id As New Dictionary(Of Integer, List(Of Integer))
        Dim __Cassonetto_TipoStru As New Dictionary(Of Integer, List(Of Integer))
        Dim _PonteTermicoAssociato As New Dictionary(Of Integer, Boolean)

        ' Ordering by idstruttura fixes the order of the entries inside each window's lists.
        command2.CommandText = "SELECT * FROM Finestre_Associazioni ORDER BY idstruttura"
        readerStruttura = command2.ExecuteReader
        If readerStruttura IsNot Nothing Then
            If Not readerStruttura.IsClosed Then
                Dim chiave_ID_finestra As Integer
                While readerStruttura.Read
                    chiave_ID_finestra = readerStruttura("idfinestra")
                    ' Type 4 marks an associated thermal bridge and only sets its flag. Any other
                    ' type is stored as a cassonetto with its dimensions.
                    If readerStruttura("tipostruttura") = 4 Then
                        If Not _PonteTermicoAssociato.ContainsKey(chiave_ID_finestra) Then
                            _PonteTermicoAssociato.Add(chiave_ID_finestra, True)
                        End If
                    Else
                        If Not _hash_CassonettoAssociato_IDFINESTRA.ContainsKey(chiave_ID_finestra) Then
                            _hash_CassonettoAssociato_IDFINESTRA.Add(chiave_ID_finestra, True)
                        End If
                        ' All seven lists are created on a window's first row and grow together,
                        ' so they always have the same length. The copy loop for windows relies on
                        ' this when it indexes every list by the count of __Cassonetto_L.
                        If Not __Cassonetto_L.ContainsKey(chiave_ID_finestra) Then
                            __Cassonetto_L.Add(chiave_ID_finestra, New List(Of Single))
                            __Cassonetto_H.Add(chiave_ID_finestra, New List(Of Single))
                            __Cassonetto_DeltaH.Add(chiave_ID_finestra, New List(Of Single))
                            __Cassonetto_DeltaHBAR.Add(chiave_ID_finestra, New List(Of Single))
                            __Cassonetto_Sopra.Add(chiave_ID_finestra, New List(Of Boolean))
                            __Cassonetto_Id.Add(chiave_ID_finestra, New List(Of Integer))
                            __Cassonetto_TipoStru.Add(chiave_ID_finestra, New List(Of Integer))
                        End If
                        __Cassonetto_L(chiave_ID_finestra).Add(readerStruttura("L"))
                        __Cassonetto_H(chiave_ID_finestra).Add(readerStruttura("h"))
                        __Cassonetto_DeltaH(chiave_ID_finestra).Add(readerStruttura("deltah"))
                        __Cassonetto_DeltaHBAR(chiave_ID_finestra).Add(readerStruttura("DeltaHBar"))
                        ' Posizione 1 is stored as True in the Sopra list; any other value is
                        ' stored as False.
                        __Cassonetto_Sopra(chiave_ID_finestra).Add(readerStruttura("Posizione") = 1)
                        __Cassonetto_Id(chiave_ID_finestra).Add(readerStruttura("idstruttura"))
                        __Cassonetto_TipoStru(chiave_ID_finestra).Add(readerStruttura("TipoStruttura"))
                    End If
                End While
            End If
        End If
        readerStruttura.Close()

        ' The same two lists are handed to Geometria_GetPoligoni for every window row.
        Dim _dove_SONO_IN_SEQUENZA As New List(Of Single)
        Dim _DeltaH_o_BAR_IN_SEQUENZA As New List(Of Single)
        command2.CommandText = "Select * FROM Finestre ORDER BY Descriziones,DoveDisperdo,Uw"
        ' Windows are appended after the opaque structures, continuing the same count, in order of
        ' description, side and Uw.
        readerStruttura = command2.ExecuteReader
        If readerStruttura IsNot Nothing Then
            If Not readerStruttura.IsClosed Then
                While readerStruttura.Read
                    progettoCorrente.IstanzaProprieta.gb_numStrutture += 1
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                    progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                        .id = readerStruttura("IDFinestra")
                        ' A null description is stored as an empty name.
                        If readerStruttura("descriziones") Is System.DBNull.Value Then
                            .Nome = "" ' alla fine viene automaticamente inserito "finestra"
                        Else
                            .Nome = readerStruttura("descriziones")
                        End If
                        If readerStruttura("codice") IsNot System.DBNull.Value Then .Codice = readerStruttura("codice")
                        .spessore = 0 ' ma ha già lo spessore incluso nel valore di trasmittanza
                        .U = readerStruttura("ttot")
                        .Uunica = True
                        ' Window area is glass plus frame, ag1 + af1; Aw below repeats the same
                        ' sum from the stored Ag and Af.
                        .Area = readerStruttura("ag1") + readerStruttura("af1")
                        .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.finestra
                        If readerStruttura("DoveDisperdo") IsNot System.DBNull.Value Then
                            .verso = readerStruttura("DoveDisperdo")
                            .versoAbbr = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAEnum(.verso)

                        End If
                        .base = readerStruttura("Larghezza1")
                        .altezza = readerStruttura("Altezza1")
                        ' The height is built from the first light. Example: Altezza1 1.20 with a
                        ' 0.30 upper light gives 1.50, and a 0.20 lower light on top gives 1.70.
                        If readerStruttura("SopraLuce_1") Then .altezza += readerStruttura("altezzaSopraluce_1")
                        If readerStruttura("sottoluce_1") Then .altezza += readerStruttura("altezzaSottoluce_1")
                        If readerStruttura("Tipo_1") IsNot System.DBNull.Value Then
                            ' For Tipo_1 = 2, a present Altezza2_1 can only raise the height. With
                            ' altezza 1.50 and Altezza2_1 1.80 the result is 1.80; with Altezza2_1
                            ' 1.20 it stays 1.50.
                            Select Case CInt(readerStruttura("Tipo_1"))
                                Case 2
                                    If readerStruttura("Altezza2_1") IsNot System.DBNull.Value Then
                                        Dim H2 As Double = readerStruttura("Altezza2_1")
                                        .altezza = Math.Max(H2, .altezza)
                                    End If
                            End Select
                        End If
                        ' The F prefix keeps window GUIDs apart from those of the other tables.
                        .GUID = "F" & .id.ToString


                        If readerStruttura("guid") IsNot System.DBNull.Value Then
                            .GUIDStruttura = readerStruttura("guid")
                        End If

                        .Colore = System.Drawing.Color.Silver
                        If readerStruttura("ColoreFill") IsNot System.DBNull.Value Then .Colore = System.Drawing.Color.FromArgb(readerStruttura("ColoreFill"))


                        'sistemo su molti progettisti, che ci usano solo per i ponti termici,il  seguente messaggio solo nei
                        'casi di INTERVENTO
                        .boolxHprimoT = readerStruttura("oggettointervento")

                        ' Glass and frame values are stored separately: AG1 and AF1 as Ag and Af,
                        ' LG1 and KL1 as Lg and Psig, KG1 and KF1 as Ug and Uf, and g as ggl.
                        .trasmtau = readerStruttura("TrasmTau")
                        .Ag = readerStruttura("AG1")
                        .Af = readerStruttura("AF1")
                        .Lg = readerStruttura("LG1")
                        .Psig = readerStruttura("KL1")
                        .Aw = .Ag + .Af
                        .Ug = readerStruttura("KG1")
                        .Uf = readerStruttura("KF1")
                        .ggl = readerStruttura("g")


                        .boolNessunaSchermaturaMobile = readerStruttura("boolNessunaSchermaturaMobile")

                        ' Uw is kept apart from U, which comes from ttot, and is set only when
                        ' present.
                        If readerStruttura("Uw") IsNot System.DBNull.Value Then .Uw = readerStruttura("Uw")
                        'Fine serramento speciale
                        .FinestraNonRettangolare = readerStruttura("Tipo_1") <> 0
                        If readerStruttura("note") IsNot System.DBNull.Value Then .note = readerStruttura("note")

                        ' PrimoGeo collects the first-light geometry column by column. Each field
                        ' is copied only when its column is not null, so missing values keep the
                        ' new GEOMETRIA's defaults.
                        .PrimoGeo = New Elementi.Finestra.GEOMETRIA
                        If Not IsDBNull(readerStruttura("Altezza1")) Then
                            .PrimoGeo.Altezza = readerStruttura("Altezza1")
                        End If
                        If Not IsDBNull(readerStruttura("Larghezza1")) Then
                            .PrimoGeo.Larghezza = readerStruttura("Larghezza1")
                        End If
                        If Not IsDBNull(readerStruttura("SpessInf1")) Then
                            .PrimoGeo.SpessInf = readerStruttura("SpessInf1")
                        End If
                        If Not IsDBNull(readerStruttura("SpessSup1")) Then
                            .PrimoGeo.SpessSup = readerStruttura("SpessSup1")
                        End If
                        If Not IsDBNull(readerStruttura("SpessLatSinistro1")) Then
                            .PrimoGeo.SpessLatSinistro = readerStruttura("SpessLatSinistro1")
                        End If
                        If Not IsDBNull(readerStruttura("SpessLatDestro1")) Then
                            .PrimoGeo.SpessLatDestro = readerStruttura("SpessLatDestro1")
                        End If
                        If Not IsDBNull(readerStruttura("NDivVert1")) Then
                            .PrimoGeo.NDivVert = readerStruttura("NDivVert1")
                        End If
                        If Not IsDBNull(readerStruttura("NDivOrizz1")) Then
                            .PrimoGeo.NDivOrizz = readerStruttura("NDivOrizz1")
                        End If
                        If Not IsDBNull(readerStruttura("SpessDivVert1")) Then
                            .PrimoGeo.SpessDivVert = readerStruttura("SpessDivVert1")
                        End If
                        If Not IsDBNull(readerStruttura("SpessDivOrizz1")) Then
                            .PrimoGeo.SpessDivOrizz = readerStruttura("SpessDivOrizz1")
                        End If
                        If readerStruttura("Tipo_1") IsNot System.DBNull.Value Then
                            .PrimoGeo.Tipo = readerStruttura("Tipo_1")
                        End If
                        If readerStruttura("SopraLuce_1") IsNot System.DBNull.Value Then
                            .PrimoGeo.SopraLuce = readerStruttura("SopraLuce_1")
                        End If
                        If readerStruttura("Altezza2_1") IsNot System.DBNull.Value Then
                            .PrimoGeo.Altezza2 = readerStruttura("Altezza2_1")
                        End If
                        If readerStruttura("larghezza2_1") IsNot System.DBNull.Value Then
                            .PrimoGeo.Larghezza2 = readerStruttura("larghezza2_1")
                        End If
                        If readerStruttura("numlati1") IsNot System.DBNull.Value Then
                            .PrimoGeo.numLati = readerStruttura("numlati1")
                        End If
                        If readerStruttura("sottoluce_1") IsNot System.DBNull.Value Then
                            .PrimoGeo.Sottoluce = readerStruttura("sottoluce_1")
                        End If
                        If readerStruttura("altezzaSopraluce_1") IsNot System.DBNull.Value Then
                            .PrimoGeo.AltezzaSopraluce = readerStruttura("altezzaSopraluce_1")
                        End If
                        If readerStruttura("altezzaSottoluce_1") IsNot System.DBNull.Value Then
                            .PrimoGeo.AltezzaSottoluce = readerStruttura("altezzaSottoluce_1")
                        End If
                        If readerStruttura("formaSopraluce_1") IsNot System.DBNull.Value Then
                            .PrimoGeo.formaSopraluce = CInt(readerStruttura("formaSopraluce_1"))
                        End If
                        ' Receives the finished PrimoGeo together with the poligonoesterno and
                        ' poligoniinterni fields and the two shared lists. It must therefore run
                        ' after every PrimoGeo field above is set.
                        Elementi.Finestra.Geometria_GetPoligoni(.PrimoGeo, False, 0, 0, 1, .poligonoesterno, .poligoniinterni, _dove_SONO_IN_SEQUENZA, _DeltaH_o_BAR_IN_SEQUENZA)
                        If readerStruttura("uso_perc_area") IsNot System.DBNull.Value Then .PercApribile = readerStruttura("uso_perc_area")
                        ' TelaioLegno is True when the frame list value is 2 and also when the
                        ' column is null; any other value gives False.
                        If readerStruttura("list1KF1_10077") IsNot System.DBNull.Value Then
                            .TelaioLegno = (readerStruttura("list1KF1_10077") = 2)
                        Else
                            .TelaioLegno = True
                        End If

                        ' A null percorso is stored as an empty string.
                        If readerStruttura("percorso") IsNot System.DBNull.Value Then
                            .percorso = readerStruttura("percorso")
                        Else
                            .percorso = ""
                        End If


                        ' The window gets its own new lists, filled element by element in the
                        ' order read, so later changes to them leave the dictionaries untouched.
                        ' haCassonettoAssociato takes the stored map value, which this sub only
                        ' ever sets to True.
                        If _hash_CassonettoAssociato_IDFINESTRA.ContainsKey(.id) Then
                            .haCassonettoAssociato = _hash_CassonettoAssociato_IDFINESTRA.Item(.id)

                            .Cassonetto_DeltaH = New List(Of Single)
                            .Cassonetto_DeltaHBar = New List(Of Single)
                            .Cassonetto_H = New List(Of Single)
                            .Cassonetto_L = New List(Of Single)
                            .Cassonetto_Sopra = New List(Of Boolean)
                            .Cassonetto_ID = New List(Of Integer)
                            .Cassonetto_TipoStru = New List(Of Integer)
                            ' Example: a window with two associated cassonetti gets lists of two
                            ' entries each. Index 0 describes the same association row in all
                            ' seven lists, and so does index 1.
                            For i = 0 To __Cassonetto_L(.id).Count - 1
                                .Cassonetto_DeltaH.Add(__Cassonetto_DeltaH(.id).Item(i))
                                .Cassonetto_DeltaHBar.Add(__Cassonetto_DeltaHBAR(.id).Item(i))
                                .Cassonetto_H.Add(__Cassonetto_H(.id).Item(i))
                                .Cassonetto_L.Add(__Cassonetto_L(.id).Item(i))
                                .Cassonetto_Sopra.Add(__Cassonetto_Sopra(.id).Item(i))
                                .Cassonetto_ID.Add(__Cassonetto_Id(.id).Item(i))
                                .Cassonetto_TipoStru.Add(__Cassonetto_TipoStru(.id).Item(i))
                            Next
                        End If
                        ' Set only for windows that have a type-4 association; other windows keep
                        ' the default.
                        If _PonteTermicoAssociato.ContainsKey(.id) Then .haPonteAssociato = _PonteTermicoAssociato.Item(.id)

                        If readerStruttura("dataModifica") IsNot System.DBNull.Value Then .dataModifica = readerStruttura("dataModifica")
                    End With

                End While
            End If
        End If
        readerStruttura.Close()

        'COSTRUISCO LE STRUTTURE PONTI TERMICI DALLA TABELLA DB DELLE STRUTTURE
        command2.CommandText = "Select * FROM PontiTermici ORDER BY Descrizione,DoveDisperdo,psiI"
        readerStruttura = command2.ExecuteReader
        If readerStruttura IsNot Nothing Then
            If Not readerStruttura.IsClosed Then
                While readerStruttura.Read
                    ' Thermal bridges are appended after the windows, continuing the same count.
                    progettoCorrente.IstanzaProprieta.gb_numStrutture += 1
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                    progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                        ' nel caso della lettura dallo scorrimento tabella questo campo non serve ma plausibile nel caso delle opache
                        .idPonte = readerStruttura("idPonte")
                        ' Both idPonte and id are read; id is the one that builds the X-prefixed
                        ' GUID below.
                        .id = readerStruttura("id")
                        .Nome = readerStruttura("descrizione")
                        If readerStruttura("codice") IsNot System.DBNull.Value Then .Codice = readerStruttura("codice")
                        .spessore = 0 ' ma ha già lo spessore incluso nel valore di trasmittanza
                        .Area = 0
                        ' psie and psiOI are read without a null check, while a null psiI becomes
                        ' 0.
                        .Psi_e = readerStruttura("psie")
                        .Psi_oi = readerStruttura("psiOI")
                        If readerStruttura("psiI") IsNot System.DBNull.Value Then
                            .Psi_i = readerStruttura("psiI")
                        Else
                            .Psi_i = 0
                        End If

                        ' RicavatoDa and categoria are also read without a null check.
                        .Fonte = readerStruttura("RicavatoDa")
                        .CategoriaPonte = readerStruttura("categoria")
                        ' Categories are compared in upper case. Each listed category sets
                        ' PonteVerticale to True, and any other category leaves it at its default.
                        Select Case .CategoriaPonte.ToUpper
                            Case "PILASTRI", "PARETI INTERNE", "ANGOLI"
                                .PonteVerticale = True
                            Case "PARETE CON PILASTRO"
                                .PonteVerticale = True
                            Case "ANGOLO SPORGENTE CON E SENZA PILASTRO"
                                .PonteVerticale = True
                            Case "ANGOLO RIENTRANTE CON E SENZA PILASTRO"
                                .PonteVerticale = True
                            Case "PARETE ESTERNA CON PARETE INTERNA"
                                .PonteVerticale = True
                            Case "PARETE CON SERRAMENTO"
                                .PonteVerticale = True
                                .PonteVerticale = True ' modificato aprile 2018 per alcuni agosto 2020 ? dovrebbe essere verticale
                        End Select
                        'scambio psiI con psie
                        Select Case progettoCorrente.FiloFisso
                            ' FiloFisso decides which psi becomes U: 0 and 2 take Psi_e, 1 takes
                            ' Psi_i, and any other value leaves U unset. Example: psie 0.12, psiI
                            ' 0.08 and FiloFisso 1 give U 0.08; with psiI null the same case gives
                            ' U 0.
                            Case 0 ' esterno
                                .U = .Psi_e
                            Case 1 'interno
                                .U = .Psi_i
                            Case 2 'mezziria
                                .U = .Psi_e
                        End Select
                        .Uunica = True ' forziamo sempre che abbia valore uguale
                        .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.ponte
                        If readerStruttura("DoveDisperdo") IsNot System.DBNull.Value Then
                            .verso = readerStruttura("DoveDisperdo")
                            .versoAbbr = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAEnum(.verso)

                        End If
                        .GUID = "X" & .id.ToString


                        If readerStruttura("guid") IsNot System.DBNull.Value Then
                            .GUIDStruttura = readerStruttura("guid")
                        End If

                        .Colore = System.Drawing.Color.Silver
                        If readerStruttura("ColoreFill") IsNot System.DBNull.Value Then .Colore = System.Drawing.Color.FromArgb(readerStruttura("ColoreFill"))


                        If readerStruttura("note") IsNot System.DBNull.Value Then .note = readerStruttura("note")


                        'sistemo su molti progettisti, che ci usano solo per i ponti termici,il  seguente messaggio solo nei
                        'casi di INTERVENTO
                        .boolxHprimoT = readerStruttura("oggettointervento")
                        If readerStruttura("dataModifica") IsNot System.DBNull.Value Then .dataModifica = readerStruttura("dataModifica")
                        If readerStruttura("percorso") IsNot System.DBNull.Value Then .percorso = readerStruttura("percorso")

                    End With

                End While
            End If
        End If
        readerStruttura.Close()

        'COSTRUISCO LE PAVIMENTAZIONI 
        command2.CommandText = "Select * FROM Pavimenti ORDER BY Descrizione,DoveDisperdo,htot"
        ' Floors follow the bridges, ordered by description, side and htot.
        readerStruttura = command2.ExecuteReader
        If readerStruttura IsNot Nothing Then
            If Not readerStruttura.IsClosed Then
                While readerStruttura.Read
                    progettoCorrente.IstanzaProprieta.gb_numStrutture += 1
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                    progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                        .id = readerStruttura("idpavimento")
                        .Nome = readerStruttura("descrizione")
                        If readerStruttura("codice") IsNot System.DBNull.Value Then .Codice = readerStruttura("codice")
                        .spessore = 0 ' ma ha già lo spessore incluso nel valore di trasmittanza
                        .U = readerStruttura("htot") ' sese calcolato secondo UNI ISO 13370
                        .Uunica = True
                        ' Floors take their area directly from column a, whereas windows sum glass
                        ' and frame.
                        .Area = readerStruttura("a")
                        .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.pavimento
                        If readerStruttura("DoveDisperdo") IsNot System.DBNull.Value Then
                            .verso = readerStruttura("DoveDisperdo")
                            .versoAbbr = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAEnum(.verso)

                        End If
                        .GUID = "P" & .id.ToString


                        If readerStruttura("guid") IsNot System.DBNull.Value Then
                            .GUIDStruttura = readerStruttura("guid")
                        End If

                        .Colore = System.Drawing.Color.Silver
                        If readerStruttura("ColoreFill") IsNot System.DBNull.Value Then .Colore = System.Drawing.Color.FromArgb(readerStruttura("ColoreFill"))


                        ' Floors are stored with C set to 0, while opaque and precalculated
                        ' entries read it from their tables.
                        .C = 0

                        ' The P column is read without a check. Bprimo, CondTer and Tipo are
                        ' copied only when present, with Tipo going to TipoStruVSTerr.
                        .P = readerStruttura("P")
                        If readerStruttura("bprimo") IsNot System.DBNull.Value Then .Bprimo = readerStruttura("Bprimo")
                        If readerStruttura("CondTer") IsNot System.DBNull.Value Then .CondTerr = readerStruttura("CondTer")
                        If readerStruttura("Tipo") IsNot System.DBNull.Value Then .TipoStruVSTerr = readerStruttura("Tipo")

                        If readerStruttura("note") IsNot System.DBNull.Value Then .note = readerStruttura("Note")

                        'sistemo su molti progettisti, che ci usano solo per i ponti termici,il  seguente messaggio solo nei
                        'casi di INTERVENTO
                        .boolxHprimoT = readerStruttura("oggettointervento")
                        If readerStruttura("dataModifica") IsNot System.DBNull.Value Then .dataModifica = readerStruttura("dataModifica")
                        If readerStruttura("percorso") IsNot System.DBNull.Value Then .percorso = readerStruttura("percorso")


                    End With

                End While
            End If
        End If
        readerStruttura.Close()

        'COSTRUISCO LE STRUTTURE PRECALCOLATE DALLA TABELLA DB DELLE STRUTTURE
        command2.CommandText = "SELECT * FROM Precalcolate ORDER BY Descrizione,DoveDisperdo,valore"
        ' Precalculated structures are appended last, ordered by description, side and valore.
        readerStruttura = command2.ExecuteReader
        If readerStruttura IsNot Nothing Then
            If Not readerStruttura.IsClosed Then
                While readerStruttura.Read
                    progettoCorrente.IstanzaProprieta.gb_numStrutture += 1
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                    progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                        ' Reset for each row, so one row's type never carries over into the next
                        ' row's bounds.
                        Dim opaca As Boolean = False
                        .id = readerStruttura("id")
                        .Nome = readerStruttura("descrizione")
                        If readerStruttura("codice") IsNot System.DBNull.Value Then .Codice = readerStruttura("codice")
                        .spessore = readerStruttura("Spessore")
                        .Area = readerStruttura("areaimposta")

                        ' IIf reads both columns before choosing. With Uunica True and valore
                        ' 0.35, U is 0.35; with Uunica False, U is taken from U1.
                        .U = IIf(readerStruttura("Uunica"), readerStruttura("valore"), readerStruttura("U1"))

                        .Uunica = readerStruttura("Uunica")
                        .base = readerStruttura("L")
                        ' L and H are read here without the null checks that the Struttura table
                        ' uses.
                        .altezza = readerStruttura("H")
                        .schermo_Opaca = readerStruttura("colore")
                        ' Disposizione is stored as a number in this table and is turned into the
                        ' strings that Struttura keeps as text. 0 gives Orizzontale, 1 gives
                        ' Inclinata, and any other value or null gives an empty string.
                        If readerStruttura("Disposizione") Is System.DBNull.Value Then
                            .disposizione_Stringa = ""
                        Else
                            Select Case readerStruttura("Disposizione")
                                Case 0
                                    .disposizione_Stringa = "Orizzontale"
                                Case 1
                                    .disposizione_Stringa = "Inclinata"
                                Case Else
                                    .disposizione_Stringa = ""
                            End Select
                        End If
                        .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                        ' Types 0, 1, 2 and 5 count as opaque for the bounds; types 3, 4 and any
                        ' unlisted value do not. An unlisted value also leaves TipoPrecalcolata at
                        ' its default.
                        Select Case readerStruttura("tipo")
                            Case 0
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.Ubsolo
                                opaca = True
                            Case 1
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.Uchiuso
                                opaca = True
                            Case 2
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.NeperciHoubels
                                opaca = True
                            Case 3
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.Kchiuso
                            Case 4
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.Kpuntuale
                            Case 5
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.RsegnatoNellaForoto
                                opaca = True
                        End Select

                        If readerStruttura("DoveDisperdo") IsNot System.DBNull.Value Then
                            .verso = readerStruttura("DoveDisperdo")
                            .versoAbbr = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = TERMOLOG.Archivi.ClGlobal.VERSO_DaStringaAEnum(.verso)

                        End If
                        ' The C prefix keeps precalculated GUIDs apart from those of the other
                        ' tables.
                        .GUID = "C" & .id.ToString
                        If readerStruttura("guid") IsNot System.DBNull.Value Then
                            .GUIDStruttura = readerStruttura("guid")
                        End If

                        .Colore = System.Drawing.Color.Silver
                        If readerStruttura("ColoreFill") IsNot System.DBNull.Value Then .Colore = System.Drawing.Color.FromArgb(readerStruttura("ColoreFill"))


                        ' Capacita becomes C for precalculated entries.
                        .C = readerStruttura("Capacita")
                        If readerStruttura("note") IsNot System.DBNull.Value Then .note = readerStruttura("note")


                        'sistemo su molti progettisti, che ci usano solo per i ponti termici,il  seguente messaggio solo nei
                        'casi di INTERVENTO
                        .boolxHprimoT = readerStruttura("oggettointervento")
                        If readerStruttura("percorso") IsNot System.DBNull.Value Then .percorso = readerStruttura("percorso")
                        If readerStruttura("dataModifica") IsNot System.DBNull.Value Then .dataModifica = readerStruttura("dataModifica")
                        ' Yie is not read from this table, so a precalculated entry contributes
                        ' its starting Yie value to the Yie bounds.
                        If opaca Then
                            progettoCorrente.IstanzaProprieta.UOpacheMax = Math.Max(progettoCorrente.IstanzaProprieta.UOpacheMax, .U)
                            progettoCorrente.IstanzaProprieta.UOpachemin = Math.Min(progettoCorrente.IstanzaProprieta.UOpachemin, .U)

                            progettoCorrente.IstanzaProprieta.YieOpacheMax = Math.Max(progettoCorrente.IstanzaProprieta.YieOpacheMax, .Yie)
                            progettoCorrente.IstanzaProprieta.YieOpachemin = Math.Min(progettoCorrente.IstanzaProprieta.YieOpachemin, .Yie)
                        End If
                    End With

                End While
            End If
        End If
        readerStruttura.Close()

        readerStruttura = Nothing
        ' The connection is closed only if it was opened at the start of this sub. Clearing cnn
        ' affects only this sub's own parameter.
        If chiudoConnessione Then
            clHelperDBSqlCE.ChiudiDB(cnn)
            cnn = Nothing
        End If
        ' With no opaque entry, a bound still holds its starting extreme and is replaced by 0.
        ' Each of the four bounds is checked on its own.
        If progettoCorrente.IstanzaProprieta.UOpacheMax = Double.MinValue Then ' in caso non abbia opache
            progettoCorrente.IstanzaProprieta.UOpacheMax = 0
        End If
        If progettoCorrente.IstanzaProprieta.UOpachemin = Double.MaxValue Then ' idam
            progettoCorrente.IstanzaProprieta.UOpachemin = 0
        End If
        If progettoCorrente.IstanzaProprieta.YieOpacheMax = Double.MinValue Then ' in caso non abbia opache
            progettoCorrente.IstanzaProprieta.YieOpacheMax = 0
        End If
        If progettoCorrente.IstanzaProprieta.YieOpachemin = Double.MaxValue Then ' idam
            progettoCorrente.IstanzaProprieta.YieOpachemin = 0
        End If
    End Sub

    ''' <summary>
    ''' Loads the municipality record and sets the season day totals. It copies municipality climate
    ''' values and then province climate values into the project's CALCOLO fields. It then
    ''' recomputes the annual and seasonal mean temperatures and the day counts for each month. A
    ''' connection to ClGlobal.File_DB is opened only when none is passed, and it is closed right
    ''' after the municipality is read; the rest works on data already in memory.
    ''' </summary>
    Public Shared Sub Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(NomeComune As String, cnn As SqlCeConnection, progettoCorrente As clProgetto)
        On Error Resume Next
        Dim chiudoCnn As Boolean = cnn Is Nothing
        If cnn Is Nothing Then
            ' When called from AggiornaDati_Comune_Zone_Strutture, cnn is the relation database
            ' connection, so the municipality is read from that database instead.
            clHelperDBSqlCE.ApriConnessione(cnn, ClGlobal.File_DB, False)
        End If

        ' A fresh Comune replaces the previous one before it is filled from the database.
        progettoCorrente.istanzaComune = New Elementi.Comune
        progettoCorrente.istanzaComune.RetrieveFromDb(NomeComune, "", cnn)
        If chiudoCnn Then
            clHelperDBSqlCE.ChiudiDB(cnn)
        End If

        ' Both season totals come from ClGlobal helpers, given the decree and the municipality's
        ' start and end month and day.
        progettoCorrente.ggTotaliRiscaldamento = TERMOLOG.Archivi.ClGlobal.CalcolaGiorniStagioneRiscaldamento_Relazione(progettoCorrente.Decreto, progettoCorrente.istanzaComune.MeseINIZIALE_RISC, progettoCorrente.istanzaComune.MeseFINALE_RISC, progettoCorrente.istanzaComune.GiornoINIZIALE_RISC, progettoCorrente.istanzaComune.GiornoFINALE_RISC)

        progettoCorrente.ggTotaliRaffrescamento = TERMOLOG.Archivi.ClGlobal.CalcolaGiorniStagioneRaffrescamento_Relazione(progettoCorrente.Decreto, progettoCorrente.istanzaComune.MeseINIZIALE_RISC, progettoCorrente.istanzaComune.MeseFINALE_RISC, progettoCorrente.istanzaComune.GiornoINIZIALE_RISC, progettoCorrente.istanzaComune.GiornoFINALE_RISC)
        ' Order matters here. The municipality values are copied first, and the province step then
        ' overwrites the direct and diffuse irradiation and DeltaTheta, so temperature and Pe
        ' remain from the municipality.
        Setta_ValoriCalcolo_uguali_ValoriComune_2013(progettoCorrente)
        Setta_ValoriCalcolo_uguali_ValoriProvincia_2013(progettoCorrente)

        ' These replace the two averages copied by Setta_ValoriCalcolo_uguali_ValoriComune_2013.
        ' The annual average is the plain mean of the 12 monthly temperatures; the seasonal one is
        ' weighted by the heating days in each month.
        Dim MediaAnnuale As Double
        Dim MediaStagionaleRisc As Double

        ' Example for a season from 15 October to 15 April. October weighs 31 - 14 = 17 days,
        ' November and December count fully as months after the start month, and January to March
        ' count fully as months before the end month. April weighs 15 days, and May to September
        ' weigh 0, for 183 days in all.
        For meseRe As Short = 0 To 11
            MediaAnnuale += progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(meseRe)
            Dim numGG As Integer = 0
            If meseRe + 1 = progettoCorrente.istanzaComune.MeseINIZIALE_RISC Then
                ' 2010 is not a leap year, so February always counts 28 days in these weights.
                numGG = Date.DaysInMonth(2010, meseRe + 1) - (progettoCorrente.istanzaComune.GiornoINIZIALE_RISC - 1)
            Else
                If meseRe + 1 = progettoCorrente.istanzaComune.MeseFINALE_RISC Then
                    numGG = progettoCorrente.istanzaComune.GiornoFINALE_RISC
                Else
                    If (meseRe + 1 > progettoCorrente.istanzaComune.MeseINIZIALE_RISC And meseRe + 1 <= 12) Or meseRe + 1 < progettoCorrente.istanzaComune.MeseFINALE_RISC Then
                        numGG = Date.DaysInMonth(2010, meseRe + 1)
                    End If
                End If
            End If
            MediaStagionaleRisc = MediaStagionaleRisc + (numGG * progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(meseRe))
        Next
        progettoCorrente.Comune_Temperatura_MediaAnnuale_CALCOLO = MediaAnnuale / 12
        ' The weighted sum is divided by the municipality's N_GG_Riscaldamento, not by the days
        ' counted in the loop. If that value is 0, the Double division gives Infinity or NaN
        ' rather than raising an error.
        progettoCorrente.Comune_Temperatura_MediaStagionale_RISC_CALCOLO = (MediaStagionaleRisc / progettoCorrente.istanzaComune.N_GG_Riscaldamento)
        For indiceMese As Short = 0 To 11
            ' Arrays use month indexes 0 to 11, while the helper takes months 1 to 12. Cooling
            ' days are simply the full length of each month.
            progettoCorrente.ggMeseRiscaldamento(indiceMese) = Calcolo_Giorni_RISCALDAMENTO_2013(progettoCorrente.Decreto, progettoCorrente.istanzaComune.MeseINIZIALE_RISC, progettoCorrente.istanzaComune.GiornoINIZIALE_RISC, progettoCorrente.istanzaComune.MeseFINALE_RISC, progettoCorrente.istanzaComune.GiornoFINALE_RISC, indiceMese + 1)
            progettoCorrente.ggMeseRaffrescamento(indiceMese) = Date.DaysInMonth(2010, indiceMese + 1)
        Next

        ' Runs last, after every CALCOLO value above has been set.
        progettoCorrente.Comune_AggiornaDati(False)
    End Sub

    ''' <summary>
    ''' Returns the number of heating days that fall in the given month (1 to 12), for a season from
    ''' a start month and day to an end month and day. The season may wrap over the end of the year.
    ''' </summary>
    Public Shared Function Calcolo_Giorni_RISCALDAMENTO_2013(decreto As clProgetto.eDECRETO, MeseINIZIALE As Integer, GiornoINIZIALE As Integer, MeseFINALE As Integer, GiornoFINALE As Integer, mese As Integer) As Integer
        On Error Resume Next
        Dim intGiorni As Integer = 0
        Dim intNonConsiderare As Integer = 0


        ' A season inside one month counts end minus start, and only in that month. Example: 1 to
        ' 20 March gives 19 in March and 0 in every other month.
        If MeseINIZIALE = MeseFINALE And GiornoINIZIALE < GiornoFINALE Then
            'roma caserta
            If mese = MeseINIZIALE Then
                intGiorni = GiornoFINALE - GiornoINIZIALE
            End If
            Return intGiorni
        End If

        ' When start and end are the same day, intGiorni stays 0, so every month returns 0.
        If MeseINIZIALE = MeseFINALE And GiornoINIZIALE = GiornoFINALE Then
            'è sbagliato
            ' lo inserisco perchè in alcuni comuni è stato cancellato il vincolo sui giorni riscad.
            ' quindi in alcuni comuni è inserito come dat di inizio e fine riscaldamento lo stesso giorno
        Else
            ' In every other case the count starts from the month's full length, taken from
            ' ClGlobal.GiorniDiUnMese.
            intGiorni = TERMOLOG.Archivi.ClGlobal.GiorniDiUnMese(mese)

            ' The start month drops the days before the start day. Example: starting on the 15th
            ' of a 31-day month gives 31 - 14 = 17.
            If mese = MeseINIZIALE Then
                intNonConsiderare = GiornoINIZIALE - 1
                intGiorni = intGiorni - intNonConsiderare
            Else

                ' The end month keeps the days up to and including the end day. Example: ending on
                ' the 15th of a 30-day month removes 30 - 15 = 15 days, leaving 15.
                If mese = MeseFINALE Then
                    intNonConsiderare = intGiorni - GiornoFINALE
                    intGiorni = intGiorni - intNonConsiderare

                Else


                    ' For a season that wraps the year, such as October to April, the months
                    ' strictly between end and start (May to September) give 0. Months outside
                    ' that gap keep their full length.
                    If MeseINIZIALE > MeseFINALE And mese > MeseFINALE And (mese < MeseINIZIALE) Then
                        intGiorni = 0
                    Else

                        ' For a season within one year, such as March to May, months before the
                        ' start or after the end give 0.
                        If MeseFINALE > MeseINIZIALE And (mese > MeseFINALE Or mese < MeseINIZIALE) Then
                            intGiorni = 0
                        End If

                    End If


                End If


            End If


        End If

        Return intGiorni
    End Function

    ''' <summary>
    ''' Maps a province code, in any letter case, to a province name. Four names have two codes
    ''' each: CI and SU, FC and FO, LO and LD, PU and PS. An unknown code leaves the name empty, and
    ''' every result passes through ControlliStringhe.controlloStringaDaRegistrare before it is
    ''' returned.
    ''' </summary>
    Public Shared Function Da_Sigla_A_NomeProvincia(sigla As String) As String
        On Error Resume Next
        Dim provincia As String = ""
        Select Case sigla.ToUpper
            Case "AG" : provincia = "Agrigento"
            Case "AL" : provincia = "Alessandria"
            Case "AN" : provincia = "Ancona"
            Case "AO" : provincia = "Aosta"
            Case "AR" : provincia = "Arezzo"
            Case "AP" : provincia = "Ascoli Piceno"
            Case "AQ" : provincia = "L'Aquila"
            Case "AT" : provincia = "Asti"
            Case "AV" : provincia = "Avellino"
            Case "BA" : provincia = "Bari"
            Case "BT" : provincia = "Trani"
            Case "BL" : provincia = "Belluno"
            Case "BN" : provincia = "Benevento"
            Case "BG" : provincia = "Bergamo"
            Case "BI" : provincia = "Biella"
            Case "BO" : provincia = "Bologna"
            Case "BZ" : provincia = "Bolzano"
            Case "BS" : provincia = "Brescia"
            Case "BR" : provincia = "Brindisi"
            Case "CA" : provincia = "Cagliari"
            Case "CL" : provincia = "Caltanissetta"
            Case "CB" : provincia = "Campobasso"
            Case "CI", "SU" : provincia = "Carbonia"
            Case "CE" : provincia = "Caserta"
            Case "CT" : provincia = "Catania"
            Case "CZ" : provincia = "Catanzaro"
            Case "CH" : provincia = "Chieti"
            Case "CN" : provincia = "Cuneo"
            Case "CO" : provincia = "Como"
            Case "CS" : provincia = "Cosenza"
            Case "CR" : provincia = "Cremona"
            Case "KR" : provincia = "Crotone"
            Case "EN" : provincia = "Enna"
            Case "FM" : provincia = "Fermo"
            Case "FE" : provincia = "Ferrara"
            Case "FI" : provincia = "Firenze"
            Case "FG" : provincia = "Foggia"
            Case "FC", "FO" : provincia = "Forlì"
            Case "FR" : provincia = "Frosinone"
            Case "GE" : provincia = "Genova"
            Case "GO" : provincia = "Gorizia"
            Case "GR" : provincia = "Grosseto"
            Case "IM" : provincia = "Imperia"
            Case "IS" : provincia = "Isernia"
            Case "LT" : provincia = "Latina"
            Case "LE" : provincia = "Lecce"
            Case "LC" : provincia = "Lecco"
            Case "LI" : provincia = "Livorno"
            Case "LO", "LD" : provincia = "Lodi"
            Case "LU" : provincia = "Lucca"
            Case "MC" : provincia = "Macerata"
            Case "MN" : provincia = "Mantova"
            Case "MS" : provincia = "Massa"
            Case "MT" : provincia = "Matera"
            Case "ME" : provincia = "Messina"
            Case "MI" : provincia = "Milano"
            Case "MO" : provincia = "Modena"
            Case "MB" : provincia = "Monza"
            Case "NA" : provincia = "Napoli"
            Case "NO" : provincia = "Novara"
            Case "NU" : provincia = "Nuoro"
            Case "OT" : provincia = "Olbia"
            Case "OR" : provincia = "Oristano"
            Case "PD" : provincia = "Padova"
            Case "PA" : provincia = "Palermo"
            Case "PR" : provincia = "Parma"
            Case "PV" : provincia = "Pavia"
            Case "PG" : provincia = "Perugia"
            Case "PU", "PS" : provincia = "Pesaro"
            Case "PE" : provincia = "Pescara"
            Case "PC" : provincia = "Piacenza"
            Case "PI" : provincia = "Pisa"
            Case "PT" : provincia = "Pistoia"
            Case "PN" : provincia = "Pordenone"
            Case "PZ" : provincia = "Potenza"
            Case "PO" : provincia = "Prato"
            Case "RG" : provincia = "Ragusa"
            Case "RA" : provincia = "Ravenna"
            Case "RC" : provincia = "Reggio di Calabria"
            Case "RE" : provincia = "Reggio nell'Emilia"
            Case "RI" : provincia = "Rieti"
            Case "RN" : provincia = "Rimini"
            Case "RM" : provincia = "Roma"
            Case "RO" : provincia = "Rovigo"
            Case "SA" : provincia = "Salerno"
            Case "VS" : provincia = "Villacidro"
            Case "SS" : provincia = "Sassari"
            Case "SV" : provincia = "Savona"
            Case "SI" : provincia = "Siena"
            Case "SR" : provincia = "Siracusa"
            Case "SP" : provincia = "La Spezia"
            Case "SO" : provincia = "Sondrio"
            Case "TA" : provincia = "Taranto"
            Case "TE" : provincia = "Teramo"
            Case "TR" : provincia = "Terni"
            Case "TO" : provincia = "Torino"
            Case "OG" : provincia = "Tortolì"
            Case "TP" : provincia = "Trapani"
            Case "TN" : provincia = "Trento"
            Case "TV" : provincia = "Treviso"
            Case "TS" : provincia = "Trieste"
            Case "UD" : provincia = "Udine"
            Case "VA" : provincia = "Varese"
            Case "VE" : provincia = "Venezia"
            Case "VB" : provincia = "Verbania"
            Case "VC" : provincia = "Vercelli"
            Case "VR" : provincia = "Verona"
            Case "VV" : provincia = "Vibo Valentia"
            Case "VI" : provincia = "Vicenza"
            Case "VT" : provincia = "Viterbo"
        End Select
        provincia = ControlliStringhe.controlloStringaDaRegistrare(provincia, False)
        Return provincia
    End Function
    ''' <summary>
    ''' Acts only when the building's SVAuto_2013 flag is set; otherwise nothing changes. It
    ''' computes the gross dispersing surfaces of one dwelling unit and sums the gross volumes of
    ''' the zones that belong to it.
    ''' </summary>
    Public Shared Sub Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_SingolaUI(Edificio As TERMOLOG.Archivi.Edificio.Edificio, GUID_UI As String, folder As String, progettoCorrente As clProgetto, Optional cnn As SqlCeConnection = Nothing)
        On Error Resume Next
        If Edificio.SVAuto_2013 Then
            ' The unit is looked up by GUID_UI, and its Superfici and volume fields are
            ' overwritten.
            Dim UIcorr = Edificio.GetUnitàImmobiliare(GUID_UI)
            ' The returned object is kept whole in Superfici, and its SuperficieTotale is also
            ' copied into Superficie_2013.
            UIcorr.Superfici = TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300.CalcolaSuperficieLordaDisperdente(2, GUID_UI, folder, progettoCorrente, cnn)
            UIcorr.Superficie_2013 = UIcorr.Superfici.SuperficieTotale
            Dim volume_tot As Double
            Dim volume_Tot_no_raff As Double
            Dim numZone = progettoCorrente.IstanzaProprieta.gb_numZone
            ' Zones are matched by GUIDUI_ZR, and slot 0 is skipped. Example: two zones of 300 and
            ' 200 in the unit, with the second having RAFFassente set, give 500 for H and 300 for
            ' C.
            For s = 1 To numZone
                If progettoCorrente.IstanzaProprieta.gb_Zone(s).GUIDUI_ZR = GUID_UI Then
                    volume_tot += progettoCorrente.IstanzaProprieta.gb_Zone(s).VLordo
                    If Not progettoCorrente.IstanzaProprieta.gb_Zone(s).RAFFassente Then
                        volume_Tot_no_raff += progettoCorrente.IstanzaProprieta.gb_Zone(s).VLordo
                    End If
                End If
            Next
            UIcorr.VolumeLordo_H_2013 = volume_tot
            UIcorr.VolumeLordo_C_2013 = volume_Tot_no_raff
        End If
    End Sub

    ''' <summary>
    ''' Main reload entry. It exits when the relation database file is missing. Otherwise it opens
    ''' one connection, can refresh the climate data through it, rebuilds the heated zones with
    ''' their rooms, rebuilds the unheated zones, and then rebuilds the structures on the same
    ''' connection before closing it. Because the connection is passed in already open, neither
    ''' called routine opens or closes its own.
    ''' </summary>
    Public Shared Sub AggiornaDati_Comune_Zone_Strutture(folder As String, progettoCorrente As clProgetto, Optional AggiornaComune As Boolean = True)
        On Error Resume Next
        If Not System.IO.File.Exists(Programma.Nome_dbRelazioneCorrente(folder)) Then
            Exit Sub
        End If

        Dim cnn As SqlCeConnection = Nothing
        ' The only connection used by the whole reload; it is closed at the very end.
        clHelperDBSqlCE.ApriConnessione(cnn, Programma.Nome_dbRelazioneCorrente(folder), False)

        If AggiornaComune Then
            Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(progettoCorrente.Comune, cnn, progettoCorrente)
        End If

        ' Same placeholder-slot reset as for structures: after each append, gb_numZone equals the
        ' upper bound.
        progettoCorrente.IstanzaProprieta.gb_numZone = 0
        ReDim progettoCorrente.IstanzaProprieta.gb_Zone(0)
        progettoCorrente.IstanzaProprieta.gb_Zone(0) = New clProprietaProgetto.TIPO_ZONE

        Dim command2 As SqlCeCommand = cnn.CreateCommand
        Dim readerCorr As SqlCeDataReader
        command2.CommandText = "SELECT * FROM ZoneRiscaldate"
        ' For each zone, the room and ZoneRiscaldate2 queries run on the same command while this
        ' zone reader stays open.
        Dim readerZone As SqlCeDataReader = command2.ExecuteReader
        If readerZone IsNot Nothing Then
            If Not readerZone.IsClosed Then

                While readerZone.Read
                    progettoCorrente.IstanzaProprieta.gb_numZone += 1
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numZone)
                    progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numZone) = New clProprietaProgetto.TIPO_ZONE
                    With progettoCorrente.IstanzaProprieta.gb_Zone(progettoCorrente.IstanzaProprieta.gb_numZone)
                        .Nome = readerZone("descrizione").Value
                        .id = readerZone("idZona").Value
                        .Tipo = readerZone("classificazione").Value
                        .GeometriaAutomatica = readerZone("boolGeometriaGrafica").Value
                        .Classificazione = readerZone("Classificazione").Value
                        .SubClassificazione = readerZone("SubClassificazione").Value

                        .SLorda = readerZone("SupLorda").Value
                        .SUtile = readerZone("supUtile").Value
                        .VLordo = readerZone("volume").Value
                        .VNetto = readerZone("VolumeNetto").Value
                        .HNetta = readerZone("Hmedia").Value
                        .HLorda = readerZone("HmediaLorda").Value
                        .Tint_Risc = readerZone("Tint").Value
                        .Tint_Raff = readerZone("TIntEstivo").Value
                        .GUIDUI_ZR = readerZone("guid_ui").Value
                        .GUIDZona = readerZone("guid").Value
                        .N = readerZone("NEff").Value
                        .ACSassente = readerZone("boolACSassente").Value
                        .Til = readerZone("TInt").Value
                        ' Tie is overwritten only when the summer temperature is present, whereas
                        ' Tint_Raff above reads the same column without a check.
                        If readerZone("TIntEstivo").Value IsNot System.DBNull.Value Then
                            .Tie = readerZone("TIntEstivo").Value
                        End If

                        ' Classificazione 9 sets both FIil and FIie to 90; any other value sets
                        ' them to 50.
                        If readerZone("Classificazione").Value = 9 Then
                            .FIil = 90
                            .FIie = 90
                        Else
                            .FIil = 50
                            .FIie = 50
                        End If


                        ' Both start as absent; a matching ZoneRiscaldate2 row below can switch
                        ' them on.
                        .RAFFassente = True
                        .ILLAssente = True


                        ' The @idZona parameter set here also serves the ZoneRiscaldate2 query
                        ' below. It is cleared first so only the current zone's id is bound.
                        command2.Parameters.Clear()
                        command2.Parameters.AddWithValue("@idZona", readerZone("idZona").Value)
                        command2.CommandText = "SELECT * FROM Locali WHERE IdZona=@idZona"
                        readerCorr = command2.ExecuteReader
                        If Not readerCorr.IsClosed Then
                            While readerCorr.Read
                                .numLoc += 1
                                ' The per-room arrays are resized together, so index numLoc refers
                                ' to the same room in each of them.
                                ReDim Preserve .Locali_Nomi(.numLoc), .idLocale(.numLoc), .Locali_Vnetto(.numLoc), .Locali_Sutile(.numLoc), .Locali_Grafico(.numLoc), .Locali_NMin(.numLoc), .Locali_Tprogetto_H(.numLoc), .Locali_Tprogetto_C(.numLoc), .Locali_GUID(.numLoc), .Locali_Hnetta(.numLoc), .Locali_Percvent(.numLoc), .Locali_ScheduleLocale(.numLoc), .Locali_VentilazioneMeccanica(.numLoc)
                                .Locali_Hnetta(.numLoc) = readerCorr("HNetta").Value
                                .Locali_Nomi(.numLoc) = readerCorr("Locale").Value
                                .idLocale(.numLoc) = readerCorr("IdLocale").Value
                                .Locali_Vnetto(.numLoc) = readerCorr("Volume").Value
                                .Locali_Sutile(.numLoc) = readerCorr("SUtile").Value
                                ' True only when the stored GUIDGrafica text is "-1".
                                .Locali_Grafico(.numLoc) = readerCorr("GUIDGrafica").Value = "-1"

                                .Locali_NMin(.numLoc) = readerCorr("NMin").Value
                                .Locali_Tprogetto_H(.numLoc) = readerCorr("TProgetto").Value
                                ' Null columns get fixed values here: TProgetto_C becomes 26,
                                ' VentilazioneQuota becomes 0 and ScheduleLocale becomes False.
                                If readerCorr("TProgetto_C").Value Is System.DBNull.Value Then
                                    .Locali_Tprogetto_C(.numLoc) = 26

                                Else
                                    .Locali_Tprogetto_C(.numLoc) = readerCorr("TProgetto_C").Value
                                End If

                                .Locali_GUID(.numLoc) = readerCorr("GUID").Value
                                If readerCorr("VentilazioneQuota").Value Is System.DBNull.Value Then
                                    .Locali_Percvent(.numLoc) = 0
                                Else
                                    .Locali_Percvent(.numLoc) = readerCorr("VentilazioneQuota").Value
                                End If

                                If readerCorr("ScheduleLocale").Value Is System.DBNull.Value Then
                                    .Locali_ScheduleLocale(.numLoc) = False
                                Else
                                    .Locali_ScheduleLocale(.numLoc) = readerCorr("ScheduleLocale").Value
                                End If


                            End While
                            readerCorr.Close()
                        End If

                        ' Reuses the @idZona parameter bound for the rooms query.
                        command2.CommandText = "SELECT * FROM ZoneRiscaldate2 WHERE IDZona=@idZona"
                        readerCorr = command2.ExecuteReader
                        ' Only the first matching row is read. Without one, RAFFassente and
                        ' ILLAssente stay True and the other fields keep their defaults.
                        If readerCorr.Read Then
                            .RAFFassente = Not readerCorr("boolRaffrescamentoPresente").Value
                            .ILLAssente = Not readerCorr("boolIlluminazionePresente").Value
                            If readerCorr("ventilazioneGenerale").Value IsNot System.DBNull.Value Then .ventilazioneGenerale = readerCorr("ventilazioneGenerale").Value
                            If readerCorr("boolVentilazione_DiZona").Value IsNot System.DBNull.Value Then .VentilazioneZona = readerCorr("boolVentilazione_DiZona").Value
                            If readerCorr("VentilazionePercentuale").Value IsNot System.DBNull.Value Then .VentilazionePercentuale = readerCorr("VentilazionePercentuale").Value

                            If readerCorr("boolIlluminazionePresente_DiZona").Value IsNot System.DBNull.Value Then .illuminazioneZona = readerCorr("boolIlluminazionePresente_DiZona").Value
                            ' The zone lighting flag ends up True only when both the zone-level
                            ' flag and the general presence flag are True. Example: zone True and
                            ' general False give False.
                            If readerCorr("boolIlluminazionePresente").Value IsNot System.DBNull.Value Then .illuminazioneZona = .illuminazioneZona And readerCorr("boolIlluminazionePresente").Value

                            ' Chiusa is copied only when present.
                            If readerCorr("chiusa").Value IsNot System.DBNull.Value Then
                                .Chiusa = readerCorr("chiusa").Value
                            End If
                        End If
                        readerCorr.Close()
                    End With

                End While
            End If
        End If

        ' The parameters are cleared so the unheated-zone queries start without @idZona.
        readerZone.Close()
        command2.Parameters.Clear()


        ' Same placeholder-slot reset for the unheated zones and gb_numZoneNon.
        progettoCorrente.IstanzaProprieta.gb_numZoneNon = 0
        ReDim progettoCorrente.IstanzaProprieta.gb_ZoneNon(0)
        progettoCorrente.IstanzaProprieta.gb_ZoneNon(0) = New clProprietaProgetto.TIPO_ZONE

        command2.CommandText = "SELECT * FROM ZoneNonRiscaldate"
        readerZone = command2.ExecuteReader
        If Not readerZone.IsClosed Then
            ' Collects (new GUID, zone id) pairs for rows whose GUID was empty. They are written
            ' back with UPDATE only after the read loop has finished.
            Dim listErrori As New List(Of Object())
            While readerZone.Read
                progettoCorrente.IstanzaProprieta.gb_numZoneNon += 1
                ReDim Preserve progettoCorrente.IstanzaProprieta.gb_ZoneNon(progettoCorrente.IstanzaProprieta.gb_numZoneNon)
                progettoCorrente.IstanzaProprieta.gb_ZoneNon(progettoCorrente.IstanzaProprieta.gb_numZoneNon) = New clProprietaProgetto.TIPO_ZONE
                With progettoCorrente.IstanzaProprieta.gb_ZoneNon(progettoCorrente.IstanzaProprieta.gb_numZoneNon)
                    .Nome = readerZone("descrizione").Value
                    .id = readerZone("IDZonaN").Value
                    ' A null TipoZNRindex becomes 0.
                    .TipoZNR = IIf(readerZone("TipoZNRindex").Value Is System.DBNull.Value, 0, readerZone("TipoZNRindex").Value)


                    .VNetto = readerZone("Volumenetto").Value
                    .N = readerZone("nvero").Value

                    ' When no colour is stored, the fill is LightYellow.
                    If Not readerZone("ColoreFill").Value Is System.DBNull.Value Then
                        .ColoreFill = System.Drawing.Color.FromArgb(readerZone("ColoreFill").Value)
                    Else
                        .ColoreFill = System.Drawing.Color.LightYellow
                    End If

                    ' Neighbour and correction fields from here to Pindex are read without null
                    ' checks.
                    .cmbAmbienteEsternoZNR = readerZone("listindexAmbienteConfinante").Value
                    .btrxZNR = readerZone("FattoreCorrezioneB").Value
                    .Tint_Raff = readerZone("T_raff").Value
                    .Tint_Risc = readerZone("T_risc").Value
                    .OccupContinuaZConf = readerZone("OccupazContinua").Value

                    .StessoFabbricatoZConf = readerZone("StessoFabbricato").Value
                    .baZConf = readerZone("CoefficientePosizioneB").Value
                    .UimZConf = readerZone("Uim").Value
                    .UemZConf = readerZone("Uem").Value
                    .PZConf = readerZone("Pindex").Value

                    .GUIDZona = readerZone("GUID").Value
                    ' An empty stored GUID is replaced by a newly generated one, and the pair is
                    ' queued for the database update below.
                    If .GUIDZona = "" Then
                        .GUIDZona = Guid.NewGuid.ToString
                        readerZone("GUID").Value = .GUIDZona
                        listErrori.Add(New Object() {.GUIDZona, .id})
                    End If

                    .EscludiRaffrescamento_SerreSolari = readerZone("EscludiRaffrescamento_SerreSolari").Value
                    .Classificazione = readerZone("classificazione").Value

                    ' Each unheated zone gets exactly one placeholder room at index 1, named "-"
                    ' with id 0, and numLoc is set to 1.
                    .numLoc = 1
                    ReDim Preserve .Locali_Nomi(.numLoc), .idLocale(.numLoc)
                    .Locali_Nomi(.numLoc) = "-"
                    .idLocale(.numLoc) = 0

                End With

            End While
            ' Runs one parameterised UPDATE per queued pair, matching on IDZonaN, so the generated
            ' GUID is stored and read back on the next load.
            For Each valoriAggiornamento As Object() In listErrori
                command2.CommandText = "UPDATE ZoneNonRiscaldate SET [Guid]=@guid WHERE IDZonaN=@idZonaN"
                command2.Parameters.Clear()
                command2.Parameters.AddWithValue("@guid", valoriAggiornamento(0))
                command2.Parameters.AddWithValue("@idZonaN", valoriAggiornamento(1))
                command2.ExecuteNonQuery()
            Next

        End If

        ' After this reader closes, AggiornaStrutture rebuilds the structures on the same
        ' connection and leaves it open, because it did not open it.
        readerZone.Close()

        'COSTRUISCO LE STRUTTURE OPACHE DALLA TABELLA DB DELLE STRUTTURE
        AggiornaStrutture(folder, progettoCorrente, cnn)


        ' The single close of the shared connection, after zones and structures are both loaded.
        clHelperDBSqlCE.ChiudiDB(cnn)

    End Sub

    ''' <summary>
    ''' Copies the municipality's 12 monthly values of temperature, direct and diffuse irradiation,
    ''' Pe and DeltaTheta into the project's CALCOLO fields, indexed 0 to 11. It also copies the
    ''' seasonal and annual mean temperatures.
    ''' </summary>
    Private Shared Sub Setta_ValoriCalcolo_uguali_ValoriComune_2013(ByRef progettoCorrente As clProgetto)
        On Error Resume Next
        For indiceMese As Short = 0 To 11
            progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(indiceMese) = progettoCorrente.istanzaComune.Temperatura_MediaMensile_2013(indiceMese)
            progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(indiceMese) = progettoCorrente.istanzaComune.Irradiazione_Diretta_H_2013(indiceMese)
            progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(indiceMese) = progettoCorrente.istanzaComune.Irradiazione_Diffusa_H_2013(indiceMese)
            progettoCorrente.Comune_Pe_CALCOLO(indiceMese) = progettoCorrente.istanzaComune.Pe_2013(indiceMese)
            progettoCorrente.Comune_DeltaTheta_CALCOLO(indiceMese) = progettoCorrente.istanzaComune.DeltaTheta_2013(indiceMese)
        Next
        progettoCorrente.Comune_Temperatura_MediaStagionale_RISC_CALCOLO = progettoCorrente.istanzaComune.Temperatura_MediaStagionale_RISC_2013
        progettoCorrente.Comune_Temperatura_MediaAnnuale_CALCOLO = progettoCorrente.istanzaComune.Temperatura_MediaAnnuale_2013
    End Sub
    ''' <summary>
    ''' Loads a second Comune record from Programma.Nome_db, found by the full province name derived
    ''' from the municipality's province code. Its monthly values then overwrite part of the CALCOLO
    ''' fields set just before.
    ''' </summary>
    Private Shared Sub Setta_ValoriCalcolo_uguali_ValoriProvincia_2013(ByRef progettoCorrente As clProgetto)
        On Error Resume Next
        Dim elemComuneCorrispondente As New Elementi.Comune
        Dim nomeProvincia As String = progettoCorrente.istanzaComune.Provincia
        ' The code is turned into a full name first, because the lookup below is by name.
        nomeProvincia = Da_Sigla_A_NomeProvincia(nomeProvincia)


        'gennaio 2016 - la Pe 2016 non necessita ancora della correzione
        'fine gennaio 2016
        elemComuneCorrispondente.RetrieveFromDbSqlCE(nomeProvincia, Programma.Nome_db)
        ' Only direct irradiation, diffuse irradiation and DeltaTheta are replaced; temperatures
        ' and Pe keep the municipality values.
        For indiceMese As Integer = 0 To 11
            progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(indiceMese) = elemComuneCorrispondente.Irradiazione_Diretta_H_2013(indiceMese)
            progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(indiceMese) = elemComuneCorrispondente.Irradiazione_Diffusa_H_2013(indiceMese)
            progettoCorrente.Comune_DeltaTheta_CALCOLO(indiceMese) = elemComuneCorrispondente.DeltaTheta_2013(indiceMese)
        Next
        elemComuneCorrispondente = Nothing
    End Sub
    ''' <summary>
    ''' Maps a combo index from 0 to 6 to the resource text shown for it; any other index gives an
    ''' empty string.
    ''' </summary>
    Public Shared Function Stampa_Emissione_TerminaleErogazione_HMaggiore4m(cmbDescrizione_11300 As Integer) As String
        On Error Resume Next
        Select Case cmbDescrizione_11300
            Case 0 : Return My.Resources.Resources.Generatore_d_aria_calda_singol
            Case 1 : Return My.Resources.Resources.Aerotermi_ad_acqua
            Case 2 : Return My.Resources.Resources.Generatore_d_aria_calda_singol0
            Case 3 : Return My.Resources.Resources.Strisce_radianti_ad_acqua_a_va
            Case 4 : Return My.Resources.Resources.Riscaldatori_a_infrarossi
            Case 5 : Return My.Resources.Resources.Pannelli_a_pavimento_annegati
            Case 6 : Return My.Resources.Resources.Pannelli_a_pavimento_isolati0
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Maps a combo index from 0 to 8 to its resource text; any other index gives an empty string.
    ''' </summary>
    Public Shared Function Stampa_Emissione_TerminaleErogazione_HMinore4m(cmbTerminaliErogazione_11300 As Integer) As String
        On Error Resume Next
        Select Case cmbTerminaliErogazione_11300
            Case 0 : Return My.Resources.Resources.Radiatori_su_parete_esterna_is
            Case 1 : Return My.Resources.Resources.Radiatori_su_parete_interna
            Case 2 : Return My.Resources.Resources.Ventilconvettori_valori_riferi
            Case 3 : Return My.Resources.Resources.Termoconvettori
            Case 4 : Return My.Resources.Resources.Bocchette_in_sistemi_ad_aria_c
            Case 5 : Return My.Resources.Resources.Pannelli_isolati_annegato_a_pa
            Case 6 : Return My.Resources.Resources.Pannelli_non_isolati_annegati_
            Case 7 : Return My.Resources.Resources.Pannelli_annegati_a_soffitto
            Case 8 : Return My.Resources.Resources.Pannelli_a_parete
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Maps a regulation combo index from 0 to 5 to its resource text; any other index gives an
    ''' empty string.
    ''' </summary>
    Public Shared Function Stampa_TipoRegolazione(cmbTipoRegolazione_11300 As Integer) As String
        On Error Resume Next
        Select Case cmbTipoRegolazione_11300
            Case 0 : Return My.Resources.Resources.Solo_climatica_compensazione_c
            Case 1 : Return My.Resources.Resources.Solo_ambiente_con_regolazione
            Case 2 : Return My.Resources.Resources.Climatica_ambiente_con_regolat
            Case 3 : Return My.Resources.Resources.Solo_zona_con_regolatore
            Case 4 : Return My.Resources.Resources.Climatica_zona_con_regolatore
            Case 5 : Return My.Resources.Resources.Regolazione_manuale
            Case Else : Return ""
        End Select
    End Function

End Class
