' Part of the zones user control. It moves the AdvTree1 selection to a locale node or a ZN node by
' building the key the tree is searched with. It reports whether the current selection is of a
' kind that may be deleted. It also exports the buildings, their units and the units' locali to an
' .xls spreadsheet. Zone data comes from prog.IstanzaProprieta.gb_Zone, a 1-based array whose used
' length is gb_numZone. Every routine runs under On Error Resume Next, so a failing line is
' skipped and the next one runs.
Imports System.Data.OleDb
Imports System.Drawing


Imports Syncfusion.Drawing

Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.CellGrid
Imports Syncfusion.Windows.Forms.Tools

Imports System.Math
Imports System.IO
Imports Syncfusion.Windows.Forms.Tools.XPMenus

Imports DevComponents.DotNetBar

Imports TERMOLOG.Archivi.ClGlobal
Imports DevComponents.AdvTree
Imports Syncfusion.Windows.Forms.Grid

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma

Partial Public Class ctrLeZone
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Selects in AdvTree1 the locale with the highest idLocale in the zone of CtrZONA1.IlLocale,
    ''' after reinitialising the zone controls. It does nothing when CtrZONA1.LaZonaR is Nothing.
    ''' </summary>
    Private Sub Seleziona_Locale_2013()
        On Error Resume Next
        If CtrZONA1.LaZonaR Is Nothing Then
            Exit Sub
        End If
        InitControlli_Zona()
        ' idmax starts at -1, so any idLocale above -1 replaces it. If the zone is not found or
        ' has no locali, the key below is built with idmax -1 and indice_loc 0.
        Dim idmax As Integer = -1
        Dim idzona As Integer = CtrZONA1.IlLocale.IdZona
        Dim GUID_Z As String = ""
        Dim GUID_UI As String = ""
        Dim indice_loc As Integer
        ' Linear scan of the 1-based zone array; it stops at the first zone whose id matches.
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
            Dim lazona As TIPO_ZONE = CType(prog.IstanzaProprieta.gb_Zone(i), TIPO_ZONE)
            If idzona = lazona.id Then
                GUID_Z = lazona.GUIDZona
                GUID_UI = lazona.GUIDUI_ZR
                ' Keeps the largest idLocale and its 1-based position j. On ties the first one
                ' wins, because the comparison is strict. Example: idLocale values 4, 9, 7 give
                ' idmax 9 and indice_loc 2.
                For j = 1 To lazona.numLoc
                    If idmax < lazona.idLocale(j) Then
                        idmax = lazona.idLocale(j)
                        indice_loc = j
                    End If
                Next
                Exit For
            End If
            lazona = Nothing
        Next

        ' Key layout is "LO", an empty field, unit GUID, zone GUID, zone id, locale id, locale
        ' index, then a trailing pipe. For example, zone 3 with idmax 9 at position 2 gives
        ' "LO||<ui>|<zona>|3|9|2|". Tree nodes must use the same layout for the lookup to match.
        Dim searchString As String = "LO||" &
            GUID_UI & "|" & GUID_Z & "|" & idzona & "|" & idmax & "|" & indice_loc.ToString & "|"
        ' Passing True makes the search include nested nodes, not only the top-level ones.
        Dim findedNodes As Node() = AdvTree1.Nodes.Find(searchString, True)
        If findedNodes IsNot Nothing AndAlso findedNodes.Length > 0 Then
            AdvTree1.SelectedNode = findedNodes(0)
            AdvTree1.SelectedNode.EnsureVisible()
        Else
            ' When no node matches, the selection stays as it was and only the parent of the
            ' currently selected node is expanded.
            AdvTree1.SelectedNode.Parent.Expand()
        End If
    End Sub

    ''' <summary>
    ''' Selects the tree node for the zone shown in CtrZONENON1, after reinitialising its controls.
    ''' </summary>
    Private Sub Seleziona_ZonaNON()
        On Error Resume Next
        initControlli_ZonaNon()
        ' With two empty fields the key becomes "ZN|||" followed by the zone GUID and a closing
        ' pipe. If no node matches, the selection is left unchanged.
        Dim searchString As String = String.Format("ZN|{0}|{1}|{2}|", "", "", CtrZONENON1.LaZona.GUID)
        Dim findedNodes As Node() = AdvTree1.Nodes.Find(searchString, True)
        If findedNodes IsNot Nothing AndAlso findedNodes.Length > 0 Then
            AdvTree1.SelectedNode = findedNodes(0)
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub


    ''' <summary>
    ''' Returns pInCreazione, showing an information box first when it is True, so callers only need
    ''' to test the result.
    ''' </summary>
    Public Function isLocked() As Boolean
        On Error Resume Next
        If pInCreazione Then
            MsgBox(My.Resources.Attenzione_concludi_l_operazio, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
        Return pInCreazione
    End Function

    ''' <summary>
    ''' True only when the current selection is exactly one locale. che_fare is filled by
    ''' Refresh_cosa_ho_selezionato, which runs on every call, so the answer reflects the tree at
    ''' that moment.
    ''' </summary>
    Public Function PossoEliminareLOCALE_2013() As Boolean
        On Error Resume Next
        Dim che_fare As E_COSA_HO_SELEZIONATO
        Refresh_cosa_ho_selezionato(che_fare)
        Select Case che_fare
            Case E_COSA_HO_SELEZIONATO.singoloLOCALE
                Return True
            Case Else
                Return False

        End Select
    End Function
    ''' <summary>
    ''' Same test, for a single ZR selection.
    ''' </summary>
    Public Function PossoEliminareZR() As Boolean
        On Error Resume Next
        Dim che_fare As E_COSA_HO_SELEZIONATO
        Refresh_cosa_ho_selezionato(che_fare)
        Select Case che_fare
            Case E_COSA_HO_SELEZIONATO.singolaZR
                Return True
            Case Else
                Return False

        End Select
    End Function
    ''' <summary>
    ''' Same test, for a single ZNR selection.
    ''' </summary>
    Public Function PossoEliminareZNR() As Boolean
        On Error Resume Next
        Dim che_fare As E_COSA_HO_SELEZIONATO
        Refresh_cosa_ho_selezionato(che_fare)
        Select Case che_fare
            Case E_COSA_HO_SELEZIONATO.singolaZNR
                Return True
            Case Else
                Return False

        End Select
    End Function
    ''' <summary>
    ''' Same test, for a unit (UI) selection.
    ''' </summary>
    Public Function PossoEliminareUI() As Boolean
        On Error Resume Next
        Dim che_fare As E_COSA_HO_SELEZIONATO
        Refresh_cosa_ho_selezionato(che_fare)
        Select Case che_fare
            Case E_COSA_HO_SELEZIONATO.UI
                Return True
            Case Else
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Builds a hidden Syncfusion grid row by row and hands it to EsportaXLS. The grid is created,
    ''' filled and disposed here and is never shown on screen.
    ''' </summary>
    Public Sub Esporta()
        On Error Resume Next
        Dim myGriglia As New GridControl
        myGriglia.CreateControl()
        PulisciGriglia(myGriglia)
        myGriglia.RowCount = 0
        myGriglia.RowCount = 0
        ' There are 21 data columns, 1-based; row 1 holds the header.
        myGriglia.ColCount = 21
        Dim nrig As Integer = 1
        ' RowCount is raised before each new row is written, so nrig never points past the last
        ' grid row.
        myGriglia.RowCount += 1
        myGriglia(nrig, 1).Text = My.Resources.EDIFICIO0
        myGriglia(nrig, 2).Text = My.Resources.UNITÀ_IMMOBILIARE1
        myGriglia(nrig, 3).Text = My.Resources.LOCALE_USO_COMUNE
        myGriglia(nrig, 4).Text = My.Resources.NOME
        myGriglia(nrig, 5).Text = My.Resources.COGNOME
        myGriglia(nrig, 6).Text = My.Resources.MILLESIMI
        myGriglia(nrig, 7).Text = My.Resources.PIANO
        ' Column 10 (locale name) is set out of sequence here; the column index, not the order of
        ' statements, fixes its position.
        myGriglia(nrig, 10).Text = My.Resources.LOCALE0
        myGriglia(nrig, 8).Text = My.Resources.INTERNO
        myGriglia(nrig, 9).Text = My.Resources.SCALA
        myGriglia(nrig, 11).Text = My.Resources.SUP_UTILE_m
        myGriglia(nrig, 12).Text = My.Resources.H_NETTA_m
        myGriglia(nrig, 13).Text = My.Resources.SUP_LORDA_m
        myGriglia(nrig, 14).Text = My.Resources.H_LORDA_m
        myGriglia(nrig, 15).Text = My.Resources.FOGLIO
        myGriglia(nrig, 16).Text = My.Resources.PARTICELLA
        myGriglia(nrig, 17).Text = My.Resources.SUBALTERNO
        myGriglia(nrig, 18).Text = My.Resources.SEZ_AMM
        myGriglia(nrig, 19).Text = My.Resources.SEZ_URB
        myGriglia(nrig, 20).Text = My.Resources.CATEGORIA_CAT
        myGriglia(nrig, 21).Text = My.Resources.PIANI
        ' Every header cell gets the same style: string type, light background, bold, centered,
        ' with a medium gray bottom border.
        For h As Integer = 1 To myGriglia.ColCount
            myGriglia(nrig, h).CellValueType = GetType(String)

            myGriglia(nrig, h).BackColor = Color.WhiteSmoke
            myGriglia(nrig, h).Font.Bold = True
            myGriglia(nrig, h).HorizontalAlignment = GridHorizontalAlignment.Center
            myGriglia(nrig, h).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Color.Gray, GridBorderWeight.Medium)

        Next


        ' Lookup table used below to turn an owner id into nome and cognome.
        Dim myanagrafiche = ArchivioGenerale.DAAnagrafica.GetAnagraficheLookup(nome_db(), True)

        ' With no buildings, a temporary empty Edificio is added so the outer loop runs once.
        ' Because SICONTIENE also skips the building filter, every unit is exported. The temporary
        ' building is removed after the loops.
        Dim SICONTIENE = edificio.Edifici.Count = 0
        If SICONTIENE Then
            edificio.Edifici.Add(New Contabilizzazione.Edificio)
        End If

        For Each myEdificio As Contabilizzazione.Edificio In edificio.Edifici

            ' Each unit opens one row with its building and unit data; its locali fill that row
            ' and the rows below it.
            For Each myuiloop As Archivi.Edificio.UnitàImmobiliare In edificio.UnitàImmobiliari
                If SICONTIENE = False Then
                    If myuiloop.Edificio <> myEdificio.GUID Then
                        Continue For
                    End If
                End If
                nrig += 1
                myGriglia.RowCount += 1
                myGriglia(nrig, 1).CellValue = myEdificio.Nome
                myGriglia(nrig, 2).CellValue = myuiloop.Nome
                'Inserimento AI - Inizio
                If myuiloop.Dati_Aggiuntivi.IdProprietario > 0 Then
                    ' Linear search of the anagrafiche rows for an idAnagrafica equal to
                    ' IdProprietario. Only ids above 0 are looked up, and if none matches, columns
                    ' 4 and 5 stay empty.
                    For Each myrowR As DataRow In myanagrafiche.Rows
                        Dim myprop As Integer = CInt(myrowR.Item("idAnagrafica"))

                        If myprop = myuiloop.Dati_Aggiuntivi.IdProprietario Then
                            myGriglia(nrig, 4).CellValue = myrowR.Item("nome")
                            myGriglia(nrig, 5).CellValue = myrowR.Item("cognome")
                            Exit For
                        End If
                    Next
                Else
                    myGriglia(nrig, 4).CellValue = ""
                    myGriglia(nrig, 5).CellValue = ""
                End If
                'Inserimento AI - Fine
                myGriglia(nrig, 6).CellValue = myuiloop.Dati_Aggiuntivi.Millesimi
                myGriglia(nrig, 7).CellValue = myuiloop.Piano
                myGriglia(nrig, 8).CellValue = myuiloop.Dati_Aggiuntivi.Interno
                myGriglia(nrig, 9).CellValue = myuiloop.Dati_Aggiuntivi.Scala
                myGriglia(nrig, 15).CellValue = myuiloop.Dati_Aggiuntivi.Foglio
                myGriglia(nrig, 16).CellValue = myuiloop.Dati_Aggiuntivi.Particella
                myGriglia(nrig, 17).CellValue = myuiloop.Dati_Aggiuntivi.Subalterno
                myGriglia(nrig, 18).CellValue = myuiloop.Dati_Aggiuntivi.SezAmministrativa
                myGriglia(nrig, 19).CellValue = myuiloop.Dati_Aggiuntivi.SezUrbana
                ' The cadastral category is stored as an index and converted to its code by
                ' clDati.
                myGriglia(nrig, 20).CellValue = clDati.CategoriaCatastaleDaIndex_SoloCodice(myuiloop.Dati_Aggiuntivi.CategoriaCatastale)
                myGriglia(nrig, 21).CellValue = myuiloop.Dati_Aggiuntivi.NPiani


                ' primoLocale lets the unit's first locale share the unit's own row.
                Dim primoLocale As Boolean = True
                For i = 1 To prog.IstanzaProprieta.gb_numZone

                    ' Only zones whose GUIDUI_ZR equals the unit's GUID belong to this unit.
                    If prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR <> myuiloop.GUID Then
                        Continue For
                    End If

                    ' Example: zone A has 2 locali and zone B has 3. A1 goes on the unit row and
                    ' A2 on the next row via the k < numLoc step. B1 gets a new row from the k = 1
                    ' test, then B2 and B3 follow, five rows in all. A unit with no matching zone
                    ' keeps one row with columns 10 to 14 empty.
                    For k As Integer = 1 To prog.IstanzaProprieta.gb_Zone(i).numLoc

                        ' The first locale of every later zone opens its own row.
                        If k = 1 AndAlso Not primoLocale Then
                            nrig += 1
                            myGriglia.RowCount += 1
                        End If
                        primoLocale = False

                        myGriglia(nrig, 10).CellValue = prog.IstanzaProprieta.gb_Zone(i).Locali_Nomi(k)
                        ' Formats with two decimals, using the current culture's decimal
                        ' separator.
                        myGriglia(nrig, 11).CellValue = prog.IstanzaProprieta.gb_Zone(i).Locali_Sutile(k).ToString("0.00")
                        myGriglia(nrig, 12).CellValue = prog.IstanzaProprieta.gb_Zone(i).Locali_Hnetta(k).ToString("0.00")
                        If prog.IstanzaProprieta.gb_Zone(i).SUtile > 0 Then
                            ' Gross area is shared out in proportion to net area: SLorda × locale
                            ' Sutile ÷ zone SUtile. For example, 120 × 25 ÷ 100 = 30.00. A zone
                            ' with SUtile of 0 or less gets 0, which avoids dividing by zero.
                            myGriglia(nrig, 13).CellValue = (prog.IstanzaProprieta.gb_Zone(i).SLorda * prog.IstanzaProprieta.gb_Zone(i).Locali_Sutile(k) / prog.IstanzaProprieta.gb_Zone(i).SUtile).ToString("0.00")
                        Else
                            myGriglia(nrig, 13).CellValue = 0

                        End If
                        myGriglia(nrig, 14).CellValue = prog.IstanzaProprieta.gb_Zone(i).HLorda.ToString("0.00")
                        ' Cadastral columns repeat on every locale row, while building, unit,
                        ' owner and the other unit columns appear only on the unit's first row.
                        myGriglia(nrig, 15).CellValue = myuiloop.Dati_Aggiuntivi.Foglio
                        myGriglia(nrig, 16).CellValue = myuiloop.Dati_Aggiuntivi.Particella
                        myGriglia(nrig, 17).CellValue = myuiloop.Dati_Aggiuntivi.Subalterno
                        myGriglia(nrig, 18).CellValue = myuiloop.Dati_Aggiuntivi.SezAmministrativa
                        myGriglia(nrig, 19).CellValue = myuiloop.Dati_Aggiuntivi.SezUrbana
                        myGriglia(nrig, 20).CellValue = clDati.CategoriaCatastaleDaIndex_SoloCodice(myuiloop.Dati_Aggiuntivi.CategoriaCatastale)
                        myGriglia(nrig, 21).CellValue = myuiloop.Dati_Aggiuntivi.NPiani

                        ' Columns 1 to 10 and 15 to 21 are forced to String; columns 11 to 14 keep
                        ' no explicit type.
                        myGriglia(nrig, 1).CellValueType = GetType(String)
                        myGriglia(nrig, 2).CellValueType = GetType(String)
                        myGriglia(nrig, 3).CellValueType = GetType(String)
                        myGriglia(nrig, 4).CellValueType = GetType(String)
                        myGriglia(nrig, 5).CellValueType = GetType(String)
                        myGriglia(nrig, 6).CellValueType = GetType(String)
                        myGriglia(nrig, 7).CellValueType = GetType(String)
                        myGriglia(nrig, 8).CellValueType = GetType(String)
                        myGriglia(nrig, 9).CellValueType = GetType(String)
                        myGriglia(nrig, 10).CellValueType = GetType(String)
                        myGriglia(nrig, 15).CellValueType = GetType(String)
                        myGriglia(nrig, 16).CellValueType = GetType(String)
                        myGriglia(nrig, 17).CellValueType = GetType(String)
                        myGriglia(nrig, 18).CellValueType = GetType(String)
                        myGriglia(nrig, 19).CellValueType = GetType(String)
                        myGriglia(nrig, 20).CellValueType = GetType(String)
                        myGriglia(nrig, 21).CellValueType = GetType(String)

                        ' A new row is opened only when another locale of the same zone follows,
                        ' so no empty row trails a zone.
                        If k < prog.IstanzaProprieta.gb_Zone(i).numLoc Then
                            nrig += 1
                            myGriglia.RowCount += 1
                        End If

                    Next

                Next

            Next
        Next

        ' Leaves two blank rows between the data and the legend title.
        nrig = nrig + 3

        ' Sets enough rows for the legend title and its 21 column descriptions that follow.
        myGriglia.RowCount = nrig + 25
        ' The legend has one row per column, in column order, with the label in column 1 and the
        ' description in column 2.
        myGriglia(nrig, 1).Text = My.Resources.Legenda_delle_colonne
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.EDIFICIO0
        myGriglia(nrig, 2).Text = My.Resources.Nome_dell_edificio
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.UNITÀ_IMMOBILIARE1
        myGriglia(nrig, 2).Text = My.Resources.Nome_dell_appartamento
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.LOCALI_USO_COMUNE
        myGriglia(nrig, 2).Text = My.Resources.Nome_del_locale_ad_uso_comune
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.NOME
        myGriglia(nrig, 2).Text = My.Resources.Nome_dell_inquilino
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.COGNOME
        myGriglia(nrig, 2).Text = My.Resources.Cognome_dell_inquilino
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.MILLESIMI
        myGriglia(nrig, 2).Text = My.Resources.Millesimi_dell_appartamento
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.PIANO
        myGriglia(nrig, 2).Text = My.Resources.Numero_del_piano
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.INTERNO
        myGriglia(nrig, 2).Text = My.Resources.Numero_dell_interno
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.SCALA
        myGriglia(nrig, 2).Text = My.Resources.Numero_della_scala
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.LOCALE0
        myGriglia(nrig, 2).Text = My.Resources.Nome_del_locale
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.SUP_UTILE
        myGriglia(nrig, 2).Text = My.Resources.Superficie_utile_netta_in_metr
        nrig += 1
        ' Hn and Hl are literal short labels rather than resources.
        myGriglia(nrig, 1).Text = "Hn"
        myGriglia(nrig, 2).Text = My.Resources.Altezza_netta_in_metri_del_loc
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.SUP_LORDA
        myGriglia(nrig, 2).Text = My.Resources.Superficie_utile_lorda_in_metr
        nrig += 1
        myGriglia(nrig, 1).Text = "Hl"
        myGriglia(nrig, 2).Text = My.Resources.Altezza_lorda_in_metri_del_loc
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.FOGLIO
        myGriglia(nrig, 2).Text = My.Resources.Foglio_dell_appartamento
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.PARTICELLA
        myGriglia(nrig, 2).Text = My.Resources.Particella_dell_appartamento
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.SUBALTERNO
        myGriglia(nrig, 2).Text = My.Resources.Subalterno_dell_appartamento
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.SEZ_AMM
        myGriglia(nrig, 2).Text = My.Resources.Sezione_amministrativa_dell_ap
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.SEZ_URB
        myGriglia(nrig, 2).Text = My.Resources.Sezione_urbana_dell_appartamen
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.CATEGORIA_CAT
        myGriglia(nrig, 2).Text = My.Resources.Categoria_catastale_dell_appar
        nrig += 1
        myGriglia(nrig, 1).Text = My.Resources.PIANI
        myGriglia(nrig, 2).Text = My.Resources.Numero_di_piani_dell_edificio

        nrig += 1
        ' Headers are turned off so only the written cells appear in the export.
        myGriglia.Properties.RowHeaders = False
        myGriglia.Properties.ColHeaders = False

        ' Columns are sized to their content only after all rows exist.
        For k As Integer = 1 To myGriglia.ColCount
            myGriglia.ColStyles(k).AutoSize = True
        Next
        ' Removes the temporary building added above. This must stay after the loops, or
        ' edificio.Edifici would keep an extra empty building.
        If SICONTIENE Then
            edificio.Edifici.Clear()
        End If


        ' The file is named after My.Settings.NomeUltimoFile with ".xls" appended, inside
        ' Folder_Progetti().
        Dim percorso As String = Path.Combine(Folder_Progetti(), My.Settings.NomeUltimoFile & ".xls")
        EsportaXLS(myGriglia, percorso, folderTemp, False, True)
        ' Frees the grid created at the start, once the export call has returned.
        myGriglia.Dispose()


    End Sub
End Class
