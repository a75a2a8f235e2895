' Opens the structure-editing dialog for one row of the dispersion grid, prefilled from that row's
' cells, and writes the result back when the user confirms. If the confirmed structure changed
' zone or room, the row is moved, its areas and detractions are recomputed, and the old zone/room
' is removed once empty. The solar contributions (APPORTI) of a row live in a SQL CE database in
' the temp folder. They are linked to the row by a GUID kept as text in column fld_Base, and both
' the load and the save routine create that key when empty and clear it again when no
' contributions exist. Contributions are loaded into the form before ShowDialog. All three methods
' run under On Error Resume Next, so a failing statement is skipped and execution goes on with the
' next one.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Termolog.Archivi.clProprietaProgetto
Imports Syncfusion.Windows.Forms.Charts
Partial Public Class ctrDispersioni
    Inherits UserControl

#Region "proprieta'"

    ''' <summary>
    ''' Column indexes into GridDispersioni (and, for fld_GUIDGrafica, also into the form's
    ''' GridApporti), judged by use rather than by name: column 19 fills txtAltezza1, column 28
    ''' holds the multiplicity shown in cmbNo and used as a divisor, column 22 the single area,
    ''' column 26 txtMaggPonteTermico_11300 and column 27 the index of cmbMaggPonteTermico_11300.
    ''' </summary>
    Private Const fld_codice As Integer = 19
    Private Const fld_AreaSingola As Integer = 26
    Private Const fld_GUIDGrafica As Integer = 14
    Private Const fld_areaNetta As Integer = 22
    Private Const fld_crono As Integer = 27
    Private Const fld_gamma As Integer = 28

#End Region

#Region "controlli"

#End Region

#Region "apporti"

    ''' <summary>
    ''' Rebuilds the editing form from row r: it reads the structure type (column 16) and container
    ''' element to fetch the structure, looks for a structure it may detract from, and copies every
    ''' relevant cell into the form's controls. After OK it calls
    ''' TabellaDispersioni_AggiungiModificaRiga and, if zone or room changed, relocates the row.
    ''' MostraApporti opens the contributions tab directly.
    ''' </summary>
    Private Sub TabellaDispersioni_VisualizzaPerModifica(ID As Integer, r As Integer, Optional MostraApporti As Boolean = False)
        'REM mostra in modifica la struttura corrispondente alla riga r
        On Error Resume Next
        Dim TipoStruttura As Integer
        ' Type and element index together are the key RecuperaStruttura uses to return the
        ' project's structure for this row.
        TipoStruttura = CInt(GridDispersioni(r, 16).CellValue)
        Dim ElementoContenitore As Integer
        ElementoContenitore = CInt(GridDispersioni(r, fld_NElementi).CellValue)
        Dim strutturaCorrente As STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(TipoStruttura, ElementoContenitore)
        Dim testoStrutturaDetraente As String = ""
        Dim areaStrutturaDetraente As Double
        'una struttura concide con la sua "coincidente" se ha la stessa area singola.
        'se r = c, significa che sto modificando non un'aggiunta di modello dove avevo già inserito
        'prima la struttura che volevo. Significa quindi che se questa struttura deve detrarre,
        'non devo controllare che la struttura detraente sia coincidente con lei. Può essere
        'anche soltanto un pezzo
        If GridDispersioni(r, 9).CellValue = GridDispersioni(r, 7).CellValue Then
            'la cerco soltanto se sono nella modalità di inserire modello e non di aggiungere la struttura. Se si trovasse un parete ok, potrebbe anche averne già inserita un'altra (questo si controllerà dopo)
            Dim indexStruttura As Integer = -1
            ' Scans upward from the row just above r down to row 1, skipping the header row 0. It
            ' keeps the nearest row whose column 15 is filled but false and whose type is opaque
            ' or precalculated; rows further up are never considered once one matches.
            For j As Int16 = r - 1 To 1 Step -1
                If GridDispersioni(j, 15).Text <> "" AndAlso Not GridDispersioni(j, 15).CellValue Then
                    'ho  preso una coincidente che puo' detrarre; prendo la prima che incontro
                    If GridDispersioni(j, 16).CellValue = E_TIPO_STRUTTURA.STRUTTURA_OPACA _
                      Or GridDispersioni(j, 16).CellValue = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                        indexStruttura = j
                        Exit For
                    End If

                End If
            Next
            ' The candidate row is used only if PossoDetrarre_ControlloTipologieStrutture accepts
            ' the pair. Its label is code and description (columns 1 and 2), and its column 9
            ' value is the area passed to the form.
            If indexStruttura <> -1 AndAlso PossoDetrarre_ControlloTipologieStrutture(strutturaCorrente, indexStruttura) Then
                testoStrutturaDetraente = GridDispersioni(indexStruttura, 1).Text & " - " & GridDispersioni(indexStruttura, 2).Text
                areaStrutturaDetraente = CDbl(GridDispersioni(indexStruttura, 9).CellValue)
                If CBool(GridDispersioni(r, 15).CellValue) Then ' c'è già una detrazione in corso
                    ' When row r already detracts, its own column 9 value is added back, so the
                    ' area passed includes what r already takes: e.g. candidate 12 and r 3 give
                    ' 15.
                    areaStrutturaDetraente = areaStrutturaDetraente + GridDispersioni(r, 9).CellValue
                End If
            End If

        End If

        ' The original zone (held here in boolSonda, which the form receives in the zone slot and
        ' which is later compared with idZona) and room are kept so that a change made in the
        ' dialog can be detected after OK.
        Dim boolSonda As Integer = GridDispersioni(r, fld_boolSonda).CellValue
        Dim IDLocale As Integer = GridDispersioni(r, 32).CellValue
        Dim codice As String = GridDispersioni(r, 4).Text

        Dim NuovaStruttura As New frmInserisciStruttura(progettoCorrente, strutturaCorrente, testoStrutturaDetraente, areaStrutturaDetraente, boolSonda, IDLocale, foldertemp, codice)
        NuovaStruttura.FormMain = CType(Me.ParentForm, frmTermolog)
        NuovaStruttura.LoIG = Me.Ig1
        ' In the bonus modes the form receives every distinct group found in column fld_schermo of
        ' all rows. Cells hold ';'-separated lists, empty cells are skipped, and names keep their
        ' first-seen order: "A;B" and "B;C" give A, B, C.
        If progettoCorrente.SoloBonusFiscali OrElse progettoCorrente.SuperBonusCertificatore Then
            Dim grupp As New List(Of String)
            With GridDispersioni.Data
                For i As Integer = 1 To .RowCount
                    Dim str As String()
                    ' The raw data cell is wrapped in a GridStyleInfo only to read its Text.
                    With New GridStyleInfo(.Item(i, fld_schermo))
                        If .Text <> "" Then
                            str = .Text.Split(";"c)
                        Else
                            Continue For
                        End If
                    End With

                    For j As Integer = 0 To str.Length - 1
                        If grupp.Contains(str(j)) Then
                            Continue For
                        Else
                            grupp.Add(str(j))
                        End If
                    Next
                Next
                NuovaStruttura.Gruppi = grupp
            End With
        End If

        ' For a thermal bridge the form gets the list of opaque structures. If this row has a
        ' note, every other row of type code 1, 5 or 7 whose note contains the same note as a
        ' whole '|'-separated token is linked to it.
        If strutturaCorrente.Tipo = E_TIPO_STRUTTURA.PONTE Then
            'qui va fatto passare l'elenco delle opache
            Dim lista_StrutturaOpaca As New List(Of clElementoComboOpaca)
            lista_StrutturaOpaca = EstraiListaOpache()
            NuovaStruttura.EunPonteTermico(lista_StrutturaOpaca)
            If NuovaStruttura.cmbStrutturaOpaca.Items.Count > 0 Then
                Dim testo_nota = GridDispersioni(r, fld_nota).Text
                If testo_nota <> "" Then
                    For i As Integer = 1 To GridDispersioni.RowCount
                        Dim testoGrid = GridDispersioni(i, fld_nota).Text
                        If testoGrid <> "" Then
                            If GridDispersioni(i, 16).CellValue = 1 _
                                Or GridDispersioni(i, 16).CellValue = 5 _
                                Or GridDispersioni(i, 16).CellValue = 7 Then
                                Dim testo_nota1 = testo_nota & "|"
                                Dim testo_nota2 = "|" & testo_nota
                                Dim testo_nota3 = "|" & testo_nota & "|"
                                ' The note must match exactly, as first, middle or last token:
                                ' note "N2" matches "N1|N2|N3" through "|N2|", but not "N22|N3",
                                ' because "N2|" is not a prefix there.
                                If testo_nota = testoGrid OrElse testoGrid.Contains(testo_nota3) OrElse testoGrid.StartsWith(testo_nota1) OrElse testoGrid.EndsWith(testo_nota2) Then
                                    ' The opaque entry whose riga equals the matching grid row is
                                    ' selected in the combo and added to ListaStrutAssociate. Only
                                    ' the first such entry is taken per row, and the association
                                    ' checkbox follows whether the zone value is positive.
                                    For k As Integer = 0 To lista_StrutturaOpaca.Count - 1
                                        With lista_StrutturaOpaca(k)
                                            If .riga = i Then
                                                NuovaStruttura.chkAssociaPonte.Checked = boolSonda > 0
                                                DirectCast(NuovaStruttura.cmbStrutturaOpaca, ComboBox).SelectedItem = lista_StrutturaOpaca(k)
                                                NuovaStruttura.ListaStrutAssociate.Add(lista_StrutturaOpaca(k))
                                                Exit For
                                            Else
                                                Continue For
                                            End If
                                        End With
                                    Next
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If
        NuovaStruttura.lblCodice.Text = GridDispersioni(r, 1).Text

        ' An empty or "0" multiplicity is written back into the grid as 1 before the form is
        ' filled, so the area divisions below never divide by zero.
        If GridDispersioni(r, fld_gamma).Text = "" Or GridDispersioni(r, fld_gamma).Text = "0" Then GridDispersioni(r, fld_gamma).CellValue = 1

        NuovaStruttura.cmbNo.Text = GridDispersioni(r, fld_gamma).CellValue
        'qui c'è un bug da correggere con le parziali
        'lo cambiamo verificando prima se esiste AreaDetratta
        Dim detraz As Single = CSng(GridDispersioni(r, fld_AreaDetratta).CellValue)
        ' Gross area mode is used when the single area column is not "0" and no value is stored in
        ' fld_AreaDetratta. Otherwise, a filled fld_AreaDetratta switches to dimensions mode, with
        ' base from fld_AreaDetratta, height 1 from fld_codice and height 2 from
        ' fld_FattoreEsposizione.
        If GridDispersioni(r, fld_areaNetta).Text <> "0" And detraz = 0 Then
            NuovaStruttura.optArea.Checked = True
            NuovaStruttura.txtAreaSingola.Text = Format(GridDispersioni(r, fld_areaNetta).CellValue, "#,##0.00")
        Else
            If GridDispersioni(r, fld_AreaDetratta).Text <> "" Then
                NuovaStruttura.optDimensioni.Checked = True
                NuovaStruttura.adattaTxt(NuovaStruttura.txtBase, GridDispersioni(r, fld_AreaDetratta).CellValue, Nothing)
                NuovaStruttura.adattaTxt(NuovaStruttura.txtAltezza1, GridDispersioni(r, fld_codice).CellValue, Nothing)
                If GridDispersioni(r, fld_FattoreEsposizione).Text <> "" Then
                    NuovaStruttura.adattaTxt(NuovaStruttura.txtAltezza2, GridDispersioni(r, fld_FattoreEsposizione).CellValue, Nothing)
                End If
                '15/05/2010 Dati Parziali
                NuovaStruttura.adattaTxt(NuovaStruttura.txtBaseNetta, GridDispersioni(r, 41).CellValue, Nothing)
                NuovaStruttura.adattaTxt(NuovaStruttura.txtAltezza1Netta, GridDispersioni(r, 39).CellValue, Nothing)
                If GridDispersioni(r, 40).Text <> "" Then
                    NuovaStruttura.adattaTxt(NuovaStruttura.txtAltezza2Netta, GridDispersioni(r, 40).CellValue, Nothing)
                End If
            Else
                'tolto 15/05/2010
                NuovaStruttura.optArea.Checked = True
                ' Fallback: the single area is the total in column 7 divided by the multiplicity,
                ' e.g. 30 over 3 gives 10.00.
                NuovaStruttura.txtAreaSingola.Text = Format(CType(GridDispersioni(r, 7).CellValue, Double) / CType(GridDispersioni(r, fld_gamma).CellValue, Integer), "#,##0.00")
            End If
        End If
        'faccio una cosa a cottimo con la figura 22
        Dim areaNetta As Single = CSng(GridDispersioni(r, 41).CellValue)
        ' The net area follows the same three-way choice: column 38 as a plain area when column 41
        ' is zero, dimensions from 41/39/40 when column 41 has text, otherwise column 7 divided by
        ' the multiplicity.
        If GridDispersioni(r, 38).Text <> "" And areaNetta = 0 Then
            NuovaStruttura.txtAreaNetta.Text = Format(GridDispersioni(r, 38).CellValue, "#,##0.00")
        Else
            If GridDispersioni(r, 41).Text <> "" Then
                NuovaStruttura.optDimensioni.Checked = True
                NuovaStruttura.adattaTxt(NuovaStruttura.txtBaseNetta, GridDispersioni(r, 41).CellValue, Nothing)
                NuovaStruttura.adattaTxt(NuovaStruttura.txtAltezza1Netta, GridDispersioni(r, 39).CellValue, Nothing)
                If GridDispersioni(r, 40).Text <> "" Then
                    NuovaStruttura.adattaTxt(NuovaStruttura.txtAltezza2Netta, GridDispersioni(r, 40).CellValue, Nothing)
                End If
            Else
                NuovaStruttura.txtAreaNetta.Text = Format(CType(GridDispersioni(r, 7).CellValue, Double) / CType(GridDispersioni(r, fld_gamma).CellValue, Integer), "#,##0.00")
            End If
        End If
        '01/05/2010
        If strutturaCorrente.Tipo = E_TIPO_STRUTTURA.FINESTRA And strutturaCorrente.altezza > 0 And strutturaCorrente.base > 0 And Not strutturaCorrente.FinestraNonRettangolare Then
            NuovaStruttura.optDimensioni.Checked = True
        End If

        NuovaStruttura.chkDetrazione.Checked = Convert.ToBoolean(GridDispersioni(r, 15).CellValue)
        NuovaStruttura.cmbDir.Text = Trim(GridDispersioni(r, 5).Text)
        NuovaStruttura.txtgamma.Text = Format(GridDispersioni(r, 34).CellValue, "#,##0")
        NuovaStruttura.txtbeta.Text = Format(GridDispersioni(r, 35).CellValue, "#,##0")
        ' When the formatted cell does not read as a number, for example an empty cell, both
        ' angles fall back to 90.
        If Not IsNumeric(NuovaStruttura.txtgamma.Text) Then
            NuovaStruttura.txtgamma.Text = 90
        End If
        If Not IsNumeric(NuovaStruttura.txtbeta.Text) Then
            NuovaStruttura.txtbeta.Text = 90
        End If
        NuovaStruttura.chkSpecificaGamma.Checked = Convert.ToBoolean(GridDispersioni(r, 36).CellValue)
        NuovaStruttura.chkSonda.Checked = Convert.ToBoolean(GridDispersioni(r, 42).CellValue)
        ' Columns 36, 42 and 37 hold the flag for specifying the angle, the probe flag and the
        ' roof combo index.
        NuovaStruttura.cmbTetto.SelectedIndex = CInt(GridDispersioni(r, 37).CellValue)
        If GridDispersioni(r, 6).Text <> "" Then
            ' An empty exposure factor is shown as 1.00.
            NuovaStruttura.txtFattoreEsposizione.Text = Format(CDbl(GridDispersioni(r, 6).CellValue), "#,##0.00")
        Else
            NuovaStruttura.txtFattoreEsposizione.Text = Format(1, "#,##0.00")
        End If
        ' A blank group and "(nessuno)" are both shown as "(nessuno)".
        If Trim(GridDispersioni(r, fld_schermo).Text) = "(nessuno)" Or Trim(GridDispersioni(r, fld_schermo).Text) = "" Then
            NuovaStruttura.cmbGruppo.Text = "(nessuno)"
        Else
            NuovaStruttura.cmbGruppo.Text = Trim(GridDispersioni(r, fld_schermo).Text)
        End If

        NuovaStruttura.txtNote.Text = Trim(GridDispersioni(r, 12).Text)
        ' The bridge percentage is shown without decimals, and the two combo indexes come straight
        ' from columns fld_crono and fld_GUIDGrafica.
        NuovaStruttura.txtMaggPonteTermico_11300.Text = Format(GridDispersioni(r, fld_AreaSingola).CellValue, "0")
        NuovaStruttura.cmbMaggPonteTermico_11300.SelectedIndex = CInt(GridDispersioni(r, fld_crono).CellValue)
        ' Adjacent-environment index and Btr value are loaded only when the zone value is
        ' positive.
        If boolSonda > 0 Then
            NuovaStruttura.cmbAmbienteConfinante_11300.SelectedIndex = CInt(GridDispersioni(r, fld_boolSpecificaGamma).CellValue)
            NuovaStruttura.txtBtrg_11300.Text = Format(GridDispersioni(r, fld_beta).CellValue, "#,##0.00")
        End If
        ' Include and exclude are always set as opposites from the single boolean in
        ' fld_GUIDApporti.
        NuovaStruttura.RadioIncludi.Checked = CBool(GridDispersioni(r, fld_GUIDApporti).CellValue)
        NuovaStruttura.RadioEscludi.Checked = Not NuovaStruttura.RadioIncludi.Checked
        NuovaStruttura.cmbSchermo_11300.SelectedIndex = CInt(GridDispersioni(r, fld_GUIDGrafica).CellValue)

        ' Loads the contributions grid. This may also write a new GUID into fld_Base or clear it,
        ' so it runs before the form is shown.
        Apporti_VisualizzaPerModifica(NuovaStruttura, r)
        NuovaStruttura.chkNonSostituibile.Checked = CBool(GridDispersioni(r, 33).CellValue)
        ' The starting tab depends on the caller or on the grid's current column: column 12 (note)
        ' or 11 (group) opens tab 2 and marks the matching control's Tag with "A"; any other
        ' column leaves the form's default tab.
        If MostraApporti Then
            NuovaStruttura.TabControl1.SelectedIndex = 1
        Else
            Select Case CType(GridDispersioni, Syncfusion.Windows.Forms.Grid.GridControlBase).CurrentCell.ColIndex
                Case 12
                    'se clicco su nota mi apre le "note" direttamente
                    NuovaStruttura.TabControl1.SelectedIndex = 2
                    NuovaStruttura.txtNote.Tag = "A"
                Case 11
                    'se clicco su "gruppo" mi apre le "note" direttamente
                    NuovaStruttura.TabControl1.SelectedIndex = 2
                    NuovaStruttura.cmbGruppo.Tag = "A"
            End Select
        End If
        If NuovaStruttura.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The row is rewritten in place first; relocation happens only if the dialog changed
            ' zone or room.
            TabellaDispersioni_AggiungiModificaRiga(NuovaStruttura, r, False)
            If NuovaStruttura.idZona <> boolSonda Or NuovaStruttura.idLocale <> IDLocale Then
                ' The row's zone and room cells get their original values back. The move routine
                ' receives the new ones as arguments and returns the row's new index, which
                ' replaces r.
                GridDispersioni(r, fld_boolSonda).CellValue = boolSonda
                GridDispersioni(r, 32).CellValue = IDLocale
                ' The move is skipped when p_HoSpostato is already set. The flag is reset to False
                ' in both cases, so it affects only this one edit.
                If Not p_HoSpostato Then r = TabellaDispersioni_SpostaQuestaRigaNelPrimoPostoLiberoDiZonaELocale(r, NuovaStruttura.idZona, NuovaStruttura.idLocale)
                p_HoSpostato = False
                ' Areas and detractions are recomputed at the row's final position. The original
                ' zone and room are then passed on so they can be deleted if no dispersion rows
                ' remain.
                TabellaDispersioni_SistemaAreeEDetrazioni(Me.GridDispersioni, r)

                'ora se non ci sono più dispersione per "quella" zona-locale
                TabellaDispersioni_SeQuestaZonaLocaleNonHaPiuDispersioniCancello(boolSonda, IDLocale)
            End If
        End If

        NuovaStruttura = Nothing

    End Sub

    ''' <summary>
    ''' Fills the form's GridApporti from the APPORTI records whose GUIDApporti equals this row's
    ''' key in fld_Base, one grid row per record starting at row 1. Each row gets the type, three
    ''' raw measures in columns 5 to 7, text copies in further columns and a "prefix=angle°" label.
    ''' The grid row is then finished with Apporti_SistemaRiga.
    ''' </summary>
    Private Sub Apporti_VisualizzaPerModifica(ByRef frmStruttura As frmInserisciStruttura, ByVal r As Int32)
        'REM riempe la griglia di frmStruttura con GUIDapporti della struttura corrente
        On Error Resume Next
        Dim DBcorrente As SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(DBcorrente, Programma.Nome_dbRelazioneCorrente(Me.foldertemp), True)
        Dim cc As SqlCeCommand = DBcorrente.CreateCommand
        Dim dataReader As SqlCeDataReader
        Dim GUIDStruttura As String = ""
        If GridDispersioni(r, fld_Base).Text <> "" Then
            GUIDStruttura = GridDispersioni(r, fld_Base).Text
        Else
            ' A missing key is created and stored immediately; a GUID string is 36 characters, so
            ' the 255 limit does not shorten it.
            GUIDStruttura = Strings.Left(System.Guid.NewGuid.ToString, 255)
            GridDispersioni(r, fld_Base).Text = GUIDStruttura
        End If
        Dim cmdselect As String = "SELECT * FROM APPORTI WHERE GUIDApporti = @GUIDApporti"
        cc.CommandText = cmdselect
        ' The key is passed as a parameter, not concatenated into the SQL text.
        cc.Parameters.AddWithValue("@GUIDApporti", GUIDStruttura)
        dataReader = cc.ExecuteReader
        Dim lastrow As Int32
        Dim senzaApporti As Boolean = True
        Do While dataReader.Read() = True
            senzaApporti = False
            Dim clApporto As New clApportoSolare
            clApporto.RecuperaDati(dataReader)
            lastrow += 1
            ' Column 4 holds the contribution type, which decides how columns 5 to 7 are read back
            ' in Apporti_Registra.
            frmStruttura.GridApporti(lastrow, 4).CellValue = clApporto.tipoApporto
            Select Case clApporto.tipoApporto
                ' Obstacle or tree: angle, distance and height. Distance and height also go as
                ' two-decimal text into columns fld_schermo and 12, and the label shows the angle
                ' rounded, e.g. 30.4 becomes "30°".
                Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, clApportoSolare.e_TIPOAPPORTO.ALBERO
                    frmStruttura.GridApporti(lastrow, 5).CellValue = clApporto.OstruzioneEsterna_Angolo
                    frmStruttura.GridApporti(lastrow, 6).CellValue = clApporto.OstruzioneEsterna_d
                    frmStruttura.GridApporti(lastrow, 7).CellValue = clApporto.OstruzioneEsterna_h
                    'roba che uso per gestione modifica becchino
                    frmStruttura.GridApporti(lastrow, fld_schermo).CellValue = clApporto.OstruzioneEsterna_d.ToString("N2")
                    frmStruttura.GridApporti(lastrow, 12).CellValue = clApporto.OstruzioneEsterna_h.ToString("N2")
                    frmStruttura.GridApporti(lastrow, fld_GUIDGrafica).CellValue = clApporto.Prefisso & "=" & clApporto.OstruzioneEsterna_Angolo.ToString("N0") & "°"
                    ' The Tag values keep the obstacle options that Apporti_Registra reads back
                    ' from the same cells.
                    frmStruttura.GridApporti(lastrow, 4).Tag = clApporto.indexConsideraOstacolo
                    frmStruttura.GridApporti(lastrow, fld_GUIDGrafica).Tag = clApporto.consideraOstacolo

                ' Horizontal overhang: a, b and H go to columns 5 to 7, with text copies in 8, 9
                ' and 12. The label uses the record's general Angolo value.
                Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                    frmStruttura.GridApporti(lastrow, 5).CellValue = clApporto.AggettoOrizzontale_a
                    frmStruttura.GridApporti(lastrow, 6).CellValue = clApporto.AggettoOrizzontale_b
                    frmStruttura.GridApporti(lastrow, 7).CellValue = clApporto.AggettoOrizzontale_H
                    'roba che uso per gestione modifica becchino
                    frmStruttura.GridApporti(lastrow, 8).CellValue = clApporto.AggettoOrizzontale_a.ToString("N2")
                    frmStruttura.GridApporti(lastrow, 9).CellValue = clApporto.AggettoOrizzontale_b.ToString("N2")
                    frmStruttura.GridApporti(lastrow, 12).CellValue = clApporto.AggettoOrizzontale_H.ToString("N2")
                    frmStruttura.GridApporti(lastrow, fld_GUIDGrafica).CellValue = clApporto.Prefisso & "=" & clApporto.Angolo.ToString("N0") & "°"
                ' Vertical overhang (left or right): B, c and d go to columns 5 to 7, with text
                ' copies in columns fld_idStruttura, fld_schermo and fld_GUIDApporti.
                Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                    frmStruttura.GridApporti(lastrow, 5).CellValue = clApporto.AggettoVerticale_B
                    frmStruttura.GridApporti(lastrow, 6).CellValue = clApporto.AggettoVerticale_c
                    frmStruttura.GridApporti(lastrow, 7).CellValue = clApporto.AggettoVerticale_d
                    'roba che uso per gestione modifica becchino
                    frmStruttura.GridApporti(lastrow, fld_idStruttura).CellValue = clApporto.AggettoVerticale_c.ToString("N2")
                    frmStruttura.GridApporti(lastrow, fld_schermo).CellValue = clApporto.AggettoVerticale_d.ToString("N2")
                    frmStruttura.GridApporti(lastrow, fld_GUIDApporti).CellValue = clApporto.AggettoVerticale_B.ToString("N2")
                    frmStruttura.GridApporti(lastrow, fld_GUIDGrafica).CellValue = clApporto.Prefisso & "=" & clApporto.Angolo.ToString("N0") & "°"

            End Select
            frmStruttura.GridApporti(lastrow, 1).Text = clApporto.descrizione
            frmStruttura.GridApporti(lastrow, 2).Text = clApporto.Testo_Griglia
            ' Description and display text are written before Apporti_SistemaRiga so the row is
            ' complete when it is finished.
            frmStruttura.Apporti_SistemaRiga(lastrow)
            clApporto = Nothing
        Loop

        dataReader.Close()
        clHelperDBSqlCE.ChiudiDB(DBcorrente)
        ' With no records the key is cleared, so a row without contributions keeps fld_Base empty
        ' rather than a GUID pointing at nothing.
        If senzaApporti Then GridDispersioni(r, fld_Base).Text = ""
        dataReader = Nothing

        DBcorrente = Nothing

    End Sub

    ''' <summary>
    ''' Saves the form's contributions for row r under the row's GUID. With an existing key all old
    ''' records are deleted and every row is written again; otherwise a new key is created. The
    ''' optional arguments adjust obstacle angles and horizontal overhangs when the call comes from
    ''' a window association.
    ''' </summary>
    Private Sub Apporti_Registra(ByRef frmStruttura As frmInserisciStruttura, ByVal r As Int32, Optional arrivoDaAssociazioneFinestra As Boolean = False, Optional DeltaH_AssFinestra As Single = 0, Optional DeltaHBar_AssFinestra As Single = 0, Optional Helemento_AssFinestra As Single = 0)
        'REM Registra gli apporti esterni
        On Error Resume Next
        Dim DBcorrente As SqlCeConnection = Nothing
        clHelperDBSqlCE.ApriConnessione(DBcorrente, Programma.Nome_dbRelazioneCorrente(Me.foldertemp), True)
        Dim GUIDStruttura As String
        If GridDispersioni(r, fld_Base).Text <> "" Then
            GUIDStruttura = GridDispersioni(r, fld_Base).Text
            clCollezioneApportiSolari.EliminaApporti(DBcorrente, GUIDStruttura)
        Else
            GUIDStruttura = Strings.Left(System.Guid.NewGuid.ToString, 255)
            GridDispersioni(r, fld_Base).Text = GUIDStruttura
        End If
        ' Rows 1 to ApportiSolari_LastRow are written; with zero rows nothing is written and the
        ' key is cleared at the end.
        For i As Int32 = 1 To frmStruttura.ApportiSolari_LastRow
            Dim clApporto As New clApportoSolare
            clApporto.GUIDApporti = GUIDStruttura

            ' Each record carries the structure type from column 16, the grid row index as Crono,
            ' and the current zone and room from pIdZona and pIdLocale.
            clApporto.IDStruttura = GridDispersioni(r, 16).CellValue
            clApporto.Crono = r
            clApporto.IDZona = pIdZona
            clApporto.IDLocale = pIdLocale
            clApporto.descrizione = frmStruttura.GridApporti(i, 1).Text
            clApporto.tipoApporto = frmStruttura.GridApporti(i, 4).CellValue
            Select Case clApporto.tipoApporto
                Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, clApportoSolare.e_TIPOAPPORTO.ALBERO
                    clApporto.OstruzioneEsterna_Angolo = frmStruttura.GridApporti(i, 5).CellValue
                    clApporto.OstruzioneEsterna_d = frmStruttura.GridApporti(i, 6).CellValue
                    clApporto.OstruzioneEsterna_h = frmStruttura.GridApporti(i, 7).CellValue
                    ' Options are restored from the Tag values that the load routine stored.
                    clApporto.indexConsideraOstacolo = CInt(frmStruttura.GridApporti(i, 4).Tag)
                    clApporto.consideraOstacolo = frmStruttura.GridApporti(i, fld_GUIDGrafica).Tag
                    'è entrato qui se clic2 esiste altezza 2
                    Dim clic2 = clApporto.OstruzioneEsterna_d > 0 And clApporto.OstruzioneEsterna_h > 0

                    'ha changegrid ha fatto tutto senza disturbare. Comunque nel caso del becchino, l'angolo che è sull'OstruzioneEsterna_Angolo, si modificherà!
                    'nel caso della finestra in rincaso, DeltaHBar_AssFinestra è sempre 0
                    If arrivoDaAssociazioneFinestra AndAlso clic2 AndAlso DeltaHBar_AssFinestra <> 0 Then
                        ' The angle is recomputed as atan((h − DeltaHBar)/d) in degrees. clic2
                        ' guarantees a positive d. For example d = 2, h = 3 and DeltaHBar = 1 give
                        ' atan(1) = 45°. When h equals DeltaHBar, the stored angle is kept.
                        Dim x As Double = clApporto.OstruzioneEsterna_d
                        Dim y As Double = clApporto.OstruzioneEsterna_h - DeltaHBar_AssFinestra
                        If y <> 0 Then
                            clApporto.OstruzioneEsterna_Angolo = Math.Atan(y / x) * 180 / Math.PI
                        End If
                    End If

                Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                    clApporto.AggettoOrizzontale_a = frmStruttura.GridApporti(i, 5).CellValue
                    clApporto.AggettoOrizzontale_b = frmStruttura.GridApporti(i, 6).CellValue
                    clApporto.AggettoOrizzontale_H = frmStruttura.GridApporti(i, 7).CellValue

                    ' Only when all three window values are nonzero: a is reduced by DeltaH (1.5 −
                    ' 0.5 = 1.0) and H is replaced by the element height.
                    If arrivoDaAssociazioneFinestra And DeltaH_AssFinestra <> 0 And Helemento_AssFinestra <> 0 Then
                        clApporto.AggettoOrizzontale_a = clApporto.AggettoOrizzontale_a - DeltaH_AssFinestra
                        clApporto.AggettoOrizzontale_H = Helemento_AssFinestra
                    End If


                ' Vertical overhangs are saved as entered, with no window adjustment.
                Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                    clApporto.AggettoVerticale_B = frmStruttura.GridApporti(i, 5).CellValue
                    clApporto.AggettoVerticale_c = frmStruttura.GridApporti(i, 6).CellValue
                    clApporto.AggettoVerticale_d = frmStruttura.GridApporti(i, 7).CellValue


            End Select
            ' Every record is written on the same connection, which is closed once after the loop.
            clApporto.writeOnDB(DBcorrente)
            clApporto = Nothing
        Next
        clHelperDBSqlCE.ChiudiDB(DBcorrente)
        ' An empty contributions grid clears the key, matching the load routine's rule.
        If frmStruttura.ApportiSolari_LastRow = 0 Then GridDispersioni(r, fld_Base).Text = ""
    End Sub

#End Region

End Class
