' Saves the ctrDispersioni grid into the Dispersioni and DispersioniNon tables of the current
' relation database, and answers lookups over the same grid rows. TabellaDispersioni_Salva
' replaces every row with crono up to 10000 inside one SQL CE transaction. It then runs the
' follow-up steps in a fixed order: Ig1.Dispersioni_SalvaSuTabella,
' clCollezionePavimenti.IniettaU, an optional project data reload, Ig1.Aggetti_Calcola and
' SalvaPannelliSolariFvGrafici, which aligns solar FV and thermal files with their graphic panels.
' The other members read rows by fixed columns (1 code, 16 structure type, fld_NElementi structure
' id, fld_boolSonda, fld_nota) to build new codes, find linked ponte rows, test whether a
' structure is in use, delete its rows and rename zones or locals. Most of them run under On Error
' Resume Next, so a failing statement is skipped and execution goes on.
Imports TERMOLOG.Archivi

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Grid column whose value is stored in Btrg11300; the save writes "0" into it first when it is
    ''' blank.
    ''' </summary>
    Private Const fld_beta As Integer = 29
    ''' <summary>
    ''' Grid column whose value is stored in indexAmbienteConfinante11300; it gets the same
    ''' blank-to-"0" treatment as fld_beta.
    ''' </summary>
    Private Const fld_boolSpecificaGamma As Integer = 30


    ''' <summary>
    ''' Every statement is under On Error Resume Next, so a failure does not stop the save. Only the
    ''' erroreDB flag decides between commit and rollback, and whether the modified flag is cleared.
    ''' EvitaAggiornaIstanza set to True skips AggiornaDati_Comune_Zone_Strutture near the end; all
    ''' other steps still run.
    ''' </summary>
    Public Sub TabellaDispersioni_Salva(ByVal EvitaAggiornaIstanza As Boolean)
        On Error Resume Next
        Dim NRow As Integer
        Dim sonoNelF As Boolean
        Dim frm As frmTermolog
        ' sonoNelF is true only when the parent form is frmTermolog. In that case frm is used for
        ' progress and status output, and it is left as Nothing otherwise.
        sonoNelF = (Me.ParentForm Is frmTermolog)
        frm = Nothing
        If (Me.ParentForm Is frmTermolog) Then
            frm = Me.ParentForm
        End If
        ' The project property dictionaries are rebuilt at the start of each save, before any grid
        ' row is read.
        progettoCorrente.IstanzaProprieta.CreaDizionari(Nothing)

        Me.Cursor = Cursors.WaitCursor

        ' Tag stays "A" for the whole save and is reset to "" only as the last statement of the
        ' method.
        Me.GridDispersioni.Tag = "A"

        NRow = GridDispersioni.RowCount
        Dim dbConnection As SqlServerCe.SqlCeConnection = Nothing
        ' The connection opens on the relation database in foldertemp. The deletes, the fills and
        ' the inserts below all share the single transaction begun after it.
        Archivi.clHelperDBSqlCE.ApriConnessione(dbConnection, Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), True)
        Err.Clear()
        Dim trans As SqlServerCe.SqlCeTransaction = dbConnection.BeginTransaction()
        #Disable Warning IDE0017 ' Semplificare l'inizializzazione dell'oggetto
        ' Only rows with crono <= 10000 are removed and rebuilt from the grid; rows with crono
        ' above 10000 survive the save untouched.
        Dim f_dccancella As New SqlServerCe.SqlCeCommand("DELETE FROM Dispersioni Where crono <= 10000", dbConnection)
        #Enable Warning IDE0017 ' Semplificare l'inizializzazione dell'oggetto
        f_dccancella.Transaction = trans
        f_dccancella.ExecuteNonQuery()
        f_dccancella.Dispose()
        f_dccancella = Nothing

        #Disable Warning IDE0017 ' Semplificare l'inizializzazione dell'oggetto
        Dim f_dnzcancella As New SqlServerCe.SqlCeCommand("DELETE FROM DispersioniNon Where crono <= 10000", dbConnection)
        #Enable Warning IDE0017 ' Semplificare l'inizializzazione dell'oggetto
        f_dnzcancella.Transaction = trans
        f_dnzcancella.ExecuteNonQuery()
        f_dnzcancella.Dispose()
        f_dnzcancella = Nothing


        Dim StringaSQL_ElencoPareti_Non As String
        Dim StringaSQL_ElencoPareti As String
        StringaSQL_ElencoPareti_Non = "SELECT * FROM DispersioniNon"
        StringaSQL_ElencoPareti = "SELECT * FROM Dispersioni"
        ' The fill runs after the delete inside the same transaction. The DataTable therefore
        ' holds only the surviving rows and provides the schema that NewRow uses for the grid
        ' rows.
        Dim Elencopareti As New SqlServerCe.SqlCeDataAdapter(StringaSQL_ElencoPareti, dbConnection)
        Dim dsElencoPareti As New DataSet
        Elencopareti.SelectCommand.Transaction = trans
        Elencopareti.Fill(dsElencoPareti)
        Dim dtElencoPareti As DataTable = dsElencoPareti.Tables(0)

        Dim RowEP As DataRow

        Dim ElencoparetiNon As New SqlServerCe.SqlCeDataAdapter(StringaSQL_ElencoPareti_Non, dbConnection)
        Dim dsElencoPareti_Non As New DataSet
        ElencoparetiNon.SelectCommand.Transaction = trans
        ElencoparetiNon.Fill(dsElencoPareti_Non)
        ' Err was cleared just before the transaction began, so this flag records any failure of
        ' the two deletes or the two fills.
        Dim erroreDB As Boolean = (Err.Number <> 0)
        Dim dtElencoPareti_non As DataTable = dsElencoPareti_Non.Tables(0)
        Dim RowEP_Non As DataRow

        ' The progress bar maximum is set to the grid row count only when the bar is actually
        ' visible after DoEvents.
        If (sonoNelF) Then
            frm.ProgressBar.Value = 0
            frm.ProgressBar.Height = 16
            frm.ProgressBar.Visible = True
            frm.lblStatus.Text = My.Resources.Salvataggio_dispersioni_1_2
            Application.DoEvents()
            If (frm.ProgressBar.Visible) Then
                frm.ProgressBar.Maximum = NRow
            End If
        End If
        ' The grid is hidden and frozen while the loop writes default values into its beta and
        ' gamma cells.
        Me.GridDispersioni.Visible = False
        Me.GridDispersioni.BeginUpdate()


        ' Cont1 counts down from fld_idStruttura. When it reaches 0 the bar advances by
        ' fld_idStruttura and the counter resets, so the bar moves once every fld_idStruttura + 1
        ' rows instead of once per row.
        Dim Cont1 As Integer = fld_idStruttura
        Dim K, RigaCantiere As Integer
        For Riga As Integer = 1 To NRow
            If (sonoNelF) Then
                If (frm.ProgressBar.Visible And Cont1 = 0) Then
                    frm.ProgressBar.Increment(fld_idStruttura)
                    frm.StatusStrip1.Refresh()
                    Cont1 = fld_idStruttura
                Else
                    Cont1 -= 1
                End If
            End If
            K = 0

            ' Column 16 holds the row type. An empty cell is read as 0, which excludes the row in
            ' the next test, as do -1500, -1501 and -1600.
            K = IIf(GridDispersioni.Item(Riga, 16).Text <> "", GridDispersioni.Item(Riga, 16).CellValue, 0)

            If Not K = -1500 And Not K = -1501 And Not K = -1600 And Not K = 0 Then
                ' A row is saved only if column 15 is also non-empty.
                If Convert.ToString(Me.GridDispersioni.Item(Riga, 15).CellValue) <> "" Then
                    ' A positive fld_boolSonda value sends the row to Dispersioni with its extra
                    ' fields; any other value sends it to DispersioniNon, where only
                    ' SalvaRigaPerRiga fields are written.
                    If Me.GridDispersioni(Riga, fld_boolSonda).CellValue > 0 Then
                        RowEP = dtElencoPareti.NewRow
                        SalvaRigaPerRiga(RowEP, Riga)
                        ' Blank cells are overwritten in the grid itself, not only in the DataRow,
                        ' so after a save the user sees "0" in these columns.
                        If Me.GridDispersioni(Riga, fld_beta).Text = "" Then
                            Me.GridDispersioni(Riga, fld_beta).CellValue = "0"
                        End If
                        If Me.GridDispersioni(Riga, fld_boolSpecificaGamma).Text = "" Then
                            Me.GridDispersioni(Riga, fld_boolSpecificaGamma).CellValue = "0"
                        End If
                        RowEP("Btrg11300") = Me.GridDispersioni(Riga, fld_beta).CellValue
                        RowEP("indexAmbienteConfinante11300") = Me.GridDispersioni(Riga, fld_boolSpecificaGamma).CellValue

                        ' The note holds one or more integers separated by "|", and each is padded
                        ' to four digits. Example: note "5|12" with IDZona 1 and IDLocale 2 gives
                        ' GUIDStrutturaAssociata "001_002_0005|0012". IDZona and IDLocale must
                        ' already be set by SalvaRigaPerRiga for this to work.
                        If Me.GridDispersioni(Riga, fld_nota).Text <> "" Then
                            Dim testo As String = Me.GridDispersioni(Riga, fld_nota).Text
                            If Not testo.Contains("|") Then
                                testo = CInt(testo).ToString("0000")
                            Else
                                Dim parte = testo.Split(CChar("|"))
                                testo = CInt(parte(0)).ToString("0000")
                                For I = 1 To parte.Length - 1
                                    testo &= "|" & CInt(parte(I)).ToString("0000")
                                Next
                            End If
                            RowEP("GUIDStrutturaAssociata") = Format(RowEP("IDZona"), "000") & "_" & Format(RowEP("IDLocale"), "000") & "_" & testo
                        Else
                            RowEP("GUIDStrutturaAssociata") = ""
                        End If

                        ' Column 37 is converted to Integer and stored as cmbTetto.
                        RowEP("cmbTetto") = CInt(Me.GridDispersioni(Riga, 37).CellValue)

                        dtElencoPareti.Rows.Add(RowEP)

                    Else 'Non presenti nell'ig
                        RowEP_Non = dtElencoPareti_non.NewRow
                        SalvaRigaPerRiga(RowEP_Non, Riga)
                        dtElencoPareti_non.Rows.Add(RowEP_Non)
                    End If

                    ' RigaCantiere counts every row saved to either table.
                    RigaCantiere = RigaCantiere + 1

                End If
            End If
        Next Riga

        Me.GridDispersioni.EndUpdate()
        Me.GridDispersioni.Visible = True

        ' Errors raised while building rows are cleared here. Rollback therefore depends only on
        ' the delete and fill failures captured earlier and on the two Update calls.
        Err.Clear()
        ' The command builder derives an INSERT from the SELECT * query. Every added row is in the
        ' Added state, so Update issues only inserts. The connection and transaction are set
        ' explicitly so the inserts join the delete transaction.
        Dim CmdB As New SqlServerCe.SqlCeCommandBuilder(Elencopareti)
        Elencopareti.InsertCommand = CmdB.GetInsertCommand()
        Elencopareti.InsertCommand.Connection = dbConnection
        Elencopareti.InsertCommand.Transaction = trans
        Elencopareti.Update(dtElencoPareti)
        Elencopareti.Dispose()
        dsElencoPareti.Dispose()
        dtElencoPareti.Dispose()
        Dim CmdB_non As New SqlServerCe.SqlCeCommandBuilder(ElencoparetiNon)
        ElencoparetiNon.InsertCommand = CmdB_non.GetInsertCommand()
        ElencoparetiNon.InsertCommand.Connection = dbConnection
        ElencoparetiNon.InsertCommand.Transaction = trans
        ElencoparetiNon.Update(dtElencoPareti_non)
        ' Any failure in either Update rolls back the deletes too, leaving both tables as they
        ' were before the save. The second check also records a failure of Commit itself.
        erroreDB = erroreDB Or Err.Number <> 0
        If erroreDB Then trans.Rollback() Else trans.Commit()
        erroreDB = erroreDB Or Err.Number <> 0
        ElencoparetiNon.Dispose()
        dsElencoPareti_Non.Dispose()
        dtElencoPareti_non.Dispose()
        dbConnection.Close()

        ' The modified flag is cleared only when the whole transaction succeeded, so a failed save
        ' keeps the control marked as changed.
        If Not erroreDB Then Me.HoModificatoQualcosa = False
        Me.Cursor = Cursors.Arrow
        If (sonoNelF) Then
            frm.lblStatus.Text = My.Resources.Salvataggio_dispersioni_2_2
            Application.DoEvents()
            If (frm.ProgressBar.Visible) Then frm.ProgressBar.Maximum = NRow
        End If

        ' Inside frmTermolog, Dispersioni_SalvaSuTabella runs only when btnInvolucro_Salva is
        ' checked. Elsewhere it always runs, with a fresh, unshown ToolStripProgressBar as its
        ' progress target.
        If sonoNelF Then
            If frm.btnInvolucro_Salva.Checked Then ' Solo se salvo l'involucro, posso calcolare gli aggetti
                Ig1.Dispersioni_SalvaSuTabella(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), progettoCorrente.istanzaComune.TRif, progettoCorrente, frm.ProgressBar, False)
            End If
        Else
            Ig1.Dispersioni_SalvaSuTabella(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), progettoCorrente.istanzaComune.TRif, progettoCorrente, New ToolStripProgressBar, False)
        End If

        Archivi.Elementi.clCollezionePavimenti.IniettaU(Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp))

        If sonoNelF Then
            frm.ProgressBar.Visible = False
        End If

        ' Passing True skips the reload of common, zone and structure data; Aggetti_Calcola and
        ' the solar update still run.
        If EvitaAggiornaIstanza Then

        Else
            Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(foldertemp, progettoCorrente, True)
        End If

        Ig1.Aggetti_Calcola(False)

        SalvaPannelliSolariFvGrafici()

        Me.GridDispersioni.Tag = ""

    End Sub

    ''' <summary>
    ''' Runs two similar passes, first photovoltaic and then thermal, over the STATODIFATTO items
    ''' marked Grafico. An item with no graphic panel of the same GUID in the panel list is queued
    ''' and, after the pass, loses its file and is removed from the building collection. An item
    ''' whose GUID is in dizionarioStrutture has its file reloaded and saved, with azimuth and
    ''' inclination copied from the structure when AzimutInclinazioneInputGrafico is set. creaListe
    ''' runs first so both lists reflect the current building.
    ''' </summary>
    Public Shared Sub SalvaPannelliSolariFvGrafici()
        ClGlobal.edificio.creaListe()

        ' --------------------------------------- FV
        Dim strutturaAS As Archivi.ElementiGrafici.Struttura
        Dim NomeFileSlrY As String
        Dim solareY As Archivi.Solare.clSolarePhv
        Dim listaDeleteCIFV As New List(Of Archivi.cl_SolareFotovoltaico)

        For Each cicloInterno As Archivi.cl_SolareFotovoltaico In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)

            If cicloInterno.Grafico Then
                strutturaAS = Nothing
                Try
                    ' Any exception in the lookup is swallowed, which leaves strutturaAS as
                    ' Nothing, so the item is queued for deletion.
                    strutturaAS = ClGlobal.edificio.listaPannelliFv.Where(Function(x As Archivi.ElementiGrafici.Struttura) x.GUID = cicloInterno.GUID).FirstOrDefault
                Catch ex As Exception

                End Try
                ' The deletion test and the dictionary test below are independent. A queued item
                ' whose GUID is in the dictionary is still saved here, and its file is then
                ' deleted by the pass after the loop.
                If strutturaAS Is Nothing Then listaDeleteCIFV.Add(cicloInterno)

                If ClGlobal.edificio.dizionarioStrutture.ContainsKey(cicloInterno.GUID) Then
                    strutturaAS = ClGlobal.edificio.dizionarioStrutture(cicloInterno.GUID)
                    ' The azimuth is recomputed before Gamma is read, so the file receives the
                    ' current orientation.
                    strutturaAS = IG.IG.Modifica_CalcolaAzimuthStruttura(strutturaAS) ' Aggiornamento obbligatorio azimut struttura
                    ' The file name comes from the structure's GUID_Fotovoltaico, while the
                    ' deletion pass builds it from the item's own GUID.
                    NomeFileSlrY = Archivi.Solare.NomiFile.nomeFileSlrY_2012(ClGlobal.folderTemp, strutturaAS.GUID_Fotovoltaico, "STATODIFATTO")
                    ' PER ORA: SALVATAGGIO DIRETTO DEL CICLO INTERNO FV con AZIMUTH grafico e INCLINAZIONE grafico, QUANDO LEGATO AD UN PANNELLO
                    solareY = New Archivi.Solare.clSolarePhv(NomeFileSlrY, ClGlobal.File_DB, ClGlobal.folderTemp, True, True)
                    solareY.Carica()
                    ' Gamma becomes the azimuth and Grafica.AngoloRotazione the inclination, both
                    ' on the system and on every panel. The file is saved even when graphic input
                    ' is off, with only its loaded values.
                    If solareY.AzimutInclinazioneInputGrafico Then
                        solareY.Azimut = strutturaAS.Gamma
                        solareY.Inclinazione = strutturaAS.Grafica.AngoloRotazione
                        ' The wizard copy is updated only when it exists, so files without one are
                        ' still saved.
                        If solareY.wizard IsNot Nothing Then
                            solareY.wizard.Collettore_Azimut = strutturaAS.Gamma
                            solareY.wizard.Collettore_Inclinazione = solareY.Inclinazione
                        End If
                        For iP As Integer = 0 To solareY.Pannelli.Count - 1
                            solareY.Pannelli(iP).Azimut = strutturaAS.Gamma
                            solareY.Pannelli(iP).Inclinazione = strutturaAS.Grafica.AngoloRotazione
                        Next
                    End If
                    solareY.Salva()
                End If

            End If

        Next

        ' Removal happens after the loop, so the collection being enumerated is not changed during
        ' the pass.
        If listaDeleteCIFV.Count > 0 Then
            For iFv As Integer = 0 To listaDeleteCIFV.Count - 1
                NomeFileSlrY = Archivi.Solare.NomiFile.nomeFileSlrY_2012(ClGlobal.folderTemp, listaDeleteCIFV(iFv).GUID, "STATODIFATTO")
                If System.IO.File.Exists(NomeFileSlrY) Then
                    System.IO.File.Delete(NomeFileSlrY)
                End If
                ClGlobal.edificio.SolariFotovoltaici.Remove(listaDeleteCIFV(iFv))
            Next
        End If

        ' --------------------------------------- Termico

        Dim NomeFileSlrX As String
        Dim solareX As Archivi.Solare.clSolare
        Dim listaDeleteCITh As New List(Of Archivi.cl_SolareTermico)
        ' Same flow as the photovoltaic pass, but using listaPannelliTh, GUID_Termico and
        ' clSolare, and without a wizard update.
        For Each cicloInterno As Archivi.cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")

            If cicloInterno.Grafico Then
                strutturaAS = Nothing
                Try
                    strutturaAS = ClGlobal.edificio.listaPannelliTh.Where(Function(x As Archivi.ElementiGrafici.Struttura) x.GUID = cicloInterno.GUID).FirstOrDefault
                Catch ex As Exception

                End Try
                If strutturaAS Is Nothing Then listaDeleteCITh.Add(cicloInterno)


                If ClGlobal.edificio.dizionarioStrutture.ContainsKey(cicloInterno.GUID) Then
                    strutturaAS = ClGlobal.edificio.dizionarioStrutture(cicloInterno.GUID)
                    strutturaAS = IG.IG.Modifica_CalcolaAzimuthStruttura(strutturaAS) ' Aggiornamento obbligatorio azimut struttura
                    NomeFileSlrX = Archivi.Solare.NomiFile.nomeFileSlrX_2012(ClGlobal.folderTemp, strutturaAS.GUID_Termico, "STATODIFATTO")
                    solareX = New Archivi.Solare.clSolare(NomeFileSlrX, ClGlobal.File_DB, ClGlobal.folderTemp, True, True, False, True)
                    solareX.Carica(True)
                    If solareX.AzimutInclinazioneInputGrafico Then
                        solareX.Azimut = strutturaAS.Gamma
                        solareX.Inclinazione = strutturaAS.Grafica.AngoloRotazione
                        For iP As Integer = 0 To solareX.Pannelli.Count - 1
                            solareX.Pannelli(iP).Azimut = strutturaAS.Gamma
                            solareX.Pannelli(iP).Inclinazione = strutturaAS.Grafica.AngoloRotazione
                        Next
                    End If
                    solareX.Salva()
                End If

            End If

        Next

        ' Thermal items with no matching graphic panel lose their slrX file and are removed from
        ' SolariTermici.
        If listaDeleteCITh.Count > 0 Then
            For iFv As Integer = 0 To listaDeleteCITh.Count - 1
                NomeFileSlrX = Archivi.Solare.NomiFile.nomeFileSlrX_2012(ClGlobal.folderTemp, listaDeleteCITh(iFv).GUID, "STATODIFATTO")
                If System.IO.File.Exists(NomeFileSlrX) Then
                    System.IO.File.Delete(NomeFileSlrX)
                End If


                ClGlobal.edificio.SolariTermici.Remove(listaDeleteCITh(iFv))
            Next
        End If

    End Sub

    ' Ricava automaticamente il nuovo codice, qualunque sia la quantita di strutture eliminate

    Private Function TabellaDispersioni_CreaNuovoCodice(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, ByVal strutturaAttuale As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE, Optional ByVal tabellaOrdinata As Boolean = False) As String
        ' Starts from the highest progressive stored in the database for the prefix and raises it
        ' with any higher code in grid column 1. Codes are the prefix followed by four digits.
        ' Example: prefix "S", database maximum 5, grid code "S0007" gives "S0008". The grid is
        ' scanned bottom-up; with tabellaOrdinata set, the scan stops at the first matching row
        ' from the bottom, taken as the highest code.
        On Error Resume Next

        Dim prefisso As String  ' PR/S/D/V/C/T/O
        Dim Codice As Integer
        Dim Righe As Integer
        Dim numRecord As String
        Dim CodiceRecord As Integer

        prefisso = Archivi.Edificio.clDispersione_11300.PrefissoStruttura(strutturaAttuale)
        Codice = Archivi.Edificio.clCollezioneDispersioni_11300.GetProgressivoMassimo(foldertemp, prefisso)

        Righe = dove.RowCount


        numRecord = ""
        For I = Righe To 1 Step -1
            ' Rows with an empty code or with type -1500, -1501 or -1600 are ignored.
            If dove.Item(I, 1).Text <> "" And dove.Item(I, 16).Text <> "-1500" And dove.Item(I, 16).Text <> "-1501" And dove.Item(I, 16).Text <> "-1600" Then
                numRecord = dove.Item(I, 1).Text.Substring(0, prefisso.Length)
                If numRecord = prefisso Then
                    CodiceRecord = dove.Item(I, 1).Text.Substring(prefisso.Length, 4)
                    Codice = Math.Max(Codice, CodiceRecord)
                    If tabellaOrdinata Then ' a fine tabella, esco subito
                        Exit For
                    End If
                End If
            End If
        Next I

        Return prefisso & Format(Codice + 1, "0000").ToString
    End Function

    ''' <summary>
    ''' Restituisce i codici delle dispersioni (vetri, ponti termici, pavimenti) la cui nota contiene il ponte termico indicato
    ''' </summary>
    Private Function TabellaDispersioni_TrovaCodiceOpacaACuiIlPonteEAssociato(ByVal GUIDPonte As String, ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl) As String
        ' fld_nota holds GUIDs separated by "|". A row matches only when GUIDPonte is a whole
        ' element: equal to the note, first (G|), inside (|G|) or last (|G). Example: for note
        ' "A|B|C", "B" matches but "AB" would not. Each match appends " (code)" from column 1,
        ' giving for instance " (V0001) (V0003)". An empty string means no row references the
        ' ponte.
        On Error Resume Next

        Dim s_indice_AMB As String
        Dim booleanaFinestra As Boolean

        Dim GUIDApeteAlPonte As String

        Dim mystringaOpaca, mystringaPonte_Minima, mystringaPonte_Massima, mystringaPonte_Pura As String



        s_indice_AMB = ""
        Dim primaVolta As Boolean

        For I = 1 To dove.RowCount
            If dove.Item(I, 16).Text = "" Then
                Continue For
            Else

                ' Only rows of type VETRO, PONTE or PAVIMENTO are checked for a reference.
                booleanaFinestra = dove.Item(I, 16).CellValue = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.VETRO
                booleanaFinestra = booleanaFinestra Or (dove.Item(I, 16).CellValue = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE)
                booleanaFinestra = booleanaFinestra Or (dove.Item(I, 16).CellValue = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO)

                If booleanaFinestra Then
                    If dove.Item(I, fld_nota).Text <> "" Then
                        GUIDApeteAlPonte = dove.Item(I, fld_nota).Text

                        mystringaOpaca = GUIDApeteAlPonte

                        mystringaPonte_Minima = GUIDPonte & "|"
                        mystringaPonte_Massima = "|" & GUIDPonte
                        mystringaPonte_Pura = "|" & GUIDPonte & "|"

                        If mystringaOpaca = GUIDPonte Or mystringaOpaca.StartsWith(mystringaPonte_Minima) Or mystringaOpaca.Contains(mystringaPonte_Pura) Or mystringaOpaca.EndsWith(mystringaPonte_Massima) Then

                            If primaVolta Then

                                s_indice_AMB = String.Format(" ({0})", dove.Item(I, 1).Text)
                                primaVolta = False
                            Else
                                s_indice_AMB = s_indice_AMB & String.Format(" ({0})", dove.Item(I, 1).Text)
                            End If
                        End If
                    End If
                End If
            End If
        Next I

        Return s_indice_AMB
    End Function

    Public Function TabellaDispersioni_UtilizzoStruttura(ByVal TipoStru As Termolog.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA, ByVal IDStru As Integer, Optional ByVal ignoraGrafico As Boolean = False) As Boolean
        ' Returns True at the first proof that the structure of type TipoStru and id IDStru is in
        ' use. The checks are the dispersion grid, then the graphic grid unless ignoraGrafico is
        ' set, then for VETRO the windows in the database and for PAVIMENTO the floors in the
        ' database. A structure is matched by type in column 16 together with id in fld_NElementi.
        On Error Resume Next
        ' Di conseguenza le strutture delle dispersioni vanno anche verificate una a una
        ' sottoposte al test di cancellazione in base al IDStru ricavato
        Dim i As Integer
        Dim modelloStruttura As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE

        For i = 1 To GridDispersioni.RowCount
            If GridDispersioni.Item(i, fld_NElementi).Text <> "" Then
                If GridDispersioni.Item(i, 16).CellValue = TipoStru And GridDispersioni.Item(i, fld_NElementi).CellValue = IDStru Then
                    Return True
                End If
            End If
        Next i

        ' primo controllo: tabella delle dispersioni
        ' secondo controllo: tabella del grafico

        If Not ignoraGrafico Then


            ' The graphic grid is built on demand by showing the table and loading the graphic
            ' data, so the first call can be noticeably slower.
            If grigliaDispersioni Is Nothing Then
                TabellaDispersioni_Mostra()
                CaricaTabellaGrafico()
            End If

            If Not grigliaDispersioni Is Nothing Then
                For i = 1 To grigliaDispersioni.RowCount
                    If grigliaDispersioni.Item(i, fld_NElementi).Text <> "" Then
                        If grigliaDispersioni.Item(i, 16).CellValue = TipoStru And grigliaDispersioni.Item(i, fld_NElementi).CellValue = IDStru Then
                            Return True
                        End If
                    End If
                Next i
            End If
        End If

        If TipoStru = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.VETRO Then

            ' The model is located by id among gb_Strutture, indexed from 1 to gb_numStrutture.
            ' Its name is then used for the database check, and the loop stops after the first id
            ' match whatever that check returns.
            For s As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                modelloStruttura = progettoCorrente.IstanzaProprieta.gb_Strutture(s)
                If modelloStruttura.Tipo = Termolog.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.VETRO Then
                    If modelloStruttura.id = IDStru Then
                        If Archivi.Elementi.clCollezioneFinestre.EsisteFinestraCheUsaVetro(modelloStruttura.Nome, Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp)) Then
                            Return True
                        End If
                        Exit For
                    End If
                End If
            Next
        End If
        If TipoStru = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO Then

            For s As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                modelloStruttura = progettoCorrente.IstanzaProprieta.gb_Strutture(s)
                If modelloStruttura.Tipo = Termolog.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAVIMENTO Then
                    If modelloStruttura.id = IDStru Then
                        If Archivi.Elementi.clCollezionePavimenti.EsistePavimentoCheUsaOpaca(modelloStruttura.Nome, Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp)) Then
                            Return True
                        End If
                        Exit For
                    End If
                End If
            Next
        End If

        Return False
    End Function

    Public Sub EliminaStrutturaDaTabella(ByVal strutturaModificata As Termolog.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE)
        ' Rows are visited bottom-up, so deleting a row does not shift the indices of rows not yet
        ' visited.
        For I = GridDispersioni.RowCount To 1 Step -1
            If GridDispersioni.Item(I, fld_NElementi).Text <> "" Then
                If GridDispersioni.Item(I, 16).CellValue = strutturaModificata.Tipo And GridDispersioni.Item(I, fld_NElementi).CellValue = strutturaModificata.id Then
                    ' EliminaDispersione takes no row argument. The row to delete is therefore
                    ' given by the current cell and the selection of its whole dispersion, set
                    ' just before the call.
                    GridDispersioni.CurrentCell.Activate(I, 1)
                    TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(I)
                    EliminaDispersione(True)
                Else
                End If
            End If
        Next

    End Sub

    Public Sub TabellaDispersioni_AggiornaTabellaConNomeLocaleModificato(ByVal IDZona As Integer, ByVal IDLocale As Integer, ByVal nomeLocale As String)
        ' Here fld_boolSonda holds the zone id and column 32 the local id, and only zone title
        ' rows are rewritten. The title is split on "-": part 0 is kept as the zone name and part
        ' 1 as the second value. Example: "Z1 - A" gives nomeZona "Z1" and nn "A", and the title
        ' is then rebuilt with nomeLocale.
        On Error Resume Next
        Dim nomeZona As String
        Dim NrigheTotali As Integer
        NrigheTotali = GridDispersioni.RowCount

        For RigaAttuale As Integer = 1 To NrigheTotali
            If Me.GridDispersioni.Item(RigaAttuale, fld_boolSonda).Text <> "" Then

                If ((Me.GridDispersioni.Item(RigaAttuale, fld_boolSonda).CellValue = IDZona) And Me.GridDispersioni.Item(RigaAttuale, 32).CellValue = IDLocale) Then
                    If rigaTab(RigaAttuale).tipo = E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA Then
                        nomeZona = Trim(Split(GridDispersioni.Item(RigaAttuale, 1).Text, "-")(0))
                        Dim nn = Trim(Split(GridDispersioni.Item(RigaAttuale, 1).Text, "-")(1))


                        GridDispersioni.Item(RigaAttuale, 1).Text = Stringa_Titolo_UI_Zona_Locale_ConStringhe(True, nomeZona, nn, nomeLocale)
                    End If

                End If

            End If
        Next RigaAttuale
        GridDispersioni.Refresh()
    End Sub

    Public Sub TabellaDispersioni_AggiornaTabellaConNomeZonaNONModificata_ContemplaVERSO(ByVal IDZonaNONnegativo As Integer, ByVal newNomeZonaNON As String, ByVal oldNomeZonaNON As String)
        ' The title row of the zone whose id is in fld_boolSonda gets the new name. In any other
        ' row, a column 4 value equal to the old name, ignoring case, is replaced. Example: old
        ' "Garage", cell "GARAGE" becomes newNomeZonaNON.
        On Error Resume Next

        Dim NrigheTotali As Integer
        NrigheTotali = GridDispersioni.RowCount

        For RigaAttuale As Integer = 1 To NrigheTotali
            If Me.GridDispersioni.Item(RigaAttuale, fld_boolSonda).Text <> "" Then

                If (Me.GridDispersioni.Item(RigaAttuale, fld_boolSonda).CellValue = IDZonaNONnegativo) Then
                    If rigaTab(RigaAttuale).tipo = E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA Then

                        GridDispersioni.Item(RigaAttuale, 1).Text = Stringa_Titolo_UI_Zona_Locale_ConStringhe(False, "", newNomeZonaNON, "")

                    End If

                Else
                    ' Rows of the renamed zone itself never reach this branch, so their column 4
                    ' is left unchanged.
                    If GridDispersioni.Item(RigaAttuale, 4).Text <> "" Then
                        If GridDispersioni.Item(RigaAttuale, 4).Text.ToUpper = oldNomeZonaNON.ToUpper Then
                            GridDispersioni.Item(RigaAttuale, 4).Text = newNomeZonaNON
                        End If
                    End If
                End If
            End If
        Next RigaAttuale
        GridDispersioni.Refresh()
    End Sub
End Class
