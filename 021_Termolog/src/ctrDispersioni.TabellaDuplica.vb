' Keeps the GridDispersioni table in step with the building model when a unit or a heated zone is
' renamed. It also copies the row block of a heated zone's rooms, of a single room or of a zone of
' the other kind into new rows. Each copy finds the contiguous block by the zone id in
' fld_boolSonda and, where needed, the room id in column 32. It inserts as many rows at
' TabellaDispersioni_PrimaRigaDisponibile, copies every cell, then rebuilds titles, codes and ids
' row by row. Copied structure rows get an "X" on their note, which
' TabellaDispersioni_SistemaAssociazioni later turns into fresh association ids, and the
' heated-zone copy also clones the row's Apporti records in the SQL CE relations database under a
' new GUID.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports LOGICAL.Abilitazione
Imports Syncfusion.GridHelperClasses.Windows
Imports System.Web.UI
Imports System.Web

Imports TERMOLOG.IG
Imports TERMOLOG.Archivi.Servizi
Imports System.Data.SqlServerCe

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Four-space prefix put before the structure name in column 2 when the row's column 15 flag is
    ''' true, so those names appear indented.
    ''' </summary>
    Private Const spazio As String = "    "


#Region "MODIFICA ZR O NNEGATIVI"
    '********************************************CHIAMATO DALLA LIBRERIA TERMOLOGICA ALLORA SISTEMA ZR ED EVENTUALMENTE NNEGATIVI
    Public Sub TabellaDispersioni_AggiornaTabellaConNomeUIModificata(ByVal GUID_UI As String, ByVal nomeUI As String)
        'ogni UI può contenere parte di zone ed ogni zona può appartenere a piu ui
        'quindi chi sopra me mi chiamerà per sapere quali aggiornare
        On Error Resume Next
        ' Replaces the unit segment of each zone title row whose zone belongs to the unit with
        ' GUID_UI. The unit is found by matching the fld_boolSonda id in gb_Zone and resolving its
        ' GUIDUI_ZR through GetUnitàImmobiliare. Segments 1 and 2 of the hyphen-split title are
        ' kept, so "Old - Z1 - L2" with nomeUI "New" passes "New", "Z1" and "L2" to
        ' Stringa_Titolo_UI_Zona_Locale_ConStringhe. Under On Error Resume Next a failing
        ' statement is skipped and the loop goes on.
        Dim nRows As Integer = GridDispersioni.RowCount
        Dim rIndex As Integer
        Dim idZona As Integer
        Dim u_i As Boolean
        ' Grid rows run from 1 to RowCount, and only rows typed E_STRUTTURA_TITOLOZONA in rigaTab
        ' are considered.
        For rIndex = 1 To nRows
            If rigaTab(rIndex).tipo = E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA Then
                If Not (GridDispersioni(rIndex, fld_boolSonda).Text = String.Empty) Then
                    idZona = GridDispersioni(rIndex, fld_boolSonda).CellValue
                    ' Reset per row, so a zone id missing from gb_Zone, or a zone tied to another
                    ' unit, leaves the title unchanged.
                    u_i = False
                    For idZonaRiscaldata As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                        With progettoCorrente.IstanzaProprieta.gb_Zone(idZonaRiscaldata)
                            If .id = idZona Then
                                'controllo che siano legate
                                If Ig1.pEdificio.GetUnitàImmobiliare(.GUIDUI_ZR).GUID <> GUID_UI Then
                                    u_i = False
                                Else
                                    u_i = True
                                End If

                                ' The first zone with a matching id decides; later zones with the
                                ' same id are not checked.
                                Exit For
                            End If
                        End With
                    Next idZonaRiscaldata
                    If u_i Then
                        Dim titoloUI As String = Trim(Split(GridDispersioni(rIndex, 1).Text, "-")(1))
                        Dim titoloZona As String = Trim(Split(GridDispersioni(rIndex, 1).Text, "-")(2))
                        GridDispersioni(rIndex, 1).Text = Stringa_Titolo_UI_Zona_Locale_ConStringhe(True, nomeUI, titoloUI, titoloZona)

                    End If
                End If
            End If
        Next

        GridDispersioni.Refresh()
    End Sub


    ''' <summary>
    ''' Replaces the zone segment of every zone title row whose fld_boolSonda id equals IDZona. The
    ''' unit segment is _nomeUI, or segment 0 of the current title when _nomeUI is empty. The room
    ''' segment is always the last segment: "U1 - Old - L3" with nomeZonaR "New" and an empty
    ''' _nomeUI gives "U1", "New" and "L3".
    ''' </summary>
    Public Sub TabellaDispersioni_AggiornaTabellaConNomeZonaRiscModificata(ByVal IDZona As Integer, ByVal nomeZonaR As String, ByVal _nomeUI As String)
        'ogni UI può contenere parte di zone ed ogni zona può appartenere a piu ui
        'quindi chi sopra me mi chiamerà per sapere quali aggiornare
        On Error Resume Next
        Dim nRows As Integer = GridDispersioni.RowCount
        Dim rIndex As Integer
        Dim nomeUI As String
        For rIndex = 1 To nRows
            ' An empty id cell is tested first, so rows with no zone are never compared with
            ' IDZona.
            If Not (GridDispersioni(rIndex, fld_boolSonda).Text = String.Empty) Then
                If GridDispersioni(rIndex, fld_boolSonda).CellValue = IDZona Then
                    If rigaTab(rIndex).tipo = E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA Then

                        If _nomeUI = "" Then
                            nomeUI = Trim(Split(GridDispersioni(rIndex, 1).Text, "-")(0))
                        Else
                            nomeUI = _nomeUI
                        End If
                        ' The last segment is taken by position from the end, so a three-part
                        ' title yields its third part.
                        Dim titoloZona As String = Trim(Split(GridDispersioni(rIndex, 1).Text, "-")(Split(GridDispersioni(rIndex, 1).Text, "-").Count - 1))
                        GridDispersioni(rIndex, 1).Text = Stringa_Titolo_UI_Zona_Locale_ConStringhe(True, nomeUI, nomeZonaR, titoloZona)

                    End If
                End If
            End If
        Next

        GridDispersioni.Refresh()
    End Sub


    ''' <summary>
    ''' Pairs rooms by position: room n of ZonaDuplicata is copied into room n of ZonaNuova, one
    ''' block per room. Both collLocali must already hold the rooms in the same order. If ZonaNuova
    ''' has fewer rooms, the call for the extra index fails and is skipped under On Error Resume
    ''' Next.
    ''' </summary>
    Public Sub TabellaDispersioni_Duplica_ZR(ByVal dove As GridControl, ByVal ZonaDuplicata As Archivi.Edificio.clZonaRiscaldata_11300, ByVal ZonaNuova As Archivi.Edificio.clZonaRiscaldata_11300)
        'necessito che ci siano già anche i locali il suo codice tipoConsiderazioneNNE  e possibileAncheNonRiscaldato e nome Ui
        On Error Resume Next


        For n As Integer = 0 To ZonaDuplicata.collLocali.Count - 1
            Me.TabellaDispersioni_Duplica_Locale_Da_Duplica_ZR(dove, ZonaNuova.Id, ZonaDuplicata.Id, ZonaNuova.collLocali(n).Id, ZonaDuplicata.collLocali(n).Id, ZonaNuova.Descrizione, ZonaNuova.collLocali(n).Descrizione)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Copies one room's row block from the duplicated zone into new rows and assigns the copies to
    ''' the new zone and room. Steps run in this order: find the block, open the database, insert
    ''' and fill the rows, rebuild each row by type, and clone its Apporti records. It then closes
    ''' the database, recomputes areas from the end of the copies and remaps the marked notes.
    ''' </summary>
    Public Sub TabellaDispersioni_Duplica_Locale_Da_Duplica_ZR(ByVal dove As GridControl, ByVal IDZona_nuova As Integer, ByVal IDZona_duplicata As Integer, ByVal IDLocale_nuovo As Integer, ByVal IDLocale_duplicato As Integer, ByVal nomeZR_nuova As String, ByVal nomeLOCALE_nuovo As String)
        'necessito che ci siano già anche i locali il suo codice tipoConsiderazioneNNE  e possibileAncheNonRiscaldato e nome Ui
        On Error Resume Next

        Dim indexInizio As Integer = 0
        Dim indexFine As Integer = 0
        Dim i As Integer
        Dim idZona_app As Integer
        Dim idLocale_app As Integer
        Dim GUIDApporto As String
        'new
        Dim cmd As SqlCeCommand
        Dim cnn As SqlCeConnection
        Dim rdr_selezionaApp As SqlCeDataReader
        Dim rdr_insert As SqlCeDataReader
        Dim difnRighe As Integer
        Dim primariga As Integer
        Dim nuovoInizio As Integer
        Dim nuovaFine As Integer
        Dim i2 As Integer
        ' The block starts at the first row where both ids match and ends just before the first
        ' later row that differs or has an empty id. Example: rows 10–13 match and row 14 is
        ' another room, so indexInizio is 10 and indexFine is 13.
        For i = 1 To GridDispersioni.RowCount
            GUIDApporto = GridDispersioni(i, 2).Text 'salvo il GUID per non farmi scorrere le righe
            If GridDispersioni(i, fld_boolSonda).Text <> "" And GridDispersioni(i, 32).Text <> "" Then
                idZona_app = GridDispersioni(i, fld_boolSonda).CellValue
                idLocale_app = GridDispersioni(i, 32).CellValue
                If idZona_app = IDZona_duplicata And idLocale_app = IDLocale_duplicato Then
                    If indexInizio = 0 Then
                        indexInizio = i
                    End If
                Else
                    If indexFine = 0 And indexInizio > 0 Then
                        indexFine = i - 1
                        Exit For
                    End If
                End If
            Else
                If indexFine = 0 And indexInizio > 0 Then
                    indexFine = i - 1
                    Exit For
                End If
            End If
        Next

        ' With no matching row there is nothing to copy, and the database is never opened.
        If indexInizio = 0 Then
            Exit Sub
        End If

        'new
        cnn = Nothing
        rdr_selezionaApp = Nothing
        rdr_insert = Nothing

        ' Opens the current relations database in foldertemp. The single command made from it
        ' serves the select and every insert below.
        Archivi.clHelperDBSqlCE.ApriConnessione(cnn, Programma.Nome_dbRelazioneCorrente(foldertemp), True)
        cmd = cnn.CreateCommand()

        primariga = TabellaDispersioni_PrimaRigaDisponibile(GridDispersioni)
        ' Block 10–13 gives 4 rows to insert.
        difnRighe = (indexFine - indexInizio) + 1

        GridDispersioni.Rows.InsertRange(primariga, difnRighe)

        ' nuovoInizio walks the new rows while nuovaFine walks the source rows in step, one pair
        ' per loop pass.
        nuovoInizio = primariga
        nuovaFine = indexInizio

        For i = 1 To difnRighe
            For i2 = 1 To GridDispersioni.ColCount
                ' Every column is copied as a CellValue, including ids, note and the Apporti GUID
                ' in fld_Base, before the type branch overwrites what must differ.
                GridDispersioni(nuovoInizio, i2).CellValue = GridDispersioni(nuovaFine, i2).CellValue
            Next

            ' Column 16 picks the rebuild. -1500 rows get a new title through
            ' TabellaDispersioni_Titolo_UI_Zona_Locale, -1501 rows go through
            ' TabellaDispersioni_RigaVuota_UI_Zona_Locale, and any other value is used as a
            ' structure type.
            If GridDispersioni(nuovoInizio, 16).CellValue = -1500 Then
                'titolo UI ed eventualmente titolo Zona
                'devo mettere stringa Titolo come farebbe ed utilizza RecuperaTitoloUI_ZR_Locale
                Dim _nomeUI As String = ""
                ' The unit name comes from the gb_Zone entry with IDZona_nuova; if none matches,
                ' _nomeUI stays empty in the title.
                For idZonaRiscaldata As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                    With progettoCorrente.IstanzaProprieta.gb_Zone(idZonaRiscaldata)
                        If .id = IDZona_nuova Then
                            _nomeUI = Ig1.pEdificio.GetUnitàImmobiliare(.GUIDUI_ZR).Nome
                            Exit For
                        End If
                    End With
                Next idZonaRiscaldata
                Dim newtitolo As String = Stringa_Titolo_UI_Zona_Locale_ConStringhe(True, _nomeUI, nomeZR_nuova, nomeLOCALE_nuovo)
                TabellaDispersioni_Titolo_UI_Zona_Locale(dove, pListaCover, nuovoInizio, IDZona_nuova, IDLocale_nuovo, newtitolo, False)


            ElseIf GridDispersioni(nuovoInizio, 16).CellValue = -1501 Then
                TabellaDispersioni_RigaVuota_UI_Zona_Locale(dove, pListaCover, nuovoInizio, IDZona_nuova, IDLocale_nuovo, False)
            Else
                'tutto il resto

                GridDispersioni(nuovoInizio, fld_Altezza1).Text = ""
                ' Clearing fld_Base drops the copied Apporti GUID, so the block below makes a new
                ' GUID for this row instead of sharing the source's records.
                GridDispersioni(nuovoInizio, fld_Base).Text = ""

                ' The trailing "X" marks the copied note as not yet remapped;
                ' TabellaDispersioni_SistemaAssociazioni strips it and swaps the ids.
                If GridDispersioni(nuovoInizio, fld_nota).Text <> "" Then
                    GridDispersioni(nuovoInizio, fld_nota).Text += "X"
                Else
                    GridDispersioni(nuovoInizio, fld_nota).Text = ""
                End If

                'recuperare titolo
                'recupero codice
                Dim ts As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(CType(GridDispersioni(nuovoInizio, 16).CellValue, clProprietaProgetto.E_TIPO_STRUTTURA), GridDispersioni(nuovoInizio, fld_NElementi).CellValue, False)
                ' The structure is looked up by type in column 16 and fld_NElementi, and a new
                ' code is generated for column 1 rather than keeping the source's.
                GridDispersioni(nuovoInizio, 1).Text = TabellaDispersioni_CreaNuovoCodice(GridDispersioni, ts, False)


                If GridDispersioni(nuovoInizio, 15).CellValue Then
                    GridDispersioni(nuovoInizio, 2).Text = spazio & ts.Nome
                Else
                    GridDispersioni(nuovoInizio, 2).Text = ts.Nome
                End If
                ts = Nothing

                ' Zone and room ids are set after the code and name, so
                ' TabellaDispersioni_AggiornaIcone sees the row as belonging to the new room.
                GridDispersioni(nuovoInizio, fld_boolSonda).CellValue = IDZona_nuova
                GridDispersioni(nuovoInizio, 32).CellValue = IDLocale_nuovo
                TabellaDispersioni_AggiornaIcone(dove, nuovoInizio)

            End If

            'NEW COMAND
            If GridDispersioni(nuovaFine, fld_Base).Text <> "" Then

                ' Runs only when the source row has a GUID in fld_Base. Structure copies had
                ' fld_Base cleared and so get a new GUID. Title and empty rows keep the copied
                ' value unless the calls above changed it.
                Dim GUIDNuovoApporto As String
                If GridDispersioni(nuovoInizio, fld_Base).Text <> "" Then
                    'ho un GUID apporti ed eventualmente vado a modificarlo ma solo se non è vuoto
                    GUIDNuovoApporto = GridDispersioni(nuovoInizio, fld_Base).Text
                Else
                    'GUID apporti è vuoto allora lo creo ora altrimenti vado a modificare anche nella DB i dati che ho gia memorizzato
                    GUIDNuovoApporto = Strings.Left(Guid.NewGuid.ToString, 255)
                    ' Guid.ToString yields 36 characters, so Left with 255 keeps the whole GUID.
                    GridDispersioni(nuovoInizio, fld_Base).Text = GUIDNuovoApporto

                End If

                'devo editare il DB duplicando senza modificare il GuidApporto
                cmd.Parameters.Clear()
                ' Selects the source row's records; each record read is turned into one insert for
                ' the copy.
                cmd.CommandText = "SELECT * FROM Apporti WHERE GUIDApporti=@GUIDApporti"
                cmd.Parameters.AddWithValue("@GUIDApporti", GridDispersioni(nuovaFine, fld_Base).Text)
                rdr_selezionaApp = cmd.ExecuteReader
                If Not rdr_selezionaApp.IsClosed Then
                    Dim sql_insert As String = "INSERT INTO Apporti (tipostruttura,idstru,crono,idzona,idlocale,descrizione,tipoaggetto,"

                    While rdr_selezionaApp.Read
                        ' tipoaggetto picks the value columns: 0 adds x_1, 1 adds a_2, b_2, c_2, 2
                        ' adds b_3, c_3, d_3, and other values add none. The VALUES part uses the
                        ' same Select Case, so columns and values stay aligned.
                        sql_insert = "INSERT INTO Apporti (tipostruttura,idstru,crono,idzona,idlocale,descrizione,tipoaggetto,"
                        Select Case rdr_selezionaApp.Item("tipoaggetto")
                            Case 0
                                sql_insert += "x_1,"
                            Case 1
                                sql_insert += "a_2,b_2,c_2,"
                            Case 2
                                sql_insert += "b_3,c_3,d_3,"
                        End Select

                        sql_insert += "GUIDApporti,indexConsideraOstacolo,consideraOstacolo) VALUES ("

                        sql_insert += "@tipostruttura,"
                        ' idstru gets the copy's fld_NElementi and crono its grid row index, so a
                        ' copy at row 40 is stored with crono 40.
                        sql_insert += String.Format("{0},", GridDispersioni(nuovoInizio, fld_NElementi).CellValue)
                        sql_insert += String.Format("{0},", nuovoInizio)
                        sql_insert += String.Format("{0},", IDZona_nuova)
                        sql_insert += String.Format("{0},", IDLocale_nuovo)
                        sql_insert += "@descrizione,"
                        sql_insert += String.Format("{0},", rdr_selezionaApp.Item("tipoaggetto"))
                        Select Case rdr_selezionaApp.Item("tipoaggetto")
                            Case 0
                                ' Str always writes a period as decimal separator and a leading
                                ' space for non-negative numbers, so Str(2.5) is " 2.5" whatever
                                ' the regional settings.
                                sql_insert += String.Format("{0},", Str(rdr_selezionaApp.Item("x_1")))
                            Case 1
                                sql_insert += String.Format("{0},", Str(rdr_selezionaApp.Item("a_2")))
                                sql_insert += String.Format("{0},", Str(rdr_selezionaApp.Item("b_2")))
                                sql_insert += String.Format("{0},", Str(rdr_selezionaApp.Item("c_2")))
                            Case 2
                                sql_insert += String.Format("{0},", Str(rdr_selezionaApp.Item("b_3")))
                                sql_insert += String.Format("{0},", Str(rdr_selezionaApp.Item("c_3")))
                                sql_insert += String.Format("{0},", Str(rdr_selezionaApp.Item("d_3")))
                        End Select

                        sql_insert += "@GUIDApporti,"
                        sql_insert += String.Format("{0},", rdr_selezionaApp.Item("indexConsideraOstacolo"))
                        sql_insert += String.Format("{0})", rdr_selezionaApp.Item("consideraOstacolo"))

                        'devo accodare il comando di insert
                        cmd.CommandText = sql_insert
                        ' The select's parameter is cleared, and @GUIDApporti now binds the copy's
                        ' GUID, so the new records belong to the new row.
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@tipostruttura", String.Format("{0}", GridDispersioni(nuovoInizio, 16).CellValue))
                        cmd.Parameters.AddWithValue("@descrizione", String.Format("{0}", rdr_selezionaApp.Item("descrizione")))
                        cmd.Parameters.AddWithValue("@GUIDApporti", GUIDNuovoApporto)
                        cmd.ExecuteNonQuery()
                    End While
                End If
                rdr_selezionaApp.Close()
                rdr_insert.Close()

                ' Icons are refreshed once the row's Apporti records have been written.
                TabellaDispersioni_AggiornaIcone(dove, nuovoInizio)
            End If
            nuovoInizio = nuovoInizio + 1
            nuovaFine = nuovaFine + 1
        Next
        ' The connection is closed before the grid recalculation, which does not use it here.
        Archivi.clHelperDBSqlCE.ChiudiDB(cnn)
        ' After the loop nuovoInizio is one past the last copied row.
        TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, nuovoInizio)
        TabellaDispersioni_SistemaAssociazioni()

    End Sub

    ''' <summary>
    ''' Gives freshly duplicated rows new association ids. It collects every row whose note ends in
    ''' "X" as "row_note" without the X. Pass one renumbers rows whose column 16 text is "4" and
    ''' records old id to new id in dic. Pass two rewrites the other marked notes through dic, and
    ''' pass three appends to each renumbered row the code of the first row that refers to it.
    ''' </summary>
    Public Sub TabellaDispersioni_SistemaAssociazioni()
        On Error Resume Next
        Dim condizioni As New List(Of String)
        Dim valore As String
        Dim row As Integer

        For ix As Integer = 1 To GridDispersioni.RowCount
            If GridDispersioni(ix, fld_nota).Text.EndsWith("X") Then
                valore = GridDispersioni(ix, fld_nota).Text
                valore = valore.Substring(0, valore.Length - 1)
                ' The row index and the underscore let each later pass find the row again and
                ' split off the stripped note.
                condizioni.Add(ix.ToString & "_" & valore)
            End If
        Next

        Dim dic As New Dictionary(Of String, String)
        Dim righe As New List(Of Integer)

        For Each cond As String In condizioni
            row = cond.Split("_"c)(0)
            If GridDispersioni(row, 16).Text = "4" Then
                'contenuto dei dati
                valore = pIdIncrementale.ToString("0000")
                ' If the old note is already a key, Add fails and is skipped; the row still gets
                ' its new id while dic keeps the first mapping.
                dic.Add(cond.Split("_"c)(1), valore)
                GridDispersioni(row, fld_nota).Text = valore
                righe.Add(row)
                pIdIncrementale += 1
            End If
        Next

        'dic viene usato per impostare associazioni ai temp
        Dim pateti As New List(Of String)
        Dim figlie As New List(Of String)

        For Each cond As String In condizioni
            row = cond.Split("_"c)(0)
            If GridDispersioni(row, 16).Text <> "4" Then
                If GridDispersioni(row, fld_nota).Text.EndsWith("X") Then

                    ' The stripped note is split on "|", and empty pieces, such as from a leading
                    ' pipe, are left alone.
                    Dim nota As String = cond.Split("_"c)(1)
                    Dim elementi() As String = nota.Split("|"c)

                    For ipiper As Integer = 0 To elementi.Length - 1
                        'se il valore è nullo non ci deve essere sostituzione
                        If elementi(ipiper) = "" Then
                            Continue For
                        End If
                        'prelevare il valore del DIC
                        nota = nota.Replace(elementi(ipiper), dic(elementi(ipiper)))
                    Next

                    ' The note written back has no trailing "X", as do the renumbered notes, so a
                    ' later call does not process these rows again.
                    GridDispersioni(row, fld_nota).Text = nota
                    ' "0003|0005" with dic 0003→0012 and 0005→0013 becomes "|0012|0013|"; pipes on
                    ' both ends make the Contains test below match whole ids only.
                    If Not nota.StartsWith("|") Then nota = "|" & nota
                    If Not nota.EndsWith("|") Then nota += "|"
                    pateti.Add(nota)
                    figlie.Add(GridDispersioni(row, 1).Text)
                End If
            End If
        Next

        'termine configurando gli opachi
        If righe.Count > 0 Then
            Dim cond As String
            Dim bigCond As String

            ' For each renumbered row, "|0012|" is looked for among the wrapped notes; the first
            ' hit appends " (code)" from column 1 of the referring row to column 2.
            For iUs As Integer = 0 To righe.Count - 1
                'recupero la condizione originaria
                cond = GridDispersioni(righe(iUs), fld_nota).Text
                bigCond = String.Format("|{0}|", cond)

                For idxName As Integer = 0 To pateti.Count - 1
                    If pateti(idxName).Contains(bigCond) Then
                        GridDispersioni(righe(iUs), 2).Text &= String.Format(" ({0})", figlie(idxName))
                        Exit For
                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies one room's rows within the same zone. The copies keep IDZona in fld_boolSonda, and
    ''' only column 32 gets the new room. No Apporti records are cloned; structure copies have
    ''' fld_Base cleared, so they start with none.
    ''' </summary>
    Public Sub TabellaDispersioni_Duplica_LocaleSingolo(ByVal dove As GridControl, ByVal IDZona As Integer, ByVal nomeZona As String, ByVal IDLocale_nuovo As Integer, ByVal IDLocale_duplicato As Integer, ByVal nomeLOCALE_nuovo As String)
        On Error Resume Next
        Dim indexInizio As Integer = 0
        Dim indexFine As Integer = 0
        Dim i As Integer

        ' Same block search as the zone-copy version: first matching row up to the row before the
        ' first mismatch or empty id.
        For i = 1 To GridDispersioni.RowCount
            If GridDispersioni(i, fld_boolSonda).Text <> "" And GridDispersioni(i, 32).Text <> "" Then
                If GridDispersioni(i, fld_boolSonda).CellValue = IDZona And GridDispersioni(i, 32).CellValue = IDLocale_duplicato Then
                    If indexInizio = 0 Then
                        indexInizio = i
                    End If
                Else
                    If indexFine = 0 And indexInizio > 0 Then
                        indexFine = i - 1
                        Exit For
                    End If
                End If
            Else
                If indexFine = 0 And indexInizio > 0 Then
                    indexFine = i - 1
                    Exit For
                End If
            End If
        Next

        If indexInizio = 0 Then
            Exit Sub
        End If

        Dim primariga As Integer = TabellaDispersioni_PrimaRigaDisponibile(GridDispersioni)
        Dim difnRighe As Integer = (indexFine - indexInizio) + 1
        ' The copies are inserted at the first available row, and nuovaFine walks the source block
        ' in step with them.
        GridDispersioni.Rows.InsertRange(primariga, difnRighe)
        Dim nuovoInizio As Integer = primariga
        Dim nuovaFine As Integer = indexInizio

        For i = 1 To difnRighe
            For i2 As Integer = 1 To GridDispersioni.ColCount
                GridDispersioni(nuovoInizio, i2).CellValue = GridDispersioni(nuovaFine, i2).CellValue
            Next

            If GridDispersioni(nuovoInizio, 16).CellValue = -1500 Then
                'titolo UI ed eventualmente titolo Zona
                'devo mettere stringa Titolo come farebbe ed utilizza RecuperaTitoloUI_ZR_Locale
                Dim _nomeUI As String = ""
                ' The unit name comes from the gb_Zone entry with IDZona; it stays empty when no
                ' zone matches.
                For idZonaRiscaldata As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                    With progettoCorrente.IstanzaProprieta.gb_Zone(idZonaRiscaldata)
                        If .id = IDZona Then
                            _nomeUI = Ig1.pEdificio.GetUnitàImmobiliare(.GUIDUI_ZR).Nome
                            Exit For
                        End If
                    End With
                Next idZonaRiscaldata
                Dim newtitolo As String = Stringa_Titolo_UI_Zona_Locale_ConStringhe(True, _nomeUI, nomeZona, nomeLOCALE_nuovo)
                TabellaDispersioni_Titolo_UI_Zona_Locale(dove, pListaCover, nuovoInizio, IDZona, IDLocale_nuovo, newtitolo, False)

            ElseIf GridDispersioni(nuovoInizio, 16).CellValue = -1501 Then
                TabellaDispersioni_RigaVuota_UI_Zona_Locale(dove, pListaCover, nuovoInizio, IDZona, IDLocale_nuovo, False)

            Else
                GridDispersioni(nuovoInizio, fld_Altezza1).Text = ""
                GridDispersioni(nuovoInizio, fld_Base).Text = ""

                ' Marks the copied note with "X" for TabellaDispersioni_SistemaAssociazioni, as in
                ' the zone copy.
                If GridDispersioni(nuovoInizio, fld_nota).Text <> "" Then
                    GridDispersioni(nuovoInizio, fld_nota).Text += "X"
                Else
                    GridDispersioni(nuovoInizio, fld_nota).Text = ""
                End If

                'recuperare titolo
                'recupero codice
                Dim ts As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(CType(GridDispersioni(nuovoInizio, 16).CellValue, clProprietaProgetto.E_TIPO_STRUTTURA), GridDispersioni(nuovoInizio, fld_NElementi).CellValue, False)
                GridDispersioni(nuovoInizio, 1).Text = TabellaDispersioni_CreaNuovoCodice(GridDispersioni, ts, False)

                If GridDispersioni(nuovoInizio, 15).CellValue Then
                    GridDispersioni(nuovoInizio, 2).Text = spazio & ts.Nome
                Else
                    GridDispersioni(nuovoInizio, 2).Text = ts.Nome
                End If
                ts = Nothing

                ' Only the room id changes; the zone id copied from the source row is already
                ' IDZona.
                GridDispersioni(nuovoInizio, 32).CellValue = IDLocale_nuovo
                TabellaDispersioni_AggiornaIcone(dove, nuovoInizio)

            End If
            nuovoInizio = nuovoInizio + 1
            nuovaFine = nuovaFine + 1
        Next
        ' Areas are recomputed from one past the last copy, then the marked notes are remapped.
        TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, nuovoInizio)
        TabellaDispersioni_SistemaAssociazioni()

    End Sub


    ''' <summary>
    ''' Copies the row block of a zone found only by its fld_boolSonda id, with no room check.
    ''' Titles are built with the first flag false and only the new zone name, and room id 0 is
    ''' passed for title and empty rows. Structure copies get new codes but keep the copied name and
    ''' note, so no "X" marker is added and TabellaDispersioni_SistemaAssociazioni is not called.
    ''' </summary>
    Public Sub TabellaDispersioni_Duplica_ZNR(ByVal dove As GridControl, ByVal IDZonaNnegativo_nuova As Integer, ByVal IDZonaNnegativo_duplicata As Integer, ByVal nomeZNR_nuova As String)
        On Error Resume Next

        Dim indexInizio As Integer = 0
        Dim indexFine As Integer = 0
        Dim i As Integer

        ' The block runs from the first row with the duplicated zone id to the row before the
        ' first different or empty id.
        For i = 1 To GridDispersioni.RowCount
            If GridDispersioni(i, fld_boolSonda).Text <> "" Then
                If GridDispersioni(i, fld_boolSonda).CellValue = IDZonaNnegativo_duplicata Then
                    If indexInizio = 0 Then
                        indexInizio = i
                    End If
                Else
                    If indexFine = 0 And indexInizio > 0 Then
                        indexFine = i - 1
                        Exit For
                    End If
                End If
            Else
                If indexFine = 0 And indexInizio > 0 Then
                    indexFine = i - 1
                    Exit For
                End If
            End If
        Next

        If indexInizio = 0 Then
            Exit Sub
        End If

        ' Same count rule as the other copies: a block from 12 to 14 inserts 3 rows at the first
        ' available row.
        Dim primariga As Integer = TabellaDispersioni_PrimaRigaDisponibile(GridDispersioni)
        Dim difnRighe As Integer = (indexFine - indexInizio) + 1
        GridDispersioni.Rows.InsertRange(primariga, difnRighe)
        Dim nuovoInizio As Integer = primariga
        Dim i2 As Integer
        For i = 1 To difnRighe
            ' The source row is the matching row of the block found at indexInizio. With a block
            ' at rows 12 to 14, rows 12 to 14 are read.
            Dim nuovaFine As Integer = indexInizio + i - 1
            For i2 = 1 To GridDispersioni.ColCount
                GridDispersioni(nuovoInizio, i2).CellValue = GridDispersioni(nuovaFine, i2).CellValue
            Next


            ' Same type split on column 16: -1500 title, -1501 empty row, anything else a
            ' structure type.
            If GridDispersioni(nuovoInizio, 16).CellValue = -1500 Then
                'titolo UI ed eventualmente titolo Zona Nnegativo
                Dim newtitolo As String = Stringa_Titolo_UI_Zona_Locale_ConStringhe(False, "", nomeZNR_nuova, "")
                TabellaDispersioni_Titolo_UI_Zona_Locale(dove, pListaCover, nuovoInizio, IDZonaNnegativo_nuova, 0, newtitolo, False)
            ElseIf GridDispersioni(nuovoInizio, 16).CellValue = -1501 Then
                TabellaDispersioni_RigaVuota_UI_Zona_Locale(dove, pListaCover, nuovoInizio, IDZonaNnegativo_nuova, 0, False)
            Else
                ' Clearing fld_Base leaves the copy with no Apporti GUID; no records are cloned
                ' here.
                GridDispersioni(nuovoInizio, fld_Altezza1).Text = ""
                GridDispersioni(nuovoInizio, fld_Base).Text = ""

                'recuperare titolo
                'recupero codice

                Dim ts As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(CType(GridDispersioni(nuovoInizio, 16).CellValue, clProprietaProgetto.E_TIPO_STRUTTURA), GridDispersioni(nuovoInizio, fld_NElementi).CellValue, False)
                ' A new code is made from the structure found by type and fld_NElementi, while
                ' column 2 keeps the copied name.
                GridDispersioni(nuovoInizio, 1).Text = TabellaDispersioni_CreaNuovoCodice(GridDispersioni, ts, False)
                ts = Nothing

                TabellaDispersioni_AggiornaIcone(dove, nuovoInizio)

            End If
            ' Written after the branch, so every copied row, title and empty rows included,
            ' carries the new zone id.
            GridDispersioni(nuovoInizio, fld_boolSonda).CellValue = IDZonaNnegativo_nuova
            nuovoInizio = nuovoInizio + 1
        Next
        ' Area recalculation starts one past the last copy and works on the dove grid passed in.
        TabellaDispersioni_SistemaAreeEDetrazioni(dove, nuovoInizio)

    End Sub


End Class
