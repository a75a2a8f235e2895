' Builds one heat-loss record (clDispersione_11300) from a single imported row and appends it to
' the form-level list elencodisp. Zone and room are matched by name, and the record is filled in
' according to tipoStruttura. When the row's direction of loss conflicts with the chosen
' structure, a renamed copy of that structure is written to the database and used instead. Each
' call reads and advances the shared counters crono and incrementale and may add to the per-kind
' dictionaries. A thermal bridge (case 8) can only be linked to a host record that an earlier call
' has already put into elencodisp.
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.UserControl
Imports System.Data.SqlServerCe
Imports System.Math
Imports Syncfusion.GridConverter
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping

Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Parameters that matter to only some branches: base and altezza are used only by case 2, the
    ''' four bridge-host parameters only by case 8, and oggettoStruttura must be of the type that
    ''' its branch casts it to (Precalcolata, Finestra or PonteTermico). ultimaStrutturaOspitante is
    ''' ByRef and is replaced by the new clone only in cases 1, 3, 4 and 7.
    ''' </summary>
    Private Sub creaDispersione(ByVal tipoStruttura As Integer, ByVal oggettoStruttura As Object, ByVal idStruttura As Integer, ByVal nomeStruttura As String,
                                ByVal nomeZona As String, ByVal nomeLocale As String, ByVal area As Double, ByVal base As Double, ByVal altezza As Double,
                                ByVal numeroElementi As Integer, ByVal U As Double, ByVal numDispersione As Integer,
                                ByVal colore As String, ByVal orientamento As String, ByVal detrazione As Boolean, ByVal verso As String, ByRef ultimaStrutturaOspitante As Termolog.Archivi.Elementi.Precalcolata, ByVal nomeZonaStrutturaOspitantePonte As String, ByVal nomeLocaleStrutturaOspitantePonte As String, ByVal strutturaOspitantePonte As Object, ByVal isStruttOspPonteFinestra As Boolean, ByVal connection As SqlCeConnection)
        ' The record is always created and added at the end, even when no Case matches
        ' tipoStruttura; in that case it holds only the fields set before the Select.
        Dim elem As New Termolog.Archivi.Edificio.clDispersione_11300
        Dim tempTAG As String = String.Empty
        ' Left-pads the number to four digits for the Codice suffix, e.g. 7 gives "0007", 42 gives
        ' "0042", 123 gives "0123"; values of 1000 or more are used unchanged, so 12345 gives
        ' "12345".
        If numDispersione < 10 Then
            tempTAG = tempTAG & "000" & numDispersione
        ElseIf numDispersione > 9 And numDispersione < 100 Then
            tempTAG = tempTAG & "00" & numDispersione
        ElseIf numDispersione > 99 And numDispersione < 1000 Then
            tempTAG = tempTAG & "0" & numDispersione
        Else
            tempTAG = tempTAG & numDispersione
        End If

        elem.IDStruttura = idStruttura
        elem.nome = nomeStruttura
        elem.Elemento_Disperdente = nomeStruttura
        ' crono is a form-level counter that is read and then advanced, so each record created in
        ' a run gets the next value in call order.
        elem.Crono = crono
        crono += 1
        Dim numZone As Integer = ClGlobal.prog.IstanzaProprieta.gb_numZone
        ' Zones are 1-based and matched case-insensitively by name, stopping at the first match.
        ' When no zone matches, IDZona, GUIDUIEI and IDLocale keep their default values.
        For iZone As Integer = 1 To numZone
            If ClGlobal.prog.IstanzaProprieta.gb_Zone(iZone).Nome.ToLower = nomeZona.ToLower Then
                elem.IDZona = CInt(ClGlobal.prog.IstanzaProprieta.gb_Zone(iZone).id)
                elem.GUIDUIEI = ClGlobal.prog.IstanzaProprieta.gb_Zone(iZone).GUIDUI_ZR
                ' The room is looked up inside the matched zone by its name through the open
                ' connection, and its Id becomes the record's room.
                Dim loc As New clLocale_11300(pProgettoCorrente, pFolderTemp)
                loc.readFromDB(connection, CInt(ClGlobal.prog.IstanzaProprieta.gb_Zone(iZone).id), nomeLocale)
                elem.IDLocale = loc.Id
                Exit For
            End If
        Next

        ' Maps the colour text to 0, 1 or 2 through validaColore; here it is stored on the record
        ' itself, and the branches below also store it on a cloned structure.
        elem.schermo_OpacaPrecalcolata = validaColore(colore)
        ' A count of zero is treated as one element so the area products below never become zero
        ' just because the count column was empty or zero; negative counts are left as they are.
        If numeroElementi = 0 Then
            numeroElementi = 1
        End If

        Select Case tipoStruttura
            Case 1
                elem.Codice = "PA" & tempTAG
                ' TAG is built from the structure id passed in, before any clone below can replace
                ' IDStruttura, so it keeps the original id, e.g. dispersion 12 on structure 340
                ' gives "12_340".
                elem.TAG = CType(numDispersione, String) & "_" & elem.IDStruttura.ToString
                elem.U = U
                elem.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                ' tipo is 3 when the row is flagged as a deduction and 2 otherwise; the same rule
                ' is repeated in every branch except bridges, which always use 2.
                If detrazione = True Then
                    elem.tipo = 3
                Else
                    elem.tipo = 2
                End If
                elem.Verso = verso
                elem.Direzione = verificaOrientamento(orientamento)
                ' A copy is made only when all three checks hold: the row's verso conflicts with
                ' the structure's DisperdeVerso, the dictionary already holds an entry under this
                ' structure name, and that entry's DisperdeVerso differs from verso. When the name
                ' is not in the dictionary, the original structure is kept.
                If isCoerenteVersoDispersioneStruttura(verso, CType(oggettoStruttura, Precalcolata).DisperdeVerso) = False Then
                    If dizPareti.ContainsKey(nomeStruttura) Then
                        Dim p As New Precalcolata
                        ' TryGetValue replaces the placeholder instance with the stored entry; the
                        ' New Precalcolata is only there so p has a value before the call.
                        dizPareti.TryGetValue(nomeStruttura, p)
                        If p.DisperdeVerso.Equals(verso) = False Then
                            ' The copy starts from the structure passed in, not from the
                            ' dictionary entry. ID 0 and an empty GUID mark it as a new row, and
                            ' the name gets the current incrementale value appended, e.g. "Wall"
                            ' with incrementale 3 gives "Wall3".
                            p = CType(oggettoStruttura, Precalcolata)
                            p = p.Clone()
                            p.ID = 0
                            p.GUID = ""
                            p.Nome = p.Nome & incrementale
                            incrementale += 1

                            Dim verso2 = normalizzaVerso(verso)
                            p.DisperdeVerso = verso2
                            p.Colore = validaColore(colore)
                            p.U = U
                            ' The clone's ID is read after this write and placed on the record, so
                            ' the record points to the stored copy and not to the original
                            ' structure.
                            p.writeOnDB(String.Empty, False, False, connection)
                            ' The copy is keyed by its new name. Dictionary.Add throws if that
                            ' name is already a key, so incrementale must keep producing names not
                            ' yet present.
                            dizPareti.Add(p.Nome, p)
                            elem.IDStruttura = p.ID
                            elem.nome = p.Nome
                            elem.Elemento_Disperdente = p.Nome
                            ' Keeps the caller's reference on the new copy so later rows can refer
                            ' to the structure actually used.
                            ultimaStrutturaOspitante = p
                        End If
                    End If

                End If
                ' Runs after elem.Verso is assigned and before the solar-gain flag below, which
                ' reads elem.Verso as this call leaves it.
                settaVersoDispersione(elem, verso)
                ' Abs makes negative input areas positive before scaling by the element count,
                ' e.g. area -10 with 2 elements gives 20; the net area starts equal to the gross
                ' area.
                elem.AreaLorda = Abs(area) * numeroElementi
                elem.AreaNetta = elem.AreaLorda
                ' Solar gain is included only when the direction, compared case-insensitively, is
                ' "esterno".
                elem.Includi_Apportosolare = If(elem.Verso.ToLower = "esterno", True, False)
                elem.NElementi = numeroElementi
                ' gamma is derived from the orientation stored in Direzione and kept as text; beta
                ' 90 marks a vertical surface in this branch.
                elem.gamma = clDispersione_11300.From_Orientamento_To_Gamma(elem.Direzione).ToString
                elem.beta = 90
                elem.e = 1
            Case 2
                ' Window branch: it uses the Finestra type for the direction check and the copy,
                ' and that copy gets neither a colour nor a U value. Unlike the opaque branches,
                ' it does not update ultimaStrutturaOspitante.
                elem.Codice = "SE" & tempTAG
                elem.TAG = CType(numDispersione, String) & "_" & elem.IDStruttura.ToString
                elem.U = U
                elem.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.Finestra
                If detrazione = True Then
                    elem.tipo = 3
                Else
                    elem.tipo = 2
                End If
                elem.Verso = verso
                elem.Direzione = verificaOrientamento(orientamento)
                If isCoerenteVersoDispersioneStruttura(verso, CType(oggettoStruttura, Termolog.Archivi.Elementi.Finestra).DisperdeVerso) = False Then
                    If dizFinestre.ContainsKey(nomeStruttura) Then
                        Dim f As New Finestra
                        dizFinestre.TryGetValue(nomeStruttura, f)
                        If f.DisperdeVerso.Equals(verso) = False Then
                            f = CType(oggettoStruttura, Termolog.Archivi.Elementi.Finestra)
                            f = f.Clone
                            f.ID = 0
                            f.GUID = ""
                            f.Nome = f.Nome & incrementale
                            incrementale += 1
                            Dim verso2 = normalizzaVerso(verso)
                            f.DisperdeVerso = verso2
                            f.writeOnDB(String.Empty, False, False, False, connection)
                            dizFinestre.Add(f.Nome, f)
                            elem.IDStruttura = f.ID
                            elem.nome = f.Nome
                            elem.Elemento_Disperdente = f.Nome
                        End If
                    End If
                End If
                settaVersoDispersione(elem, verso)
                ' Window area comes from width times height rather than from the area column, e.g.
                ' base 1.2 and altezza 1.5 with 3 elements give 5.4.
                elem.AreaLorda = Abs(base * altezza) * numeroElementi
                elem.AreaNetta = elem.AreaLorda
                elem.Includi_Apportosolare = If(elem.Verso.ToLower = "esterno", True, False)
                elem.NElementi = numeroElementi
                elem.gamma = clDispersione_11300.From_Orientamento_To_Gamma(elem.Direzione).ToString
                elem.beta = 90
                elem.e = 1
            Case 3
                elem.Codice = "PV" & tempTAG
                elem.TAG = CType(numDispersione, String) & "_" & elem.IDStruttura.ToString
                elem.U = U
                elem.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                If detrazione = True Then
                    elem.tipo = 3
                Else
                    elem.tipo = 2
                End If
                elem.Verso = verso
                ' Floors get no orientation ("-") and, further down, beta 0, so their gamma is
                ' derived from "-".
                elem.Direzione = "-"
                If isCoerenteVersoDispersioneStruttura(verso, CType(oggettoStruttura, Precalcolata).DisperdeVerso) = False Then
                    If dizPavimenti.ContainsKey(nomeStruttura) Then
                        Dim p As New Precalcolata
                        dizPavimenti.TryGetValue(nomeStruttura, p)
                        If p.DisperdeVerso.Equals(verso) = False Then
                            p = CType(oggettoStruttura, Precalcolata)
                            p = p.Clone
                            p.ID = 0
                            p.GUID = ""
                            p.Nome = p.Nome & incrementale
                            ' After the write, the floor copy goes into dizPavimenti and becomes
                            ' the caller's ultimaStrutturaOspitante, just as the wall copy does in
                            ' case 1.
                            incrementale += 1

                            Dim verso2 = normalizzaVerso(verso)
                            p.DisperdeVerso = verso2
                            p.Colore = validaColore(colore)
                            p.writeOnDB(String.Empty, False, False, connection)
                            dizPavimenti.Add(p.Nome, p)
                            elem.IDStruttura = p.ID
                            elem.nome = p.Nome
                            elem.Elemento_Disperdente = p.Nome
                            ultimaStrutturaOspitante = p
                        End If
                    End If
                End If
                settaVersoDispersione(elem, verso)
                elem.AreaLorda = Abs(area) * numeroElementi
                elem.AreaNetta = elem.AreaLorda
                elem.Includi_Apportosolare = If(elem.Verso.ToLower = "esterno", True, False)
                elem.NElementi = numeroElementi
                elem.gamma = clDispersione_11300.From_Orientamento_To_Gamma(elem.Direzione).ToString
                elem.beta = 0.0F
                elem.e = 1
            Case 4
                ' Roof branch: same steps as floors (no orientation, beta 0), with dizCoperture as
                ' the dictionary.
                elem.Codice = "CO" & tempTAG
                elem.TAG = CType(numDispersione, String) & "_" & elem.IDStruttura.ToString
                elem.U = U
                elem.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                If detrazione = True Then
                    elem.tipo = 3
                Else
                    elem.tipo = 2
                End If
                elem.Verso = verso
                elem.Direzione = "-"
                If isCoerenteVersoDispersioneStruttura(verso, CType(oggettoStruttura, Precalcolata).DisperdeVerso) = False Then
                    If dizCoperture.ContainsKey(nomeStruttura) Then
                        Dim p As New Precalcolata
                        dizCoperture.TryGetValue(nomeStruttura, p)
                        If p.DisperdeVerso.Equals(verso) = False Then
                            p = CType(oggettoStruttura, Precalcolata)
                            p = p.Clone
                            p.ID = 0
                            p.GUID = ""
                            p.Nome = p.Nome & incrementale
                            incrementale += 1

                            Dim verso2 = normalizzaVerso(verso)
                            p.DisperdeVerso = verso2
                            p.Colore = validaColore(colore)
                            p.writeOnDB(String.Empty, False, False, connection)
                            dizCoperture.Add(p.Nome, p)
                            elem.IDStruttura = p.ID
                            elem.nome = p.Nome
                            elem.Elemento_Disperdente = p.Nome
                            ultimaStrutturaOspitante = p
                        End If
                    End If
                End If
                settaVersoDispersione(elem, verso)
                elem.AreaLorda = Abs(area) * numeroElementi
                elem.AreaNetta = elem.AreaLorda
                elem.Includi_Apportosolare = If(elem.Verso.ToLower = "esterno", True, False)
                elem.NElementi = numeroElementi
                elem.gamma = clDispersione_11300.From_Orientamento_To_Gamma(elem.Direzione).ToString
                elem.beta = 0.0F
                elem.e = 1
            Case 5
                ' Door branch: oriented and vertical like walls, using dizPorte. Its copy is not
                ' passed back through ultimaStrutturaOspitante.
                elem.Codice = "PO" & tempTAG
                elem.TAG = CType(numDispersione, String) & "_" & elem.IDStruttura.ToString
                elem.U = U
                elem.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                If detrazione = True Then
                    elem.tipo = 3
                Else
                    elem.tipo = 2
                End If
                elem.Verso = verso
                elem.Direzione = verificaOrientamento(orientamento)
                If isCoerenteVersoDispersioneStruttura(verso, CType(oggettoStruttura, Precalcolata).DisperdeVerso) = False Then
                    If dizPorte.ContainsKey(nomeStruttura) Then
                        Dim p As New Precalcolata
                        dizPorte.TryGetValue(nomeStruttura, p)
                        If p.DisperdeVerso.Equals(verso) = False Then
                            p = CType(oggettoStruttura, Precalcolata)
                            p = p.Clone
                            p.ID = 0
                            p.GUID = ""
                            p.Nome = p.Nome & incrementale
                            incrementale += 1
                            Dim verso2 = normalizzaVerso(verso)
                            p.DisperdeVerso = verso2
                            p.Colore = validaColore(colore)
                            p.writeOnDB(String.Empty, False, False, connection)
                            dizPorte.Add(p.Nome, p)
                            elem.IDStruttura = p.ID
                            elem.nome = p.Nome
                            elem.Elemento_Disperdente = p.Nome
                        End If
                    End If
                End If
                settaVersoDispersione(elem, verso)
                elem.AreaLorda = Abs(area) * numeroElementi
                elem.AreaNetta = elem.AreaLorda
                elem.Includi_Apportosolare = If(elem.Verso.ToLower = "esterno", True, False)
                elem.NElementi = numeroElementi
                elem.gamma = clDispersione_11300.From_Orientamento_To_Gamma(elem.Direzione).ToString
                elem.beta = 90
                elem.e = 1
            Case 6
                ' Branch for cassonetti, handled like doors (oriented, beta 90, copy kept in
                ' dizCassonetti only).
                elem.Codice = "CA" & tempTAG
                elem.TAG = CType(numDispersione, String) & "_" & elem.IDStruttura.ToString
                elem.U = U
                elem.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                If detrazione = True Then
                    elem.tipo = 3
                Else
                    elem.tipo = 2
                End If
                elem.Verso = verso
                elem.Direzione = verificaOrientamento(orientamento)
                If isCoerenteVersoDispersioneStruttura(verso, CType(oggettoStruttura, Precalcolata).DisperdeVerso) = False Then
                    If dizCassonetti.ContainsKey(nomeStruttura) Then
                        Dim p As New Precalcolata
                        dizCassonetti.TryGetValue(nomeStruttura, p)
                        If p.DisperdeVerso.Equals(verso) = False Then
                            p = CType(oggettoStruttura, Precalcolata)
                            p = p.Clone
                            p.ID = 0
                            p.GUID = ""
                            p.Nome = p.Nome & incrementale
                            incrementale += 1
                            Dim verso2 = normalizzaVerso(verso)
                            p.DisperdeVerso = verso2
                            p.Colore = validaColore(colore)
                            p.writeOnDB(String.Empty, False, False, connection)
                            dizCassonetti.Add(p.Nome, p)

                            elem.IDStruttura = p.ID
                            elem.nome = p.Nome
                            elem.Elemento_Disperdente = p.Nome
                        End If
                    End If
                End If
                settaVersoDispersione(elem, verso)
                elem.AreaLorda = Abs(area) * numeroElementi
                elem.AreaNetta = elem.AreaLorda
                elem.Includi_Apportosolare = If(elem.Verso.ToLower = "esterno", True, False)
                elem.NElementi = numeroElementi
                elem.gamma = clDispersione_11300.From_Orientamento_To_Gamma(elem.Direzione).ToString
                elem.beta = 90
                elem.e = 1
            Case 7
                ' Ceiling branch: horizontal like floors and roofs, using dizSoffitti, and it
                ' updates ultimaStrutturaOspitante when it makes a copy.
                elem.Codice = "SO" & tempTAG
                elem.TAG = CType(numDispersione, String) & "_" & elem.IDStruttura.ToString
                elem.U = U
                elem.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                If detrazione = True Then
                    elem.tipo = 3
                Else
                    elem.tipo = 2
                End If
                elem.Verso = verso
                elem.Direzione = "-"
                If isCoerenteVersoDispersioneStruttura(verso, CType(oggettoStruttura, Precalcolata).DisperdeVerso) = False Then
                    If dizSoffitti.ContainsKey(nomeStruttura) Then
                        Dim p As New Precalcolata
                        dizSoffitti.TryGetValue(nomeStruttura, p)
                        If p.DisperdeVerso.Equals(verso) = False Then
                            p = CType(oggettoStruttura, Precalcolata)
                            p = p.Clone
                            p.ID = 0
                            p.GUID = ""
                            p.Nome = p.Nome & incrementale
                            incrementale += 1
                            Dim verso2 = normalizzaVerso(verso)
                            p.DisperdeVerso = verso2
                            p.Colore = validaColore(colore)
                            p.writeOnDB(String.Empty, False, False, connection)
                            dizSoffitti.Add(p.Nome, p)
                            elem.IDStruttura = p.ID
                            elem.nome = p.Nome
                            elem.Elemento_Disperdente = p.Nome
                            ultimaStrutturaOspitante = p
                        End If
                    End If
                End If
                settaVersoDispersione(elem, verso)
                elem.AreaLorda = Abs(area) * numeroElementi
                elem.AreaNetta = elem.AreaLorda
                elem.Includi_Apportosolare = If(elem.Verso.ToLower = "esterno", True, False)
                elem.NElementi = numeroElementi
                elem.gamma = clDispersione_11300.From_Orientamento_To_Gamma(elem.Direzione).ToString
                elem.beta = 0.0F
                elem.e = 1
            Case 8
                ' Thermal bridge branch. The bridge is first linked to its host record, and only
                ' then are its own fields filled in.
                elem.Codice = "PT" & tempTAG
                elem.TAG = CType(numDispersione, String) & "_" & elem.IDStruttura.ToString
                ' id and idLocale stay 0 when no zone matches the host zone name, and the zero
                ' values are then used in the association key below.
                Dim id As Integer
                Dim idLocale As Integer
                Dim numZone2 As Integer = ClGlobal.prog.IstanzaProprieta.gb_numZone
                For iZone As Integer = 1 To numZone2
                    If ClGlobal.prog.IstanzaProprieta.gb_Zone(iZone).Nome.ToLower = nomeZonaStrutturaOspitantePonte.ToLower Then
                        id = CInt(ClGlobal.prog.IstanzaProprieta.gb_Zone(iZone).id)
                        Dim loc As New clLocale_11300(pProgettoCorrente, pFolderTemp)
                        loc.readFromDB(connection, CInt(ClGlobal.prog.IstanzaProprieta.gb_Zone(iZone).id), nomeLocaleStrutturaOspitantePonte)
                        idLocale = loc.Id
                        Exit For
                    End If
                Next
                If Not IsNothing(strutturaOspitantePonte) Then
                    ' The association key is host zone id, host room id and dispersion number,
                    ' padded to 3, 3 and 4 digits, e.g. zone 4, room 12, dispersion 37 give
                    ' "004_012_0037".
                    elem.GUIDStrutturaAssociata = id.ToString("000") & "_" & idLocale.ToString("000") & "_" & numDispersione.ToString("0000")
                    ' Searches the records already created for the host: same name as the host
                    ' structure, and same zone and room as this bridge's own record. Only the
                    ' first match is updated.
                    For Each elemento As clDispersione_11300 In elencodisp
                        Dim check As Boolean = False
                        ' The flag tells which type the host object is cast to before its Nome is
                        ' read, because windows and opaque structures are different classes.
                        If isStruttOspPonteFinestra = True Then
                            If elemento.nome = CType(strutturaOspitantePonte, Finestra).Nome And elem.IDZona = elemento.IDZona And elem.IDLocale = elemento.IDLocale Then
                                check = True
                            End If
                        Else
                            If elemento.nome = CType(strutturaOspitantePonte, Precalcolata).Nome And elem.IDZona = elemento.IDZona And elem.IDLocale = elemento.IDLocale Then
                                check = True
                            End If
                        End If

                        If check Then
                            ' When the host already carries a key, this bridge's number is
                            ' appended; when it carries none, it takes the bridge's full key.
                            If elemento.GUIDStrutturaAssociata <> "" Then
                                Dim testSplit = elemento.GUIDStrutturaAssociata.Split("|"c)
                                ' A "|" means the key already lists several bridges, so only
                                ' "|number" is appended, e.g. "004_012_37|52" becomes
                                ' "004_012_37|52|60".
                                If testSplit.Length > 1 Then

                                    'gestione di più ponti termici su stessa struttura ospitate
                                    elemento.GUIDStrutturaAssociata += "|" & numDispersione.ToString
                                Else
                                    ' First extra bridge: Val reads the third segment as a number,
                                    ' so "0037" becomes 37. The first 8 characters (the two id
                                    ' segments and their underscores) are kept, giving
                                    ' "004_012_37|52" when dispersion 52 is added.
                                    Dim num As Integer = CInt(Val(elemento.GUIDStrutturaAssociata.Split("_"c)(2)))
                                    elemento.GUIDStrutturaAssociata = elemento.GUIDStrutturaAssociata.Substring(0, 8) & num.ToString & "|" & numDispersione.ToString
                                End If

                            Else

                                ' The host had no key yet, so it receives this bridge's key
                                ' unchanged.
                                elemento.GUIDStrutturaAssociata = elem.GUIDStrutturaAssociata
                            End If

                            Exit For
                        End If
                    Next
                End If
                ' Bridges are always stored as PONTE with tipo 2; the deduction flag has no effect
                ' here.
                elem.U = U
                elem.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                elem.tipo = 2
                elem.Verso = verso
                elem.Direzione = verificaOrientamento(orientamento)
                ' Same copy-on-conflicting-direction rule as the other branches, applied to
                ' PonteTermico and dizPonti; this copy does not update ultimaStrutturaOspitante.
                If isCoerenteVersoDispersioneStruttura(verso, CType(oggettoStruttura, PonteTermico).DisperdeVerso) = False Then
                    If dizPonti.ContainsKey(nomeStruttura) Then
                        Dim p As New PonteTermico
                        dizPonti.TryGetValue(nomeStruttura, p)
                        If p.DisperdeVerso.Equals(verso) = False Then
                            p = CType(oggettoStruttura, PonteTermico)
                            p = p.Clone
                            p.ID = 0
                            p.GUID = ""
                            p.Nome = p.Nome & incrementale
                            incrementale += 1
                            Dim verso2 = normalizzaVerso(verso)
                            p.DisperdeVerso = verso2
                            p.writeOnDB(String.Empty, False, 0, False, connection)
                            dizPonti.Add(p.Nome, p)
                            elem.IDStruttura = p.ID
                            elem.nome = p.Nome
                            elem.Elemento_Disperdente = p.Nome
                        End If
                    End If
                End If
                settaVersoDispersione(elem, verso)
                ' The bridge's area is also taken from the area column times the element count,
                ' then made positive by Abs.
                elem.AreaLorda = Abs(area) * numeroElementi
                elem.AreaNetta = elem.AreaLorda
                elem.Includi_Apportosolare = If(elem.Verso.ToLower = "esterno", True, False)
                elem.NElementi = numeroElementi
                elem.gamma = clDispersione_11300.From_Orientamento_To_Gamma(elem.Direzione).ToString
                elem.beta = 90
                elem.e = 1
        End Select
        ' elem was created with New at the start of the method, so the record is added for every
        ' call, including calls whose tipoStruttura matched no Case.
        If elem IsNot Nothing Then
            elencodisp.Add(elem)

        End If
    End Sub
    ''' <summary>
    ''' Classifies colour text by its lowercase prefix: "chiar…" gives 0, "medi…" gives 1, "scur…"
    ''' gives 2. A Nothing value throws on ToLower.
    ''' </summary>
    Private Function validaColore(colore As String) As Integer
        If colore.ToLower.StartsWith("chiar") Then
            Return 0
        ElseIf colore.ToLower.StartsWith("medi") Then
            Return 1
        ElseIf colore.ToLower.StartsWith("scur") Then
            Return 2
        End If
        ' Any text that matches no prefix, including an empty string, falls back to 0, the same
        ' value as the first class.
        Return 0
    End Function

End Class
