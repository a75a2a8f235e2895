' Rebuilds the current project's in-memory catalogue of building components from the project's SQL
' Server CE relation database. One shared routine reads five tables in turn: opaque structures,
' windows, thermal bridges, ground floors and precalculated structures. Each row is appended to
' one growing array on the project's property instance, so all five kinds share one numbering.
' Window-to-box and window-to-bridge associations are read before the windows, because each window
' row looks them up by its id. Running minimum and maximum U and Yie values over opaque entries
' are kept alongside and settled to zero at the end if no opaque entry was found.
Imports LOGICAL.Strumenti
Imports TERMOLOG.Strumenti
Imports LOGICAL.ArchivioBase

Imports System.Data.SqlServerCe

Imports TERMOLOG.Archivi.Elementi.Finestra

Partial Public Class clDati


#Region "STRUTTURE"


    ''' <summary>
    ''' AGGIORNAMENTO DELLE STRUTTURE
    ''' </summary>
    Public Shared Sub AggiornaStrutture(ByVal folder As String, ByVal progettoCorrente As clProgetto, Optional ByVal cnn As SqlCeConnection = Nothing)

        ' With this handler, any runtime error moves execution to the next statement. A row whose
        ' field fails to convert still gets appended, with only that field left unset, and the
        ' loop carries on.
        On Error Resume Next

        ' Exits before any project state is reset, so a missing project or property instance
        ' leaves the existing catalogue untouched.
        If (progettoCorrente Is Nothing) OrElse (progettoCorrente.IstanzaProprieta Is Nothing) Then Exit Sub
        ' No database name for the folder, or a name pointing to a file that does not exist, also
        ' exits before anything is cleared.
        If Nome_dbRelazioneCorrente(folder) = "" Then Exit Sub

        If Not System.IO.File.Exists(Nome_dbRelazioneCorrente(folder)) Then Exit Sub

        'Vengo chiamato spesso da clDiagnostica, passo se possibile la connessione e non ne apro una nuova
        Dim lConnAperta As Boolean = cnn Is Nothing
        ' The flag records whether this method owns the connection. Only a connection opened here
        ' is closed at the end. A caller-supplied one stays open for the caller's later use.
        If lConnAperta Then
            clHelperDBSqlCE.ApriConnessione(cnn, Nome_dbRelazioneCorrente(folder), False)
        End If

        ' Index 0 is a blank placeholder, and real entries start at index 1, so gb_numStrutture is
        ' both the count and the last used index. For example, three Struttura rows leave indices
        ' 0..3 and a count of 3.
        progettoCorrente.IstanzaProprieta.gb_numStrutture = 0
        ReDim progettoCorrente.IstanzaProprieta.gb_Strutture(0)
        progettoCorrente.IstanzaProprieta.gb_Strutture(0) = New clProprietaProgetto.STRUTTURA_STRUTTURE()
        ' The dictionary is only emptied here, alongside the array. This method adds nothing to
        ' it.
        progettoCorrente.IstanzaProprieta.DizionarioStrutture.Clear()

        ' The extremes start at the opposite sentinels so the first opaque value replaces both.
        ' They are tested against these same sentinels after all tables are read.
        progettoCorrente.IstanzaProprieta.UOpacheMax = Double.MinValue
        progettoCorrente.IstanzaProprieta.UOpachemin = Double.MaxValue
        progettoCorrente.IstanzaProprieta.YieOpacheMax = Double.MinValue
        progettoCorrente.IstanzaProprieta.YieOpachemin = Double.MaxValue

        ' One command object serves all six queries. Its text is replaced and it is run again only
        ' after the previous reader has been closed.
        Dim lComando As SqlCeCommand = cnn.CreateCommand
        ' Rows are appended in this order, so within the opaque block the array follows
        ' description, then dispersion direction, then U.
        lComando.CommandText = "SELECT * FROM Struttura ORDER BY Descrizione,DoveDisperdo,k"
        ' Opaque structures come first, so they occupy the lowest indices, followed by windows,
        ' bridges, ground floors and precalculated entries.
        Dim tableStru As SqlCeDataReader = lComando.ExecuteReader
        If (Not tableStru Is Nothing) AndAlso (Not tableStru.IsClosed) Then
            Do While tableStru.Read
                With progettoCorrente.IstanzaProprieta
                    .gb_numStrutture += 1
                    ' ReDim Preserve grows the array by one slot per row and keeps earlier
                    ' entries. The new slot then gets a fresh structure instance so no values
                    ' carry over from a previous row.
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                    progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE()
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                        ' Marks whether this row takes part in the U and Yie extremes. It is set
                        ' only for wall, roof, floor and ceiling types.
                        Dim isOpaca As Boolean = False

                        .id = CLng(tableStru("Idstruttura"))
                        .Nome = CStr(tableStru("descrizione"))
                        If Not tableStru("codice") Is DBNull.Value Then .Codice = CStr(tableStru("codice"))
                        .spessore = CDbl(tableStru("spessore"))
                        If Not tableStru("l") Is DBNull.Value Then .base = CDbl(tableStru("l"))
                        If Not tableStru("h") Is DBNull.Value Then .altezza = CDbl(tableStru("h"))
                        ' The column k supplies the U value for opaque structures, and Uunica is
                        ' always true for this table.
                        .U = CDbl(tableStru("k"))
                        .Uunica = True
                        .C = CDbl(tableStru("Sfasamento_C1"))
                        .Area = CDbl(tableStru("areaimposta"))
                        .disposizione_Stringa = CStr(tableStru("Disposizione"))
                        ' The one-letter prefix keeps keys from different tables apart. Id 12
                        ' becomes "O12" here but "F12" for a window, "X12" for a bridge, "P12" for
                        ' a ground floor and "C12" for a precalculated entry.
                        .GUID = "O" & .id.ToString
                        ' Silver is the fallback colour. A stored ColoreFill integer is read as an
                        ' ARGB value and replaces it.
                        .Colore = Drawing.Color.Silver
                        If Not tableStru("ColoreFill") Is DBNull.Value Then
                            .Colore = Drawing.Color.FromArgb(CInt(tableStru("ColoreFill")))
                        End If
                        If Not tableStru("guid") Is DBNull.Value Then .GUIDStruttura = CStr(tableStru("guid"))
                        .muroTrombe = False

                        .boolxHprimoT = CBool(tableStru("oggettointervento"))

                        ' The type text is lowercased for the case match. A type matching no case
                        ' leaves TipoOpaca at the new instance's default.
                        Select Case tableStru("tipo").ToString.ToLower
                            Case "parete"
                                ' Here the raw column values are compared exactly. Only "Parete"
                                ' with disposition exactly "Orizzontale" or "Inclinata" is classed
                                ' as a roof, and every other wall row is classed as a wall.
                                If tableStru("tipo") = "Parete" And (tableStru("Disposizione") = "Orizzontale" Or tableStru("Disposizione") = "Inclinata") Then
                                    .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                                Else
                                    .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                End If
                                isOpaca = True
                            Case "pavimento"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                                isOpaca = True
                            Case "soffitto"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                isOpaca = True
                            Case "porta"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                            Case "elemento trasparente"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                            Case "cassonetto"
                                .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                        End Select
                        ' Doors become an opening kind of opaque structure. Every other row from
                        ' this table, including unmatched types, is a plain opaque structure.
                        If .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PORTE Then
                            .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                        Else
                            .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        End If


                        ' The direction text is kept as read and also converted once into its
                        ' abbreviated text and enum forms, so later code need not parse it again.
                        ' The same three-step conversion is repeated for every table below.
                        If Not tableStru("DoveDisperdo") Is DBNull.Value Then
                            .verso = CStr(tableStru("DoveDisperdo"))
                            .versoAbbr = clGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = clGlobal.VERSO_DaStringaAEnum(.verso)
                        End If
                        .schermo_Opaca = CInt(tableStru("Sfasamento_colore"))
                        If Not tableStru("note") Is DBNull.Value Then .note = CStr(tableStru("note"))

                        ' Yie is read only when present. A null leaves the new instance's default,
                        ' and that default is what enters the Yie extremes for an opaque row.
                        If Not tableStru("Sfasamento_Y12_Modulo") Is DBNull.Value Then .Yie = CDbl(tableStru("Sfasamento_Y12_Modulo"))
                        .SiSfasa = CBool(tableStru("SiSfasa"))

                        .Preferito = CBool(tableStru("Preferita"))

                        If Not tableStru("insufflaggio") Is DBNull.Value Then .Insufflaggio = CInt(tableStru("insufflaggio"))


                        If Not tableStru("dataModifica") Is DBNull.Value Then
                            .dataModifica = CDate(tableStru("dataModifica"))
                        End If

                        If Not tableStru("percorso") Is DBNull.Value Then
                            .percorso = CStr(tableStru("percorso"))
                        End If

                        ' For example, opaque U values of 0.3 and 0.8 leave UOpachemin 0.3 and
                        ' UOpacheMax 0.8. Doors, transparent elements and boxes never affect these
                        ' values.
                        If isOpaca Then
                            progettoCorrente.IstanzaProprieta.UOpacheMax = Math.Max(progettoCorrente.IstanzaProprieta.UOpacheMax, .U)
                            progettoCorrente.IstanzaProprieta.UOpachemin = Math.Min(progettoCorrente.IstanzaProprieta.UOpachemin, .U)
                            progettoCorrente.IstanzaProprieta.YieOpacheMax = Math.Max(progettoCorrente.IstanzaProprieta.YieOpacheMax, .Yie)
                            progettoCorrente.IstanzaProprieta.YieOpachemin = Math.Min(progettoCorrente.IstanzaProprieta.YieOpachemin, .Yie)
                        End If

                    End With
                End With
            Loop
        End If
        tableStru.Close()

        ' These dictionaries are keyed by window id and hold parallel lists. Position i in each of
        ' the seven lists describes the same association row.
        Dim dic_haCassonettoAssociato = New Dictionary(Of Integer, Boolean)
        Dim dic_cassonetto_L = New Dictionary(Of Integer, List(Of Single))
        Dim dic_cassonetto_H = New Dictionary(Of Integer, List(Of Single))
        Dim dic_cassonetto_DeltaH = New Dictionary(Of Integer, List(Of Single))
        Dim dic_cassonetto_DeltaHBar = New Dictionary(Of Integer, List(Of Single))
        Dim dic_cassonetto_Sopra = New Dictionary(Of Integer, List(Of Boolean))
        Dim dic_cassonetto_ID = New Dictionary(Of Integer, List(Of Integer))
        Dim dic_cassonetto_TipoStru = New Dictionary(Of Integer, List(Of Integer))

        'Se ho associazioni di cassonetti o ponti sopra o sotto le finestre
        '------------------------------------------------------------------
        Dim dizionario_orriImpostiPonti As New Dictionary(Of Integer, Boolean)

        ' Ordering by idstruttura makes each window's parallel lists follow the associated
        ' structure ids in ascending order.
        lComando.CommandText = "SELECT * FROM Finestre_Associazioni ORDER BY idstruttura"
        tableStru = lComando.ExecuteReader
        If (Not tableStru Is Nothing) AndAlso (Not tableStru.IsClosed) Then
            Do While tableStru.Read
                Dim l_idfinestra As Integer = CInt(tableStru("idfinestra"))
                ' A tipostruttura of 4 marks a bridge association and only sets the flag. Every
                ' other value is stored as a box-type association with its dimensions.
                If tableStru("tipostruttura") = 4 Then          'se puntano ad un ponte
                    If Not dizionario_orriImpostiPonti.ContainsKey(l_idfinestra) Then dizionario_orriImpostiPonti.Add(l_idfinestra, True)
                Else

                    If Not dic_haCassonettoAssociato.ContainsKey(l_idfinestra) Then dic_haCassonettoAssociato.Add(l_idfinestra, True)
                    ' All seven lists for a window are created together on its first association,
                    ' so they always exist as a set and stay the same length.
                    If Not dic_cassonetto_L.ContainsKey(l_idfinestra) Then
                        dic_cassonetto_L.Add(l_idfinestra, New List(Of Single))
                        dic_cassonetto_H.Add(l_idfinestra, New List(Of Single))
                        dic_cassonetto_DeltaH.Add(l_idfinestra, New List(Of Single))
                        dic_cassonetto_DeltaHBar.Add(l_idfinestra, New List(Of Single))

                        dic_cassonetto_Sopra.Add(l_idfinestra, New List(Of Boolean))
                        dic_cassonetto_ID.Add(l_idfinestra, New List(Of Integer))
                        dic_cassonetto_TipoStru.Add(l_idfinestra, New List(Of Integer))
                    End If

                    dic_cassonetto_L(l_idfinestra).Add(CSng(tableStru("L")))
                    dic_cassonetto_H(l_idfinestra).Add(CSng(tableStru("h")))
                    dic_cassonetto_DeltaH(l_idfinestra).Add(CSng(tableStru("deltah")))
                    dic_cassonetto_DeltaHBar(l_idfinestra).Add(CSng(tableStru("DeltaHBar")))


                    ' Posizione equal to 1 is stored as true, meaning the element sits above the
                    ' window. Any other value is stored as false.
                    dic_cassonetto_Sopra(l_idfinestra).Add(tableStru("Posizione") = 1)
                    dic_cassonetto_ID(l_idfinestra).Add(CInt(tableStru("idstruttura")))
                    dic_cassonetto_TipoStru(l_idfinestra).Add(CInt(tableStru("TipoStruttura")))
                End If
            Loop
        End If
        tableStru.Close()

        ' These two lists are created once and passed to the polygon routine for every window in
        ' the loop below.
        Dim arrF As New List(Of Single)
        Dim arrS As New List(Of Single)


        ' Window rows follow the opaque entries in the same array, ordered by description,
        ' direction and Uw.
        lComando.CommandText = "Select * FROM Finestre ORDER BY Descriziones,DoveDisperdo,Uw"
        tableStru = lComando.ExecuteReader
        If (Not tableStru Is Nothing) AndAlso (Not tableStru.IsClosed) Then
            Do While tableStru.Read
                With progettoCorrente.IstanzaProprieta
                    .gb_numStrutture += 1
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                    progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE()
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                        .id = CLng(tableStru("IDFinestra"))

                        If tableStru("descriziones") Is DBNull.Value Then
                            .Nome = ""
                        Else
                            .Nome = CStr(tableStru("descriziones"))
                        End If
                        If Not tableStru("codice") Is DBNull.Value Then .Codice = CStr(tableStru("codice"))

                        .spessore = 0
                        ' The window's U comes from ttot, not from Uw. Uw is stored separately
                        ' further down when present.
                        .U = CDbl(tableStru("ttot"))
                        .Uunica = True

                        ' Area is glazed plus frame area. The same sum is stored again as Aw from
                        ' the converted Ag and Af.
                        .Area = CDbl(tableStru("ag1") + tableStru("af1"))
                        .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        If Not tableStru("DoveDisperdo") Is DBNull.Value Then
                            .verso = CStr(tableStru("DoveDisperdo"))
                            .versoAbbr = clGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = clGlobal.VERSO_DaStringaAEnum(.verso)
                        End If
                        .base = CDbl(tableStru("Larghezza1"))
                        .altezza = CDbl(tableStru("Altezza1"))
                        ' Height starts from the first opening's height, adds the upper and lower
                        ' extension heights when their flags are set, and for geometry type 2 is
                        ' raised to Altezza2_1 if that is larger. For example, 1.2 plus a 0.3
                        ' upper extension gives 1.5, and type 2 with Altezza2_1 of 1.8 then gives
                        ' 1.8.
                        If CBool(tableStru("SopraLuce_1")) Then .altezza += tableStru("altezzaSopraluce_1")
                        If CBool(tableStru("sottoluce_1")) Then .altezza += tableStru("altezzaSottoluce_1")
                        If Not tableStru("Tipo_1") Is DBNull.Value Then
                            Dim l_tipo As Integer = CInt(tableStru("Tipo_1"))
                            If l_tipo = 2 Then
                                If Not tableStru("Altezza2_1") Is DBNull.Value Then
                                    Dim l_alt2 As Double = CDbl(tableStru("Altezza2_1"))
                                    .altezza = Math.Max(l_alt2, .altezza)
                                End If
                            End If
                        End If
                        .GUID = "F" & .id.ToString
                        If Not tableStru("guid") Is DBNull.Value Then .GUIDStruttura = CStr(tableStru("guid"))
                        .Colore = Drawing.Color.Silver
                        If Not tableStru("ColoreFill") Is DBNull.Value Then
                            .Colore = Drawing.Color.FromArgb(CInt(tableStru("ColoreFill")))
                        End If

                        .boolxHprimoT = CBool(tableStru("oggettointervento"))


                        .trasmtau = CDbl(tableStru("TrasmTau"))
                        .Ag = CDbl(tableStru("AG1"))
                        .Af = CDbl(tableStru("AF1"))
                        .Lg = CDbl(tableStru("LG1"))
                        .Psig = CDbl(tableStru("KL1"))
                        .Aw = .Ag + .Af
                        .Ug = CDbl(tableStru("KG1"))
                        .Uf = CDbl(tableStru("KF1"))
                        .ggl = CDbl(tableStru("g"))
                        .boolNessunaSchermaturaMobile = CBool(tableStru("boolNessunaSchermaturaMobile"))
                        .Preferito = CBool(tableStru("Preferita"))

                        If Not tableStru("Uw") Is DBNull.Value Then .Uw = CDbl(tableStru("Uw"))
                        .FinestraNonRettangolare = tableStru("Tipo_1") <> 0
                        If Not tableStru("note") Is DBNull.Value Then .note = CStr(tableStru("note"))
                        ' A fresh geometry object is built per window and filled only from
                        ' non-null columns, so a null keeps that field's default.
                        .PrimoGeo = New Elementi.Finestra.GEOMETRIA
                        If Not IsDBNull(tableStru("Altezza1")) Then .PrimoGeo.Altezza = CDbl(tableStru("Altezza1"))
                        If Not IsDBNull(tableStru("Larghezza1")) Then .PrimoGeo.Larghezza = CDbl(tableStru("Larghezza1"))
                        If Not IsDBNull(tableStru("SpessInf1")) Then .PrimoGeo.SpessInf = CDbl(tableStru("SpessInf1"))
                        If Not IsDBNull(tableStru("SpessSup1")) Then .PrimoGeo.SpessSup = CDbl(tableStru("SpessSup1"))
                        If Not IsDBNull(tableStru("SpessLatSinistro1")) Then .PrimoGeo.SpessLatSinistro = CDbl(tableStru("SpessLatSinistro1"))
                        If Not IsDBNull(tableStru("SpessLatDestro1")) Then .PrimoGeo.SpessLatDestro = CDbl(tableStru("SpessLatDestro1"))
                        If Not IsDBNull(tableStru("NDivVert1")) Then .PrimoGeo.NDivVert = CDbl(tableStru("NDivVert1"))
                        If Not IsDBNull(tableStru("NDivOrizz1")) Then .PrimoGeo.NDivOrizz = CDbl(tableStru("NDivOrizz1"))
                        If Not IsDBNull(tableStru("SpessDivVert1")) Then .PrimoGeo.SpessDivVert = CDbl(tableStru("SpessDivVert1"))
                        If Not IsDBNull(tableStru("SpessDivOrizz1")) Then .PrimoGeo.SpessDivOrizz = CDbl(tableStru("SpessDivOrizz1"))
                        If Not tableStru("Tipo_1") Is DBNull.Value Then .PrimoGeo.Tipo = CInt(tableStru("Tipo_1"))
                        If Not tableStru("SopraLuce_1") Is DBNull.Value Then .PrimoGeo.SopraLuce = CBool(tableStru("SopraLuce_1"))
                        If Not tableStru("Altezza2_1") Is DBNull.Value Then .PrimoGeo.Altezza2 = CDbl(tableStru("Altezza2_1"))
                        If Not tableStru("larghezza2_1") Is DBNull.Value Then .PrimoGeo.Larghezza2 = CDbl(tableStru("larghezza2_1"))
                        If Not tableStru("numlati1") Is DBNull.Value Then .PrimoGeo.numLati = CInt(tableStru("numlati1"))
                        If Not tableStru("sottoluce_1") Is DBNull.Value Then .PrimoGeo.Sottoluce = CBool(tableStru("sottoluce_1"))
                        If Not tableStru("altezzaSopraluce_1") Is DBNull.Value Then .PrimoGeo.AltezzaSopraluce = CDbl(tableStru("altezzaSopraluce_1"))
                        If Not tableStru("altezzaSottoluce_1") Is DBNull.Value Then .PrimoGeo.AltezzaSottoluce = CDbl(tableStru("altezzaSottoluce_1"))
                        If Not tableStru("formaSopraluce_1") Is DBNull.Value Then .PrimoGeo.formaSopraluce = CInt(tableStru("formaSopraluce_1"))
                        If Not tableStru("complessa") Is DBNull.Value Then .PrimoGeo.complessa = CBool(tableStru("complessa"))

                        ' Pane strings default to empty, so a null column yields no split values.
                        Dim sstrString As String = ""
                        Dim sstrStringXV As String = ""

                        If Not tableStru("panes_h") Is DBNull.Value Then sstrString = CStr(tableStru("panes_h"))
                        If Not tableStru("panes_v") Is DBNull.Value Then sstrStringXV = CStr(tableStru("panes_v"))


                        ' The pane lists are emptied before parsing so only this row's values
                        ' remain.
                        .PrimoGeo.complessa_hRiquadri.Clear()
                        .PrimoGeo.complessa_lRiquadri.Clear()

                        If .PrimoGeo.complessa Then
                            ' Values are separated by "|" and empty pieces are skipped. For
                            ' example, "0.4|0.6|" yields 0.4 and 0.6. panes_h fills lRiquadri and
                            ' panes_v fills hRiquadri. Splitting happens only for a complex
                            ' geometry.
                            Dim sottostringa As String() = sstrString.Split("|"c)
                            For j As Integer = 0 To sottostringa.Length - 1
                                If sottostringa(j) = "" Then Continue For
                                .PrimoGeo.complessa_lRiquadri.Add(CDbl(sottostringa(j)))
                            Next

                            sottostringa = sstrStringXV.Split("|"c)
                            For j As Integer = 0 To sottostringa.Length - 1
                                If sottostringa(j) = "" Then Continue For
                                .PrimoGeo.complessa_hRiquadri.Add(CDbl(sottostringa(j)))
                            Next
                        End If
                        ' The filled geometry is passed with fixed arguments False, 0, 0 and 1,
                        ' together with the structure's outer and inner polygon fields and the two
                        ' shared lists.
                        Geometria_GetPoligoni(.PrimoGeo, False, 0, 0, 1, .poligonoesterno, .poligoniinterni, arrF, arrS)
                        If Not tableStru("uso_perc_area") Is DBNull.Value Then .PercApribile = CDbl(tableStru("uso_perc_area"))
                        ' A stored code of 2 sets TelaioLegno true and any other code sets it
                        ' false. A null column also sets it true.
                        If Not tableStru("list1KF1_10077") Is DBNull.Value Then
                            .TelaioLegno = tableStru("list1KF1_10077") = 2
                        Else
                            .TelaioLegno = True
                        End If
                        If Not tableStru("percorso") Is DBNull.Value Then
                            .percorso = CStr(tableStru("percorso"))
                        Else
                            .percorso = ""
                        End If


                        If Not tableStru("dataModifica") Is DBNull.Value Then
                            .dataModifica = CDate(tableStru("dataModifica"))
                        End If

                        ' Window ids are Long but the association dictionaries use Integer keys,
                        ' so the id is converted for each lookup.
                        If dic_haCassonettoAssociato.ContainsKey(CInt(.id)) Then
                            .haCassonettoAssociato = dic_haCassonettoAssociato(CInt(.id))
                            .Cassonetto_DeltaH = New List(Of Single)
                            .Cassonetto_DeltaHBar = New List(Of Single)
                            .Cassonetto_H = New List(Of Single)
                            .Cassonetto_L = New List(Of Single)

                            .Cassonetto_Sopra = New List(Of Boolean)
                            .Cassonetto_ID = New List(Of Integer)
                            .Cassonetto_TipoStru = New List(Of Integer)

                            ' Each value is copied into lists created for this window, so the
                            ' structure does not share list instances with the local dictionaries.
                            For i As Integer = 0 To dic_cassonetto_L(CInt(.id)).Count - 1
                                .Cassonetto_DeltaH.Add(dic_cassonetto_DeltaH(CInt(.id))(i))
                                .Cassonetto_DeltaHBar.Add(dic_cassonetto_DeltaHBar(CInt(.id))(i))
                                .Cassonetto_H.Add(dic_cassonetto_H(CInt(.id))(i))
                                .Cassonetto_L.Add(dic_cassonetto_L(CInt(.id))(i))
                                .Cassonetto_Sopra.Add(dic_cassonetto_Sopra(CInt(.id))(i))
                                .Cassonetto_ID.Add(dic_cassonetto_ID(CInt(.id))(i))
                                .Cassonetto_TipoStru.Add(dic_cassonetto_TipoStru(CInt(.id))(i))
                            Next

                        End If

                        ' Only windows present in the bridge dictionary get haPonteAssociato set.
                        ' Others keep the new instance's default.
                        If dizionario_orriImpostiPonti.ContainsKey(CInt(.id)) Then
                            .haPonteAssociato = dizionario_orriImpostiPonti(CInt(.id))
                        End If

                        .cmbTipoSchermaturaSolare = CInt(tableStru("cmbTipoSchermaturaSolare"))
                        ' tipoGeometria repeats the Tipo_1 code already placed in the geometry
                        ' object.
                        .tipoGeometria = CInt(tableStru("Tipo_1"))

                    End With

                End With
            Loop
        End If
        tableStru.Close()

        ' Thermal bridge rows come next. Each has its own idPonte as well as an id, and the id is
        ' used for the "X" key.
        lComando.CommandText = "Select * FROM PontiTermici ORDER BY Descrizione,DoveDisperdo,psiI"
        tableStru = lComando.ExecuteReader

        If (Not tableStru Is Nothing) AndAlso (Not tableStru.IsClosed) Then
            Do While tableStru.Read
                With progettoCorrente.IstanzaProprieta
                    .gb_numStrutture += 1
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                    progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE()
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                        .idPonte = CLng(tableStru("idPonte"))
                        .id = CLng(tableStru("id"))
                        .Nome = CStr(tableStru("descrizione"))
                        If Not tableStru("codice") Is DBNull.Value Then .Codice = CStr(tableStru("codice"))
                        .spessore = 0
                        .Area = 0
                        .Psi_e = CDbl(tableStru("psie"))
                        .Psi_oi = CDbl(tableStru("psiOI"))
                        ' A null internal psi is stored as 0, so selecting the internal reference
                        ' below then gives a U of 0.
                        If Not tableStru("psiI") Is DBNull.Value Then .Psi_i = CDbl(tableStru("psiI")) Else .Psi_i = 0
                        .Fonte = CStr(tableStru("RicavatoDa"))
                        .CategoriaPonte = CStr(tableStru("categoria"))

                        ' The listed categories, compared in upper case, mark the bridge as
                        ' vertical. Any other category leaves PonteVerticale at the new instance's
                        ' default.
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
                            Case Else
                        End Select

                        ' The project's reference setting picks which linear transmittance acts as
                        ' U. Values 0 and 2 use the external psi and 1 uses the internal psi. Any
                        ' other value leaves U at its default.
                        Select Case progettoCorrente.FiloFisso
                            Case 0
                                .U = .Psi_e
                            Case 1
                                .U = .Psi_i
                            Case 2
                                .U = .Psi_e
                        End Select


                        .Uunica = True
                        .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                        If Not tableStru("DoveDisperdo") Is DBNull.Value Then
                            .verso = CStr(tableStru("DoveDisperdo"))
                            .versoAbbr = clGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = clGlobal.VERSO_DaStringaAEnum(.verso)
                        End If
                        .GUID = "X" & .id.ToString
                        If Not tableStru("guid") Is DBNull.Value Then .GUIDStruttura = CStr(tableStru("guid"))
                        .Colore = Drawing.Color.Silver
                        If Not tableStru("ColoreFill") Is DBNull.Value Then
                            .Colore = Drawing.Color.FromArgb(CInt(tableStru("ColoreFill")))
                        End If
                        If Not tableStru("note") Is DBNull.Value Then .note = CStr(tableStru("note"))

                        .boolxHprimoT = CBool(tableStru("oggettointervento"))

                        .Preferito = CBool(tableStru("Preferita"))

                        If Not tableStru("dataModifica") Is DBNull.Value Then
                            .dataModifica = CDate(tableStru("dataModifica"))
                        End If

                        If Not tableStru("percorso") Is DBNull.Value Then
                            .percorso = CStr(tableStru("percorso"))
                        End If

                        If Not tableStru("dataModifica") Is DBNull.Value Then
                            .dataModifica = CDate(tableStru("dataModifica"))
                        End If

                    End With
                End With

            Loop
        End If
        tableStru.Close()

        ' Ground-contact floors come next. For these rows the stored htot value acts as U and
        ' column a supplies the area.
        lComando.CommandText = "Select * FROM Pavimenti ORDER BY Descrizione,DoveDisperdo,htot"
        tableStru = lComando.ExecuteReader

        If (Not tableStru Is Nothing) AndAlso (Not tableStru.IsClosed) Then
            Do While tableStru.Read
                With progettoCorrente.IstanzaProprieta
                    .gb_numStrutture += 1
                    ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                    progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE()
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)
                        .id = CLng(tableStru("idpavimento"))
                        .Nome = CStr(tableStru("descrizione"))
                        If Not tableStru("codice") Is DBNull.Value Then .Codice = CStr(tableStru("codice"))
                        .spessore = 0
                        .U = CDbl(tableStru("htot"))
                        .Uunica = True
                        .Area = CDbl(tableStru("a"))
                        .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                        If Not tableStru("DoveDisperdo") Is DBNull.Value Then
                            .verso = CStr(tableStru("DoveDisperdo"))
                            .versoAbbr = clGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = clGlobal.VERSO_DaStringaAEnum(.verso)
                        End If

                        .GUID = "P" & .id.ToString
                        If Not tableStru("guid") Is DBNull.Value Then .GUIDStruttura = CStr(tableStru("guid"))
                        .Colore = Drawing.Color.Silver
                        If Not tableStru("ColoreFill") Is DBNull.Value Then
                            .Colore = Drawing.Color.FromArgb(CInt(tableStru("ColoreFill")))
                        End If

                        'inseriti qui su richiesta per l'esportazione in XML
                        .C = 0
                        ' P, Bprimo, soil conductivity and floor type are carried as read, and
                        ' capacity is set to 0 for these rows.
                        .P = CDbl(tableStru("P"))
                        If Not tableStru("bprimo") Is DBNull.Value Then .Bprimo = CDbl(tableStru("Bprimo"))
                        If Not tableStru("CondTer") Is DBNull.Value Then .CondTerr = CDbl(tableStru("CondTer"))
                        If Not tableStru("Tipo") Is DBNull.Value Then .TipoStruVSTerr = CInt(tableStru("Tipo"))
                        If Not tableStru("note") Is DBNull.Value Then .note = CStr(tableStru("Note"))

                        .Preferito = CBool(tableStru("Preferita"))

                        .boolxHprimoT = CBool(tableStru("oggettointervento"))

                        If Not tableStru("dataModifica") Is DBNull.Value Then
                            .dataModifica = CDate(tableStru("dataModifica"))
                        End If

                        If Not tableStru("percorso") Is DBNull.Value Then
                            .percorso = CStr(tableStru("percorso"))
                        End If

                        If Not tableStru("dataModifica") Is DBNull.Value Then
                            .dataModifica = CDate(tableStru("dataModifica"))
                        End If

                    End With
                End With

            Loop
        End If
        tableStru.Close()

        ' Precalculated structures close the array. Their opaque kinds also update the U and Yie
        ' extremes.
        lComando.CommandText = "SELECT * FROM Precalcolate ORDER BY Descrizione,DoveDisperdo,valore"
        tableStru = lComando.ExecuteReader
        If (Not tableStru Is Nothing) AndAlso (Not tableStru.IsClosed) Then
            Do While tableStru.Read
                With progettoCorrente.IstanzaProprieta
                    .gb_numStrutture += 1
                    ReDim Preserve .gb_Strutture(.gb_numStrutture)
                    .gb_Strutture(.gb_numStrutture) = New clProprietaProgetto.STRUTTURA_STRUTTURE()
                    With .gb_Strutture(.gb_numStrutture)
                        Dim isOpaca As Boolean = False

                        .id = CLng(tableStru("id"))
                        .Nome = CStr(tableStru("descrizione"))
                        If Not tableStru("codice") Is DBNull.Value Then .Codice = CStr(tableStru("codice"))
                        .spessore = CDbl(tableStru("Spessore"))
                        .Area = CDbl(tableStru("areaimposta"))
                        ' When Uunica is set, U is the single stored value. Otherwise it is U1.
                        ' For example, Uunica true with valore 0.5 and U1 0.7 gives 0.5.
                        .U = CDbl(IIf(CBool(tableStru("Uunica")), tableStru("valore"), tableStru("U1")))
                        .Uunica = CBool(tableStru("Uunica"))
                        .base = CDbl(tableStru("L"))
                        .altezza = CDbl(tableStru("H"))
                        .schermo_Opaca = CInt(tableStru("colore"))
                        If tableStru("Disposizione") Is DBNull.Value Then
                            .disposizione_Stringa = ""
                        Else
                            ' Disposition is stored here as a number. 0 and 1 become the same
                            ' "Orizzontale" and "Inclinata" texts used by the opaque table.
                            ' Anything else, or a null, becomes an empty string.
                            Select Case tableStru("Disposizione")
                                Case 0
                                    .disposizione_Stringa = "Orizzontale"
                                Case 1
                                    .disposizione_Stringa = "Inclinata"
                                Case Else
                                    .disposizione_Stringa = ""
                            End Select
                        End If

                        .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        ' Numeric type codes map onto the precalculated kinds. Codes 0, 1, 2 and 5
                        ' count as opaque. Doors, boxes and codes outside 0..5 do not affect the
                        ' extremes.
                        Select Case tableStru("tipo")
                            Case 0
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                                isOpaca = True
                            Case 1
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                                isOpaca = True
                            Case 2
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                                isOpaca = True
                            Case 3
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                            Case 4
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                            Case 5
                                .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                                isOpaca = True
                        End Select
                        If Not tableStru("DoveDisperdo") Is DBNull.Value Then
                            .verso = CStr(tableStru("DoveDisperdo"))
                            .versoAbbr = clGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                            .versoEnum = clGlobal.VERSO_DaStringaAEnum(.verso)
                        End If

                        .GUID = "C" & .id.ToString
                        If Not tableStru("guid") Is DBNull.Value Then .GUIDStruttura = CStr(tableStru("guid"))
                        .Colore = Drawing.Color.Silver
                        If Not tableStru("ColoreFill") Is DBNull.Value Then
                            .Colore = Drawing.Color.FromArgb(CInt(tableStru("ColoreFill")))
                        End If
                        .C = CDbl(tableStru("Capacita"))
                        If Not tableStru("note") Is DBNull.Value Then .note = CStr(tableStru("note"))
                        If Not tableStru("Yie") Is DBNull.Value Then .Yie = CDbl(tableStru("Yie"))

                        .boolxHprimoT = CBool(tableStru("oggettointervento"))
                        If Not tableStru("insufflaggio") Is DBNull.Value Then .Insufflaggio = CInt(tableStru("insufflaggio"))

                        If Not tableStru("dataModifica") Is DBNull.Value Then .dataModifica = CDate(tableStru("dataModifica"))

                        If Not tableStru("percorso") Is DBNull.Value Then .percorso = CStr(tableStru("percorso"))

                        If isOpaca Then
                            progettoCorrente.IstanzaProprieta.UOpacheMax = Math.Max(progettoCorrente.IstanzaProprieta.UOpacheMax, .U)
                            progettoCorrente.IstanzaProprieta.UOpachemin = Math.Min(progettoCorrente.IstanzaProprieta.UOpachemin, .U)
                            progettoCorrente.IstanzaProprieta.YieOpacheMax = Math.Max(progettoCorrente.IstanzaProprieta.YieOpacheMax, .Yie)
                            progettoCorrente.IstanzaProprieta.YieOpachemin = Math.Min(progettoCorrente.IstanzaProprieta.YieOpachemin, .Yie)
                        End If

                        If Not tableStru("dataModifica") Is DBNull.Value Then .dataModifica = CDate(tableStru("dataModifica"))

                    End With
                End With
            Loop
        End If

        ' The last reader is closed and released before the connection decision.
        tableStru.Close()
        tableStru = Nothing

        'Solo se ho chiamato ApriConnessione in questo metodo lo chiudo
        If lConnAperta Then
            clHelperDBSqlCE.ChiudiDB(cnn)
            cnn = Nothing
        End If

        ' If no opaque row was found, the sentinels would still be in place. Each one is replaced
        ' with 0 so callers never see Double.MinValue or Double.MaxValue.
        If progettoCorrente.IstanzaProprieta.UOpacheMax = Double.MinValue Then progettoCorrente.IstanzaProprieta.UOpacheMax = 0#
        If progettoCorrente.IstanzaProprieta.UOpachemin = Double.MaxValue Then progettoCorrente.IstanzaProprieta.UOpachemin = 0#
        If progettoCorrente.IstanzaProprieta.YieOpacheMax = Double.MinValue Then progettoCorrente.IstanzaProprieta.YieOpacheMax = 0#
        If progettoCorrente.IstanzaProprieta.YieOpachemin = Double.MaxValue Then progettoCorrente.IstanzaProprieta.YieOpachemin = 0#
    End Sub

#End Region

End Class
