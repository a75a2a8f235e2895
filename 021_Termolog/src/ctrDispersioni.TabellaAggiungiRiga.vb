' Adds or edits one heat-loss row in the dispersions grid from the values of an insert-structure
' form, and keeps zone and room heading rows around it. Each data row stores its zone id in
' fld_boolSonda and its room id in column 32. Heading rows use the same columns, with column 16
' set to -1500 for the title row or -1501 for the blank closing row, and the presence checks find
' them that way. TabellaDispersioni_AggiungiModificaRiga picks the target row and writes every
' field. When no heading exists yet it creates one through TabellaDispersioni_CreaRigaZona, moves
' the row into its zone and refreshes the dependent columns. Positive zone ids refer to heated
' zones in gb_Zone; zero or negative ids refer to unheated zones in gb_ZoneNon.
Imports Syncfusion.GridExcelConverter
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

#Region "Identificativi costanti delle colonne"
    'Costanti relative ai campi della tabella
#End Region

#Region "Proprietà Puntatore a Griglia di input dati"

#End Region

#Region "dati globali primati"

#End Region

    ''' <summary>
    ''' numeroRigaModificata = 0 adds a new row, and a positive value rewrites that grid row.
    ''' InserisciRigaVuota inserts an extra row at numeroRigaModificata before writing, and for
    ''' windows it also triggers the window associations at the end.
    ''' </summary>
    Function TabellaDispersioni_AggiungiModificaRiga(ByRef frm As frmInserisciStruttura, Optional ByVal numeroRigaModificata As Integer = 0, Optional InserisciRigaVuota As Boolean = False) As String

        ' With On Error Resume Next any failing statement, such as CDbl on a non-numeric text box,
        ' is skipped. The cell it would have set keeps its previous content, and the rest of the
        ' method still runs.
        On Error Resume Next

        HoModificatoQualcosa = True
        Dim r1 As Integer = 0
        Dim strNotaMia As String = ""
        ' BeginUpdate suspends grid painting until the matching EndUpdate near the end, so the
        ' many row inserts and cell writes are drawn once.
        GridDispersioni.BeginUpdate()
        ' For thermal bridges the note column links the bridge to its associated opaque structures
        ' through a shared four-digit code. r1 receives the insertion row next to the structure in
        ' the form's zone and room.
        If frm.strutturaAttuale.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then

            'INSERIAMO IL PONTE TERMICO TRA TUTTE QUELLE AFFACCIANTI VERSO LO STESSO ESTERNO
            If frm.ListaStrutAssociate.Count > 0 Then

                'Se c'è la finestra associata al ponte termico, scriviamo un codice all'interno della nota del ponte
                '(posto tra | e |), questo codice verrà associato poi alla finestra associata per indicare che il ponte termico
                'relativo non sarà associato ad una finestra qualsiasi ma ad una precisa finestra, quella associata al ponte.
                If numeroRigaModificata = 0 Then
                    ' A new bridge takes the next code from the pIdIncrementale counter, so 7
                    ' becomes "0007", and the counter then advances so the code is not handed out
                    ' again.
                    strNotaMia = pIdIncrementale.ToString("0000")
                    pIdIncrementale += 1
                Else
                    ' An edited bridge with no code yet gets a fresh one. Otherwise its existing
                    ' code is kept, so the associated structures still match it.
                    If GridDispersioni(numeroRigaModificata, fld_nota).Text = "" Then
                        strNotaMia = pIdIncrementale.ToString("0000")
                        pIdIncrementale += 1
                    Else
                        strNotaMia = GridDispersioni(numeroRigaModificata, fld_nota).Text
                    End If
                End If


                Dim x As Strumenti.clElementoComboOpaca = Nothing
                Dim x2 As Strumenti.clElementoComboOpaca = Nothing
                For nStrut As Integer = 0 To frm.ListaStrutAssociate.Count - 1
                    x = frm.ListaStrutAssociate(nStrut)
                    ' A structure's note can hold several bridge codes separated by "|", for
                    ' example "0003|0007". The new code is appended only if it is not already one
                    ' of the tokens, so re-editing the bridge does not duplicate it.
                    If GridDispersioni(x.riga, fld_nota).Text <> "" Then
                        Dim vetEnne() As String = GridDispersioni(x.riga, fld_nota).Text.Split("|")
                        Dim boolGiàPresenteNELPONTE As Boolean = False
                        For s As Integer = 0 To vetEnne.Length - 1
                            If vetEnne(s) = strNotaMia Then
                                boolGiàPresenteNELPONTE = True
                                Exit For
                            End If
                        Next s

                        If Not boolGiàPresenteNELPONTE Then GridDispersioni(x.riga, fld_nota).Text += "|" & strNotaMia
                    Else
                        GridDispersioni(x.riga, fld_nota).Text = strNotaMia
                    End If

                    ' x2 ends as the last associated structure lying in the form's zone and room,
                    ' and the bridge row goes right after it.
                    If x.IDzona = frm.idZona And x.IDlocale = frm.idLocale Then
                        x2 = x
                    End If

                Next nStrut
                If Not x2 Is Nothing Then

                    ' Starts below that structure and steps past consecutive detraction rows
                    ' (column 15 true), stopping at an empty or false column 15. Example:
                    ' structure at row 10, detractions at rows 11 and 12, a non-detraction at row
                    ' 13, giving r1 = 13.
                    r1 = x2.riga + 1
                    For rigaSeg As Integer = r1 To GridDispersioni.RowCount
                        If Convert.ToString(GridDispersioni(rigaSeg, 15).CellValue) = "" Then
                            Exit For
                        Else
                            If Convert.ToBoolean(GridDispersioni(rigaSeg, 15).CellValue) Then

                                r1 = r1 + 1
                            Else


                                Exit For
                            End If


                        End If
                    Next rigaSeg
                End If
            Else
                ' Without associations the bridge has no code, and an edited row loses its
                ' previous one.
                strNotaMia = ""
                If numeroRigaModificata > 0 Then
                    GridDispersioni(numeroRigaModificata, fld_nota).Text = ""
                End If
            End If

            ' On Lombardia projects an edited bridge row without a code is shown in royal blue,
            ' with tooltips on columns 2 and 12. Otherwise the colour and tooltips are reset.
            If numeroRigaModificata > 0 Then
                'colora la struttura se è non associata
                GridDispersioni(numeroRigaModificata, 2).TextColor = Color.Black
                GridDispersioni(numeroRigaModificata, 2).CellTipText = ""
                GridDispersioni(numeroRigaModificata, 12).CellTipText = ""
                If progettoCorrente.IsLombardia Then
                    If strNotaMia = "" Then
                        GridDispersioni(numeroRigaModificata, 2).TextColor = Color.RoyalBlue
                        GridDispersioni(numeroRigaModificata, 2).CellTipText = My.Resources.Questo_ponte_termico_non_è_ass
                        GridDispersioni(numeroRigaModificata, 12).CellTipText = My.Resources.Non_associato_a_nessuna_strutt

                    End If
                End If

            End If
        Else
            If frm.strutturaAttuale.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente Or frm.strutturaAttuale.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then

                ' Edited windows and transparent closures keep their current note, so the bridge
                ' codes stored on them survive the rewrite.
                If numeroRigaModificata > 0 Then
                    strNotaMia = GridDispersioni(numeroRigaModificata, fld_nota).Text
                End If

            End If
        End If

        ' r is the row that receives the data. r2 is the parent row whose exposure values a
        ' detraction copies.
        Dim r As Integer
        Dim r2 As Integer

        If r1 > 0 Then
            If numeroRigaModificata = 0 Then
                ' InsertRange shifts the existing rows down, so the new empty row sits at r1,
                ' right after the associated structure and its detractions.
                GridDispersioni.Rows.InsertRange(r1, 1)
                r = r1
            Else
                r = numeroRigaModificata
            End If
        Else
            If numeroRigaModificata = 0 Then
                ' For a new non-bridge row, placement depends on the kind of row under the current
                ' cell and on whether the form's zone and room match pidz_Partenza and
                ' pidl_Partenza.
                If Not rigaTab(GridDispersioni.CurrentCell.RowIndex).tipo = E_TIPO_RIGA.E_INDEFINITO Then

                    ' A detraction goes directly under the current row, which becomes its parent
                    ' r2.
                    If frm.chkDetrazione.Checked Then
                        r2 = GridDispersioni.CurrentCell.RowIndex
                        r = GridDispersioni.CurrentCell.RowIndex + 1
                    Else
                        ' For a different zone or room, the row goes to row 1 if that zone and
                        ' room have no heading yet, and is moved into place later. Otherwise it
                        ' goes to the last free row of that zone and room.
                        If Not pidz_Partenza = frm.idZona Or Not pidl_Partenza = frm.idLocale Then
                            If Not TabellaDispersioni_ZonaLocaleGiàPresenti(frm.idZona, frm.idLocale) Then
                                r = 1
                            Else
                                r = TabellaDispersioni_UltimaRigaDisponibileZonaLocale(frm.idZona, frm.idLocale)
                            End If
                        Else
                            ' For the same zone and room, a total row sends the new row to the
                            ' last free row of the zone, a title row sends it to the first, and
                            ' any other row keeps the current position.
                            If rigaTab(GridDispersioni.CurrentCell.RowIndex).tipo = E_TIPO_RIGA.E_STRUTTURA_TOTALEZONA Then
                                r = TabellaDispersioni_UltimaRigaDisponibileZonaLocale(frm.idZona, frm.idLocale)

                            Else

                                If rigaTab(GridDispersioni.CurrentCell.RowIndex).tipo = E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA Then
                                    r = TabellaDispersioni_PrimaRigaDisponibileZonaLocale(frm.idZona, frm.idLocale)
                                Else
                                    r = GridDispersioni.CurrentCell.RowIndex
                                End If

                            End If

                        End If
                    End If
                Else


                    If Not TabellaDispersioni_ZonaLocaleGiàPresenti(frm.idZona, frm.idLocale) Then
                        r = 1
                    Else
                        r = TabellaDispersioni_UltimaRigaDisponibileZonaLocale(frm.idZona, frm.idLocale)
                    End If


                End If


                ' The inserted empty row takes index r and pushes the row previously there down.
                GridDispersioni.Rows.InsertRange(r, 1)

            Else


                ' For an edited detraction, scans upward from the row above the current cell for
                ' the nearest non-detraction window or transparent closure (type in column 16) and
                ' uses it as parent. r2 stays -1 if none is found, so no values are copied later.
                If frm.chkDetrazione.Checked Then
                    Dim r22 As Integer = -1
                    For riga As Short = GridDispersioni.CurrentCell.RowIndex - 1 To 1 Step -1
                        If Not GridDispersioni(riga, 15).CellValue Then
                            If GridDispersioni(riga, 16).CellValue = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Chiusura_Trasparente Or GridDispersioni(riga, 16).CellValue = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then


                                r22 = riga

                                Exit For
                            End If
                        End If

                    Next riga

                    r2 = r22


                End If

                'Lasciamo una riga vuota per i CONTORNI delle PARETI ESTERNE contro terra
                If InserisciRigaVuota Then GridDispersioni.Rows.InsertRange(numeroRigaModificata, 1)

                ' The inserted row takes index numeroRigaModificata. With InserisciRigaVuota the
                ' fields below therefore go into the new row, and the previously edited row moves
                ' down by one.
                r = numeroRigaModificata

            End If

        End If
        Dim lidZona As Integer = frm.idZona
        Dim boolZR As Boolean
        Dim boolSistemaEsterno As Boolean
        ' boolZR is read after this call to decide whether Btrg, the adjacent-environment index
        ' and the note column are written.
        EUnaZonaNON_EUnaSerraSolare_TramiteIDZona(lidZona, boolZR, boolSistemaEsterno)
        GridDispersioni(r, 1).Text = frm.lblCodice.Text

        If Not frm.chkDetrazione.Checked Then
            GridDispersioni(r, 2).Text = frm.strutturaAttuale.Nome
        Else
            ' Detractions get the spazio prefix so they appear indented under their parent.
            GridDispersioni(r, 2).Text = spazio & frm.strutturaAttuale.Nome
        End If

        If frm.strutturaAttuale.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            ' A bridge's name gets the code of the opaque structure found through strNotaMia
            ' appended, and the full text is repeated as the tooltip.
            GridDispersioni(r, 2).Text = GridDispersioni(r, 2).Text & TabellaDispersioni_TrovaCodiceOpacaACuiIlPonteEAssociato(strNotaMia, GridDispersioni)
            GridDispersioni(r, 2).CellTipText = GridDispersioni(r, 2).Text
        End If

        ' Area mode stores the single area in fld_areaNetta and the net area in column 38, and
        ' blanks all dimension columns. Dimension mode does the reverse, so only one set is filled
        ' at a time.
        If frm.optArea.Checked Then
            GridDispersioni(r, fld_areaNetta).CellValue = CDbl(frm.txtAreaSingola.Text)

            GridDispersioni(r, 38).CellValue = CDbl(frm.txtAreaNetta.Text)

            GridDispersioni(r, fld_AreaDetratta).Text = ""
            GridDispersioni(r, fld_codice).Text = ""
            GridDispersioni(r, fld_FattoreEsposizione).Text = ""
            GridDispersioni(r, 41).Text = "" 'campo base netta
            GridDispersioni(r, 39).Text = ""
            GridDispersioni(r, 40).Text = ""
        Else
            GridDispersioni(r, fld_AreaDetratta).CellValue = CDbl(frm.txtBase.Text)
            GridDispersioni(r, fld_codice).CellValue = CDbl(frm.txtAltezza1.Text)


            ' An empty or "0" second height leaves the cell blank rather than storing zero, and
            ' the same applies to the net second height below.
            If frm.txtAltezza2.Text = "" Or frm.txtAltezza2.Text = "0" Then
                GridDispersioni(r, fld_FattoreEsposizione).Text = ""

            Else
                GridDispersioni(r, fld_FattoreEsposizione).CellValue = CDbl(frm.txtAltezza2.Text)

            End If

            GridDispersioni(r, 41).CellValue = CDbl(frm.txtBaseNetta.Text)
            GridDispersioni(r, 39).CellValue = CDbl(frm.txtAltezza1Netta.Text)

            If frm.txtAltezza2Netta.Text = "" Or frm.txtAltezza2Netta.Text = "0" Then
                GridDispersioni(r, 40).Text = ""
            Else
                GridDispersioni(r, 40).CellValue = CDbl(frm.txtAltezza2Netta.Text)

            End If
            GridDispersioni(r, fld_areaNetta).Text = ""
            GridDispersioni(r, 38).Text = "" '1 campo area netta
        End If

        GridDispersioni(r, 7).CellValue = CDbl(frm.txtAreaTotale.Text)

        ' fld_gamma receives the element count from cmbNo, converted with CInt.
        GridDispersioni(r, fld_gamma).CellValue = CInt(frm.cmbNo.Text)

        GridDispersioni(r, 8).Text = "-"

        GridDispersioni(r, 5).Text = frm.cmbDir.Text
        GridDispersioni(r, 34).CellValue = CDbl(frm.txtgamma.Text)
        GridDispersioni(r, 35).CellValue = CDbl(frm.txtbeta.Text)
        GridDispersioni(r, 36).CellValue = Convert.ToBoolean(frm.chkSpecificaGamma.Checked)
        GridDispersioni(r, 42).CellValue = Convert.ToBoolean(frm.chkSonda.Checked)
        GridDispersioni(r, 37).CellValue = CInt(frm.cmbTetto.SelectedIndex)

        ' The GUID in the last column is assigned only once. Edits keep the existing GUID, so the
        ' row keeps its identity.
        If GridDispersioni(r, nColonneTotali).Text = "" Then
            GridDispersioni(r, nColonneTotali).Text = System.Guid.NewGuid.ToString
        End If
        ' A blank exposure factor defaults to 1.
        If frm.txtFattoreEsposizione.Text = "" Then
            GridDispersioni(r, 6).CellValue = 1
        Else
            GridDispersioni(r, 6).CellValue = CDbl(frm.txtFattoreEsposizione.Text)
        End If




        ' A detraction copies the direction, column 34 and the exposure factor from its parent r2.
        ' Other rows push these three values down to the detraction rows that follow them. The
        ' push stops at the first row whose type and flag are both set and whose flag is False;
        ' rows with an empty type or flag are passed over. Example: row 5 written, rows 6 and 7
        ' detractions, row 8 a wall, so rows 6 and 7 are updated.
        If frm.chkDetrazione.Checked Then
            If r2 > 0 Then
                GridDispersioni(r, 5).Text = GridDispersioni(r2, 5).Text
                GridDispersioni(r, 34).CellValue = GridDispersioni(r2, 34).CellValue
                GridDispersioni(r, 6).CellValue = GridDispersioni(r2, 6).CellValue

            End If
        Else
            For r3 As Integer = r + 1 To GridDispersioni.RowCount
                If Convert.ToString(GridDispersioni(r3, 16).CellValue) <> "" And GridDispersioni(r3, 15).Text <> "" Then

                    If Convert.ToBoolean(GridDispersioni(r3, 15).CellValue) Then

                        GridDispersioni(r3, 5).Text = GridDispersioni(r, 5).Text
                        GridDispersioni(r3, 34).CellValue = GridDispersioni(r, 34).CellValue
                        GridDispersioni(r3, 6).CellValue = GridDispersioni(r, 6).CellValue
                    Else

                        Exit For
                    End If

                End If
            Next r3
        End If
        'FINE INSERIAMO IL PONTE TERMICO TRA TUTTE QUELLE AFFACCIANTI VERSO LO STESSO ESTERNO
        GridDispersioni(r, fld_idStruttura).CellValue = (frm.strutturaAttuale.U)
        GridDispersioni(r, 4).Text = frm.cmbVerso.Text
        ' "(nessuno)" means no group and clears fld_schermo. Any other choice is written into
        ' column 11.
        If frm.cmbGruppo.Text = "(nessuno)" Then
            GridDispersioni(r, fld_schermo).Text = ""
        Else
            GridDispersioni(r, 11).Text = frm.cmbGruppo.Text
        End If

        GridDispersioni(r, 12).Text = frm.txtNote.Text


        GridDispersioni(r, 15).CellValue = Convert.ToBoolean(frm.chkDetrazione.Checked)
        ' Column 16 holds the structure type as an integer. Heading rows use -1500 and -1501 there
        ' instead, and the presence checks rely on that.
        GridDispersioni(r, 16).CellValue = Convert.ToInt32(frm.strutturaAttuale.Tipo) 'Finestra, parete , ponte termico ecc....
        GridDispersioni(r, fld_NElementi).CellValue = Math.Abs(frm.strutturaAttuale.id) 'id dell elemento
        ' fld_boolSonda and column 32 hold the zone and room ids that all the presence checks
        ' below match on.
        GridDispersioni(r, fld_boolSonda).CellValue = CInt(frm.idZona)
        GridDispersioni(r, 32).CellValue = CInt(frm.idLocale)
        GridDispersioni(r, 33).CellValue = frm.chkNonSostituibile.Checked

        ' Empty text is replaced by 0 on the form itself before conversion, so the CDbl does not
        ' fail.
        If frm.txtMaggPonteTermico_11300.Text = "" Then
            frm.txtMaggPonteTermico_11300.Text = 0
        End If
        GridDispersioni(r, fld_AreaSingola).CellValue = CDbl(frm.txtMaggPonteTermico_11300.Text)
        GridDispersioni(r, fld_crono).CellValue = frm.cmbMaggPonteTermico_11300.SelectedIndex

        ' Btrg and the adjacent-environment index are written only when boolZR is False; otherwise
        ' the previous cell contents stay.
        If Not boolZR Then
            If frm.txtBtrg_11300.Text = "" Then
                frm.txtBtrg_11300.Text = 0
            End If
            GridDispersioni(r, fld_beta).CellValue = CDbl(frm.txtBtrg_11300.Text)
            GridDispersioni(r, fld_boolSpecificaGamma).CellValue = frm.cmbAmbienteConfinante_11300.SelectedIndex
        End If
        GridDispersioni(r, fld_GUIDApporti).CellValue = frm.RadioIncludi.Checked
        GridDispersioni(r, fld_GUIDGrafica).CellValue = CInt(frm.cmbSchermo_11300.SelectedIndex)

        Apporti_Registra(frm, r, False, 0, 0, 0)

        ' Under the same condition the note column receives the bridge code, or the preserved
        ' window note.
        If Not boolZR Then
            GridDispersioni(r, fld_nota).Text = strNotaMia
        End If

        ' If the zone and room have no heading rows yet (row r itself excluded), the title and
        ' blank rows are created and the new row is moved into that zone. r is updated to its new
        ' index, so the following calls address the moved row.
        If Not TabellaDispersioni_ZonaLocaleGiàPresenti(frm.idZona, frm.idLocale, r) Then

            ' The move is recorded in p_HoSpostato, except when called with InserisciRigaVuota.
            If Not InserisciRigaVuota Then p_HoSpostato = True
            TabellaDispersioni_CreaRigaZona(GridDispersioni, frm.idZona, frm.idLocale)
            r = TabellaDispersioni_SpostaQuestaRigaNelPrimoPostoLiberoDiZonaELocale(r, frm.idZona, frm.idLocale)
        End If


        ' With the row in its final place, its icons, type column, toolbar state and selection,
        ' and area and detraction values are refreshed.
        TabellaDispersioni_AggiornaIcone(GridDispersioni, r)

        Me.TabellaDispersioni_ScriviColonnaTipologia(GridDispersioni, r)
        TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(r)
        Me.TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, r)

        ' Ends the BeginUpdate batch, and Refresh then redraws the grid.
        GridDispersioni.EndUpdate()


        GridDispersioni.Refresh()

        ' Window associations are added only for windows called with InserisciRigaVuota, using the
        ' final row r and the parent r2.
        If frm.strutturaAttuale.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
            If InserisciRigaVuota Then
                TabellaDispersioni_AggiungiAssociazioniFinestra(r, CInt(frm.strutturaAttuale.id), frm, r2)
            End If
        End If

    End Function

    ''' <summary>
    ''' With boolZR set, builds "unit - zone - room", for example "A - Zone 1 - Kitchen". Otherwise
    ''' it returns only the zone name.
    ''' </summary>
    Private Function Stringa_Titolo_UI_Zona_Locale_ConStringhe(boolZR As Boolean, ByVal nomeUI As String, ByVal nomeZona As String, ByVal nomeLocale As String) As String
        On Error Resume Next
        If boolZR Then
            Return nomeUI & " - " & nomeZona & " - " & nomeLocale
        Else
            Return nomeZona
        End If
    End Function
    ''' <summary>
    ''' A positive idz searches the heated zones in gb_Zone (1-based) and builds "unit - zone -
    ''' room", leaving out the room part if idl is not among the zone's rooms. A zero or negative
    ''' idz searches gb_ZoneNon by absolute id and returns only that zone's name. Returns "" when no
    ''' zone matches.
    ''' </summary>
    Private Shared Function Stringa_Titolo_UI_Zona_Locale_ConID(ByVal idz As Integer, ByVal idl As Integer) As String
        On Error Resume Next
        Stringa_Titolo_UI_Zona_Locale_ConID = ""

        If idz > 0 Then
            For I As Int16 = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                With ClGlobal.prog.IstanzaProprieta.gb_Zone(I)
                    If .id = idz Then

                        Stringa_Titolo_UI_Zona_Locale_ConID = ClGlobal.edificio.GetUnitàImmobiliare(.GUIDUI_ZR).Nome

                        Stringa_Titolo_UI_Zona_Locale_ConID = Stringa_Titolo_UI_Zona_Locale_ConID & " - " & .Nome

                        For i2 As Int16 = 1 To ClGlobal.prog.IstanzaProprieta.gb_Zone(I).numLoc
                            If ClGlobal.prog.IstanzaProprieta.gb_Zone(I).idLocale(i2) = idl Then
                                Stringa_Titolo_UI_Zona_Locale_ConID = Stringa_Titolo_UI_Zona_Locale_ConID & " - " & ClGlobal.prog.IstanzaProprieta.gb_Zone(I).Locali_Nomi(i2)
                                Exit For
                            End If
                        Next i2
                        Exit For
                    End If
                End With

            Next I
        Else

            For I As Int16 = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon

                With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(I)
                    If .id = Math.Abs(idz) Then
                        Stringa_Titolo_UI_Zona_Locale_ConID = .Nome
                        Exit For
                    End If
                End With
            Next I

        End If


    End Function

    ''' <summary>
    ''' Inserts two rows at the first available row: a title carrying the zone and room caption, and
    ''' a blank closing row directly under it. Both carry idz and idl, so later presence checks find
    ''' them.
    ''' </summary>
    Private Sub TabellaDispersioni_CreaRigaZona(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, ByVal idz As Integer, ByVal idl As Integer)
        On Error Resume Next

        Dim phRiga As Integer = TabellaDispersioni_PrimaRigaDisponibile(dove)


        dove.Rows.InsertRange(phRiga, 1)
        Dim nome As String = Stringa_Titolo_UI_Zona_Locale_ConID(idz, idl)

        TabellaDispersioni_Titolo_UI_Zona_Locale(dove, pListaCover, phRiga, idz, idl, nome)

        phRiga += 1
        dove.Rows.InsertRange(phRiga, 1)

        TabellaDispersioni_RigaVuota_UI_Zona_Locale(dove, pListaCover, phRiga, idz, idl)

    End Sub
    ''' <summary>
    ''' fast adds the merged range over columns 1 to 12 to pListaCover instead of to the grid's
    ''' CoveredRanges. The title cell is bold and not clickable, shows image 5, and is marked -1500
    ''' in column 16.
    ''' </summary>
    Private Shared Sub TabellaDispersioni_Titolo_UI_Zona_Locale(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, ByRef pListaCover As List(Of Syncfusion.Windows.Forms.Grid.GridRangeInfo), ByVal i As Integer, ByVal idz As Integer, ByVal idl As Integer, ByVal titolo As String, Optional fast As Boolean = False)
        On Error Resume Next

        If fast Then
            pListaCover.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(i, 1, i, 12))

        Else
            dove.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(i, 1, i, 12))

        End If
        dove(i, 1).Text = titolo

        dove(i, 1).Font.Bold = True
        dove(i, 1).Interior = brushInfo1
        dove(i, 1).Borders.Bottom = gridBorder2

        dove(i, 1).Clickable = False
        dove(i, 1).ImageIndex = 5
        dove(i, 16).CellValue = -1500

        dove(i, fld_boolSonda).CellValue = idz
        dove(i, 32).CellValue = idl

    End Sub
    ''' <summary>
    ''' Handles the merge the same way as the title row. The row is marked -1501, and its bottom
    ''' border is set through RowStyles(i - 1).
    ''' </summary>
    Private Shared Sub TabellaDispersioni_RigaVuota_UI_Zona_Locale(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, ByRef pListaCover As List(Of Syncfusion.Windows.Forms.Grid.GridRangeInfo), ByVal i As Integer, ByVal idz As Integer, ByVal idl As Integer, Optional fast As Boolean = False)
        On Error Resume Next

        If fast Then
            pListaCover.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(i, 1, i, 12))

        Else
            dove.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(i, 1, i, 12))

        End If
        dove(i, 1).Text = ""
        dove.RowStyles(i - 1).Borders.Bottom = gridBorder1
        dove(i, 16).CellValue = -1501

        dove(i, fld_boolSonda).CellValue = idz
        dove(i, 32).CellValue = idl


    End Sub

    ''' <summary>
    ''' Returns True if any grid row has zone id -|idZNR|, since unheated zones are stored negative,
    ''' or a verso in column 4 equal to nomeZonaNon ignoring case. Rows with an empty zone column
    ''' are skipped. Failing that, returns True if any structure on the building levels of
    ''' Ig1.pEdificio has that Verso, compared case-sensitively here.
    ''' </summary>
    Public Function TabellaDispersioni_ZonaNONGiàPresente_ContemplaVERSO(idZNR As Integer, nomeZonaNon As String) As Boolean
        On Error Resume Next

        For r As Integer = 1 To GridDispersioni.RowCount
            If Not GridDispersioni(r, fld_boolSonda).Text = "" Then
                If GridDispersioni(r, fld_boolSonda).CellValue = (0 - Math.Abs(idZNR)) Then
                    Return True
                Else

                    If GridDispersioni(r, 4).Text.ToUpper = nomeZonaNon.ToUpper Then
                        Return True
                    End If
                End If

            End If
        Next r

        For n As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1
            For i As Integer = 0 To Ig1.pEdificio.Livelli(n).Strutture.Count - 1
                With Ig1.pEdificio.Livelli(n).Strutture(i)
                    If .Verso = nomeZonaNon Then
                        Return True
                    End If

                End With
            Next i
        Next n
        Return False
    End Function
    ''' <summary>
    ''' Checks each heated zone whose GUIDUI_ZR equals GUID_UI and returns True at the first one
    ''' that has any row in the grid. Returns False if none does.
    ''' </summary>
    Public Function TabellaDispersioni_UIGiàPresente(GUID_UI As String) As Boolean
        On Error Resume Next
        Dim idZona As Integer

        Dim retval As Boolean = False

        For i As Int16 = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
            With progettoCorrente.IstanzaProprieta.gb_Zone(i)
                If .GUIDUI_ZR = GUID_UI Then
                    idZona = .id
                    If TabellaDispersioni_ZonaGiàPresente(idZona) Then
                        Return True

                    End If
                End If
            End With
        Next i

        Return retval

    End Function
    ''' <summary>
    ''' Matches any row whose zone column equals idz, data rows and heading rows alike, regardless
    ''' of room.
    ''' </summary>
    Public Function TabellaDispersioni_ZonaGiàPresente(idz As Integer) As Boolean
        On Error Resume Next
        For r As Integer = 1 To GridDispersioni.RowCount
            If Not GridDispersioni(r, fld_boolSonda).Text = "" Then
                If GridDispersioni(r, fld_boolSonda).CellValue = (idz) Then
                    Return True

                End If
            End If
        Next r
        Return False
    End Function

    ''' <summary>
    ''' Only heading rows count: a title (-1500) or blank closing row (-1501) whose zone and room
    ''' ids both match. A positive r leaves that row out of the scan, and r = 0 checks every row.
    ''' Testing column 16 keeps a freshly written data row with the same ids from counting as a
    ''' heading.
    ''' </summary>
    Public Function TabellaDispersioni_ZonaLocaleGiàPresenti(idz As Integer, idl As Integer, Optional ByVal r As Integer = 0) As Boolean
        'se è la riga dispersione gi' nella tabella non lo conta
        On Error Resume Next
        For r1 As Integer = 1 To GridDispersioni.RowCount
            Dim BoolSocntabeneQUESTAR1 As Boolean = False

            If r = 0 Then
                BoolSocntabeneQUESTAR1 = True

            Else

                If Not r1 = r Then BoolSocntabeneQUESTAR1 = True

            End If

            If BoolSocntabeneQUESTAR1 Then
                If Not GridDispersioni(r1, fld_boolSonda).Text = "" Then
                    If GridDispersioni(r1, fld_boolSonda).CellValue = (idz) And GridDispersioni(r1, 32).CellValue = (idl) Then
                        If GridDispersioni(r1, 16).CellValue = -1500 Or GridDispersioni(r1, 16).CellValue = -1501 Then
                            Return True

                        End If
                    End If
                End If
            End If

        Next r1
        Return False
    End Function


End Class
