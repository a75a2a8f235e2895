' Duplicates dispersion rows, rewrites wall orientations and replaces structures in the dispersion
' grid. Duplication edits the grid first: it inserts rows, copies the cells and makes a new code.
' It then copies the matching record and its solar contributions in the SQL CE relation database.
' Replacement runs the other way. It saves grid and graphics, pushes one undo step, updates the
' database and the graphic model, and then rewrites and shows the table. Keyboard shortcuts call
' the same handlers, and grid clicks or cell moves resync the selected element through
' SelezionaIG.
Imports System.Environment
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi

Imports devDept.Eyeshot
Imports Syncfusion.Windows.Forms

Imports TERMOLOG.Archivi.Edificio.clDispersione_11300
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Tabella
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Tabella.Locali
Imports System.Data.SqlServerCe
Imports RensaTra

Imports RensaTra.Serializzatore
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi.Tabella.Dispersioni
Imports Syncfusion.Windows
Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Grid column indexes used when duplicating. fld_Base holds the GUID that links a row to its
    ''' solar contributions, as written after the record copy below.
    ''' </summary>
    Private Const fld_NElementi As Integer = 17
    Private Const fld_nota As Integer = 18
    Private Const fld_Altezza1 As Integer = 23
    Private Const fld_Base As Integer = 25


    ''' <summary>
    ''' Duplicates the current row above itself. If the row heads a group with deduction structures,
    ''' the whole group is duplicated instead. Each copy gets a new code and its own copy of the
    ''' database record and contributions.
    ''' </summary>
    Sub butDuplica_Click()

        ' A failing statement is skipped rather than aborting, so the cursor reset at the end
        ' still runs.
        On Error Resume Next
        If Toolstrip_PossoFunzionare() = False Then
            Exit Sub
        End If

        Dim i As Integer
        i = GridDispersioni.CurrentCell.RowIndex

        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        ' Rows of undefined type are not duplicated. The wait cursor is restored before the
        ' message so it does not stay on.
        If rigaTab(i).tipo = E_TIPO_RIGA.E_INDEFINITO Then
            Me.Cursor = Cursors.Arrow
            MsgBox(My.Resources.Devi_selezionare_una_struttura, vbInformation, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim r As Integer
        If rigaTab(i).tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE Then
            ' Group size taken from its first and last rows, e.g. rigaStart 10 and rigaEnd 12 give
            ' r = 3 rows to insert.
            r = rigaTab(i).gruppo.rigaEnd - rigaTab(i).gruppo.rigaStart + 1
            GridDispersioni.Rows.InsertRange(i, r)
            ' Re-read after the insert. The code relies on the current cell having moved down with
            ' the original rows, so row i is the first original row.
            i = GridDispersioni.CurrentCell.RowIndex
            For k = 1 To r

                Dim baseindex As Integer
                ' The blank inserted row matching row i. For example, with i = 13 and r = 3 this
                ' is row 10, so originals 13..15 fill 10..12.
                baseindex = i - r
                For c = 1 To GridDispersioni.ColCount
                    GridDispersioni(baseindex, c).CellValue = GridDispersioni(i, c).CellValue
                Next
                ' fld_Base is emptied so the copy keeps no link to the original's contributions
                ' unless a record is actually copied below.
                GridDispersioni(baseindex, fld_Altezza1).Text = ""
                GridDispersioni(baseindex, fld_Base).Text = ""
                GridDispersioni(baseindex, fld_nota).Text = ""

                'copia gli apporti
                Dim igcopia As String = GridDispersioni(baseindex, 1).CellValue

                ' igcopia, captured just above, still holds the original's code. It is needed to
                ' find the database record after column 1 is overwritten with the new code.
                Dim strutturaCopia As clProprietaProgetto.STRUTTURA_STRUTTURE
                strutturaCopia = progettoCorrente.IstanzaProprieta.RecuperaStruttura(GridDispersioni(baseindex, (fld_idStruttura + 6)).CellValue, GridDispersioni(baseindex, fld_NElementi).CellValue)
                ' The new code is built from the structure found via the id column and the
                ' element-count column.
                GridDispersioni(baseindex, 1).Text = TabellaDispersioni_CreaNuovoCodice(dove:=GridDispersioni, strutturaAttuale:=strutturaCopia)
                strutturaCopia = Nothing
                Dim ig As New clDispersione_11300
                Dim conn As SqlCeConnection = Nothing
                ' One connection is opened per copied row and disposed before moving to the next
                ' row.
                clHelperDBSqlCE.ApriConnessione(conn, Programma.Nome_dbRelazioneCorrente(foldertemp), True)
                ' Rows of unheated zones carry a negative zone id; their records are in DispersioniNON.
                Dim zonaNon As Boolean = rigaTab(baseindex).gruppo.idZona < 0
                ' Loads the original's record by its old code, from the table chosen by zonaNon.
                ig.readFromDB(conn, igcopia, zonaNon)
                ' If no record is found, the copy is written to the grid only and its fld_Base
                ' stays empty.
                If ig.IDDispersione > 0 Then
                    Dim igNuovo As clDispersione_11300
                    ' Cloning through the serializer leaves the loaded original untouched while
                    ' the copy's ids and GUID are changed.
                    igNuovo = Serializzatore.Clone(ig, GetType(clDispersione_11300))
                    ' One fresh GUID is shared by all copied contributions and the copied record,
                    ' so they group together apart from the original's.
                    Dim guidApporti As String = Guid.NewGuid.ToString
                    For Each a As clApportoSolare In igNuovo.collApporti
                        a.GUIDApporti = guidApporti
                        ' Ids are reset to 0, the same value the check above treats as no stored
                        ' record, before each contribution is written.
                        a.Id = 0
                        a.writeOnDB(conn, Programma.Nome_dbRelazioneCorrente(foldertemp))
                    Next
                    igNuovo.GUIDApporti = guidApporti
                    igNuovo.IDDispersione = 0
                    igNuovo.Codice = GridDispersioni(baseindex, 1).Text
                    igNuovo.WriteOnDB(conn, zonaNon)
                    ' The new GUID is stored in the grid so the row points to its copied
                    ' contributions.
                    GridDispersioni(baseindex, fld_Base).Text = guidApporti
                End If
                If conn IsNot Nothing Then conn.Dispose()
                TabellaDispersioni_AggiornaIcone(GridDispersioni, baseindex)
                ' Moves on to the next original row. Its copy target baseindex = i - r advances
                ' with it.
                i += 1

            Next k
            ' After the loop i has grown by r, so i - 2r is the first copied row. For example, i =
            ' 13 and r = 3 end at 16, and 16 - 6 = 10.
            TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, i - 2 * r)
        Else

            ' Single-row branch. Painting is suspended until EndUpdate after both branches.
            GridDispersioni.BeginUpdate()
            ' Inserts one row above the current one. The original row then sits at the re-read
            ' current index.
            GridDispersioni.Rows.InsertRange(GridDispersioni.CurrentCell.RowIndex, 1)
            Dim baseindex As Integer
            ' For example, duplicating row 7 inserts at 7. The original moves to 8 and is copied
            ' into row 7 (baseindex - 1).
            baseindex = GridDispersioni.CurrentCell.RowIndex
            For c = 1 To GridDispersioni.ColCount
                GridDispersioni(baseindex - 1, c).CellValue = GridDispersioni(baseindex, c).CellValue
            Next
            GridDispersioni(baseindex - 1, fld_Altezza1).Text = ""
            GridDispersioni(baseindex - 1, fld_Base).Text = ""
            GridDispersioni(baseindex - 1, fld_nota).Text = ""

            'copia gli apporti
            Dim igcopia As String = GridDispersioni(baseindex - 1, 1).CellValue

            Dim strutturaCopia As clProprietaProgetto.STRUTTURA_STRUTTURE
            strutturaCopia = progettoCorrente.IstanzaProprieta.RecuperaStruttura(GridDispersioni(baseindex - 1, (fld_idStruttura + 6)).CellValue, GridDispersioni(baseindex - 1, fld_NElementi).CellValue)
            GridDispersioni(baseindex - 1, 1).Text = TabellaDispersioni_CreaNuovoCodice(dove:=GridDispersioni, strutturaAttuale:=strutturaCopia)
            strutturaCopia = Nothing

            Dim ig As New clDispersione_11300
            Dim conn As SqlCeConnection = Nothing
            clHelperDBSqlCE.ApriConnessione(conn, Programma.Nome_dbRelazioneCorrente(foldertemp), True)
            ' The zone flag comes from the original row's rigaTab entry.
            Dim zonaNon As Boolean = rigaTab(baseindex).gruppo.idZona < 0
            ig.readFromDB(conn, igcopia, zonaNon)
            If ig.IDDispersione > 0 Then
                Dim igNuovo As clDispersione_11300
                igNuovo = Serializzatore.Clone(ig, GetType(clDispersione_11300))
                Dim guidApporti As String = Guid.NewGuid.ToString
                For Each a As clApportoSolare In igNuovo.collApporti
                    a.GUIDApporti = guidApporti
                    a.Id = 0
                    a.writeOnDB(conn, Programma.Nome_dbRelazioneCorrente(foldertemp))
                Next
                igNuovo.GUIDApporti = guidApporti
                igNuovo.IDDispersione = 0
                igNuovo.Codice = GridDispersioni(baseindex - 1, 1).Text
                igNuovo.WriteOnDB(conn, zonaNon)
                GridDispersioni(baseindex - 1, fld_Base).Text = guidApporti
            End If
            If conn IsNot Nothing Then conn.Dispose()

            TabellaDispersioni_AggiornaIcone(GridDispersioni, baseindex - 1)
            ' Recomputes areas and deductions starting from the new row.
            TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, baseindex - 1)
        End If
        ' Runs for both branches, including the group branch, which did not call BeginUpdate.
        GridDispersioni.EndUpdate()

        Me.Cursor = Cursors.Arrow
    End Sub

#Region "Orienta"

    ''' <summary>
    ''' Rewrites the orientation text (column 5) of every data row using the frmOrienta choice, then
    ''' refreshes the dependent columns 6 and 34.
    ''' </summary>
    Sub butOrienta_Click()
        On Error Resume Next

        ' Demo builds stop here before any dialog opens.
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If Toolstrip_PossoFunzionare() = False Then
            Exit Sub
        End If

        Dim ff As New frmOrienta
        ' Cancelling the dialog leaves the grid unchanged.
        If ff.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        For i = 1 To GridDispersioni.RowCount
            ' The first row with both column 1 and column 16 blank ends the loop, so later rows
            ' are never touched.
            If GridDispersioni(i, 1).Text.Trim = "" And GridDispersioni(i, 16).Text.Trim = "" Then Exit Sub

            ' Rotation mode delegates the mapping from the start direction to the end direction to
            ' Tools_Orientamento.
            If ff.RadioRotazione.Checked Then
                ' Rows marked "-" keep their text in every mode.
                If GridDispersioni(i, 5).Text.Trim <> "-" Then
                    GridDispersioni(i, 5).Text = Tools_Orientamento(Da:=ff.cmbDirezionePartenza.Text, A:=ff.cmbDirezioneFinale.Text, Direzione:=GridDispersioni(i, 5).Text)
                End If

            Else

                ' Mirror modes: each row's value is read once by a single Select, so a swapped
                ' value such as N→S is never swapped back in the same pass.
                If GridDispersioni(i, 5).Text.Trim <> "-" Then
                    If ff.RadioDaNordASud.Checked Then
                        Select Case GridDispersioni(i, 5).Text
                            Case "N" : GridDispersioni(i, 5).Text = "S"
                            Case "S" : GridDispersioni(i, 5).Text = "N"
                            Case "NW" : GridDispersioni(i, 5).Text = "SW"
                            Case "NE" : GridDispersioni(i, 5).Text = "SE"
                            Case "SW" : GridDispersioni(i, 5).Text = "NW"
                            Case "SE" : GridDispersioni(i, 5).Text = "NE"
                        End Select

                    ElseIf ff.RadioDaOvestAEst.Checked Then

                        Select Case GridDispersioni(i, 5).Text
                            Case "W" : GridDispersioni(i, 5).Text = "E"
                            Case "E" : GridDispersioni(i, 5).Text = "W"
                            Case "NW" : GridDispersioni(i, 5).Text = "NE"
                            Case "SW" : GridDispersioni(i, 5).Text = "SE"
                            Case "NE" : GridDispersioni(i, 5).Text = "NW"
                            Case "SE" : GridDispersioni(i, 5).Text = "SW"
                        End Select
                    ElseIf ff.RadioDaNOASE.Checked Then
                        ' "N","NO","NE","O","E","SO","SE","S"
                        Select Case GridDispersioni(i, 5).Text
                            ' In this mode N→E, E→N, W→S, S→W and NW↔SE swap, while NE and SW are
                            ' left unchanged.
                            Case "NW" : GridDispersioni(i, 5).Text = "SE"
                            Case "SE" : GridDispersioni(i, 5).Text = "NW"
                            Case "N" : GridDispersioni(i, 5).Text = "E"
                            Case "E" : GridDispersioni(i, 5).Text = "N"
                            Case "W" : GridDispersioni(i, 5).Text = "S"
                            Case "S" : GridDispersioni(i, 5).Text = "W"

                        End Select
                    ElseIf ff.RadioDaSOANE.Checked Then

                        Select Case GridDispersioni(i, 5).Text
                            Case "SW" : GridDispersioni(i, 5).Text = "NE"
                            Case "NE" : GridDispersioni(i, 5).Text = "SW"
                            Case "W" : GridDispersioni(i, 5).Text = "N"
                            Case "N" : GridDispersioni(i, 5).Text = "W"
                            Case "E" : GridDispersioni(i, 5).Text = "S"
                            Case "S" : GridDispersioni(i, 5).Text = "E"
                        End Select
                    End If
                End If
            End If

            ' Column 6 is set from a fixed table keyed by the final orientation. For example, N
            ' after the NW–SE mode becomes E and gets 1.15. Text not listed, such as "-", leaves
            ' column 6 as it was.
            Select Case GridDispersioni(i, 5).Text
                Case "N" : GridDispersioni(i, 6).CellValue = 1.2
                Case "S" : GridDispersioni(i, 6).CellValue = 1
                Case "W" : GridDispersioni(i, 6).CellValue = 1.1
                Case "E" : GridDispersioni(i, 6).CellValue = 1.15
                Case "NW" : GridDispersioni(i, 6).CellValue = 1.15
                Case "NE" : GridDispersioni(i, 6).CellValue = 1.2
                Case "SW" : GridDispersioni(i, 6).CellValue = 1.05
                Case "SE" : GridDispersioni(i, 6).CellValue = 1.1

            End Select
            ' Column 34 is recomputed for every processed row, including "-" rows.
            GridDispersioni(i, 34).CellValue = clDispersione_11300.From_Orientamento_To_Gamma(GridDispersioni(i, 5).Text)

        Next
    End Sub

#End Region

    ''' <summary>
    ''' F5 and Delete are marked handled so the grid does not process them too. The Shift+F12,
    ''' Ctrl+Y and Ctrl+D combinations are not marked.
    ''' </summary>
    Private Sub GridDispersioni_KeyDown(sender As Object, e As KeyEventArgs) Handles GridDispersioni.KeyDown
        On Error Resume Next
        Select Case e.KeyCode

            Case Keys.F5 : butDuplica_Click()
                e.Handled = True
            Case Keys.Delete : butElimina_Click()
                e.Handled = True
            Case Keys.F12 : If e.Shift Then butSalva_Click()
            Case Keys.Y : If e.Control Then butElimina_Click()
            Case Keys.D : If e.Control Then butDuplica_Click()

        End Select


    End Sub

    ''' <summary>
    ''' Replaces structures through frmConfronta_Sostituzione. Either every structure replacement of
    ''' a chosen scenario is applied, or the single replacement set up in the dialog.
    ''' </summary>
    Sub butSostituisci_Click()
        On Error Resume Next
        If Toolstrip_PossoFunzionare() = False Then
            Exit Sub
        End If

        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        Dim nomeCertificazione As String = ""
        Dim scegliCertificazione As Boolean = frmTermolog.Relazione_Scegli_Certificazione_2013(nomeCertificazione)
        ' Stops when no certification is chosen.
        If scegliCertificazione = False Then Exit Sub
        Dim ss As New frmConfronta_Sostituzione(ClGlobal.edificio, nomeCertificazione, progettoCorrente, foldertemp, False, True)

        ' The dialog opens preselected on the current row's column 2 text.
        ss.Preseleziona(GridDispersioni(GridDispersioni.CurrentCell.RowIndex, 2).Text)

        ' A fresh structure-type replacement is attached for the single-replacement path to fill
        ' in.
        ss.CtrConfrontaIntervento1.Sostituzione = New Archivi.Certificazione.Sostituzione

        ss.CtrConfrontaIntervento1.Sostituzione.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA


        If ss.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub


        'prima di tutto: Salva tabellare e grafico: altrimenti qualcosa non viene salvato, modificato
        Salva_Tabellare_Grafico_e_AggiornaDati()
        ' One undo snapshot is taken before any change. The scenario loop later passes FaiUndo
        ' False so it adds no further undo steps.
        Ig1.Undo_Push(True)

        'Cappotto Interno?
        Dim cappottoInterno As Boolean
        ' Scenario path: all calls go through the parent frmTermolog's CtrDispersioni1 rather than
        ' this control.
        If ss.scenario = True Then

            Dim nomeTabella As String = ClGlobal.File_DB
            Dim frm As frmTermolog = Me.ParentForm
            Dim guidUI As String = ss.guidUISelezionata


            Dim guidScenario As New List(Of String)

            ' With no UI selected the list stays empty.
            If guidUI <> "" Then guidScenario.Add(guidUI)


            ' Only replacements of structure type are applied. Other types in the scenario are
            ' skipped.
            For i As Integer = 0 To ss.scenarioSelezionato.Sostituzioni.Count - 1

                If ss.scenarioSelezionato.Sostituzioni(i).Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                    Dim sostituzione As Archivi.Certificazione.Sostituzione = ss.scenarioSelezionato.Sostituzioni(i)

                    Dim struttura As STRUTTURA_STRUTTURE = Nothing

                    ' Looks up the resulting structure so its thickness and sizes can be passed to
                    ' the graphic model.
                    Select Case sostituzione.TipoStruttura
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                            struttura = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(E_TIPO_STRUTTURA.STRUTTURA_OPACA, sostituzione.IdDopo, True)
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                             Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                             Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                             Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                             Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO,
                             Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA,
                             Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento
                            ' The sign of IdDopo picks the table. A positive id tries the opening
                            ' table, then the opaque one. A negative id is negated for the
                            ' precomputed table, e.g. -5 looks up 5. Zero finds nothing.
                            If sostituzione.IdDopo > 0 Then
                                struttura = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, sostituzione.IdDopo, True)
                                If struttura Is Nothing Then struttura = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(E_TIPO_STRUTTURA.STRUTTURA_OPACA, sostituzione.IdDopo, True)
                            End If
                            If sostituzione.IdDopo < 0 Then
                                struttura = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, -sostituzione.IdDopo, True)
                            End If
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                            struttura = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(E_TIPO_STRUTTURA.STRU_VS_TERRENO, sostituzione.IdDopo, True)
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                            struttura = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(E_TIPO_STRUTTURA.STRUTTURA_OPACA, sostituzione.IdDopo, True)
                    End Select

                    ' An empty structure stands in when the lookup fails, so the dimension reads
                    ' below do not hit Nothing.
                    If struttura Is Nothing Then
                        struttura = New STRUTTURA_STRUTTURE
                    End If

                    Archivi.Certificazione.Sostituzione.SostituisciUnaStruttura(False, ClGlobal.edificio, guidUI, ClGlobal.prog, nomeTabella, ss.scenarioSelezionato.Sostituzioni(i), True, Nothing)
                    ' Sizes are scaled before passing, e.g. spessore 250 gives 0.25 and lg 120
                    ' gives 1.2. Room recognition is off here and done once after the loop.
                    frm.CtrDispersioni1.Ig1.Interventi_SostituisciStrutture(idPrima:=sostituzione.IdPrima,
                                                               idDopo:=sostituzione.IdDopo,
                                                                   Tipo:=sostituzione.TipoStruttura,
                      Spessore:=struttura.spessore / 1000,
                     L:=struttura.lg / 100,
                     H:=struttura.altezza / 100, cambiaColore:=sostituzione.CambiaColore, NuovoColore:=sostituzione.NuovoColore,
                     cappottoInterno:=sostituzione.CappottoInterno, FaiUndo:=False, RiconosciLocali:=False, ChiediRiconoscimentoLocali:=False, guidUI:=guidScenario, intervento:=ss.scenarioSelezionato.Sostituzioni(i))
                    ' Overwritten on each replacement, so only the last structure replacement's
                    ' flag decides the room recognition below.
                    cappottoInterno = sostituzione.CappottoInterno
                    sostituzione = Nothing
                End If


            Next

            ' Rooms are re-recognised once, and only if the building has rooms.
            If cappottoInterno = True Then
                If ClGlobal.edificio.HaLocali Then
                    frm.CtrDispersioni1.Ig1.Locali_RiconosciAutomaticamente(suSelezione:=False, undoRedo:=False)
                End If
            End If

            ' The table is rebuilt, shown and saved only when the scenario replaces opaque
            ' structures or windows.
            If ss.scenarioSelezionato.HaSostituzioneDiOpache(True) = True OrElse
                                 ss.scenarioSelezionato.HaSostituzioneDiSerramenti = True Then
                frm.CtrDispersioni1.Ig1.Dispersioni_SalvaSuTabella(nomeDB:=nomeTabella,
                                                                           TempProgetto:=ClGlobal.prog.istanzaComune.TRif,
                                                                   progetto:=ClGlobal.prog, progressabar:=New ToolStripProgressBar,
                                                                   analizzaTutto:=False)
                frm.CtrDispersioni1.TabellaDispersioni_Mostra()

                frm.CtrDispersioni1.TabellaDispersioni_Salva(False)
            End If

        Else

            ' Single path: applies the replacement built in the dialog's compare control.
            Dim sostituzione As Archivi.Certificazione.Sostituzione = ss.CtrConfrontaIntervento1.Sostituzione

            ' A negative IdPrima is forced to the wall type, the same type the scenario path uses
            ' for negative (precomputed) ids.
            If sostituzione.IdPrima < 0 Then
                sostituzione.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
            End If
            Archivi.Certificazione.Sostituzione.SostituisciUnaStruttura(False, ClGlobal.edificio, nomeCertificazione, progettoCorrente, Programma.Nome_dbRelazioneCorrente(foldertemp),
                                      sostituzione, True, Nothing)
            ' Returns how many elements were replaced. Undo and room recognition, with a prompt,
            ' are done inside this call.
            Dim numOKSost As Integer = Ig1.Interventi_SostituisciStrutture(idPrima:=sostituzione.IdPrima,
                                idDopo:=sostituzione.IdDopo,
                                    Tipo:=sostituzione.TipoStruttura,
           Spessore:=ss.CtrConfrontaIntervento1.SpessoreDopo,
      L:=ss.CtrConfrontaIntervento1.LDopo / 100S,
      H:=ss.CtrConfrontaIntervento1.HDopo / 100S, cambiaColore:=sostituzione.CambiaColore, NuovoColore:=sostituzione.NuovoColore,
      cappottoInterno:=sostituzione.CappottoInterno, FaiUndo:=True, RiconosciLocali:=True, ChiediRiconoscimentoLocali:=True, guidUI:=Nothing, intervento:=sostituzione)

            ' The table is saved only when at least one element changed.
            If numOKSost > 0 Then
                ' Uses the main window's progress bar only when the parent is frmTermolog's
                ' default instance, otherwise a new bar that is not shown anywhere.
                If Me.ParentForm Is frmTermolog Then
                    Ig1.Dispersioni_SalvaSuTabella(Programma.Nome_dbRelazioneCorrente(foldertemp),
                                          TempProgetto:=progettoCorrente.istanzaComune.TRif,
                                  progetto:=progettoCorrente, progressabar:=CType(ParentForm, frmTermolog).ProgressBar,
                                  analizzaTutto:=False)
                Else
                    Ig1.Dispersioni_SalvaSuTabella(Programma.Nome_dbRelazioneCorrente(foldertemp),
                                          TempProgetto:=progettoCorrente.istanzaComune.TRif,
                                  progetto:=progettoCorrente, progressabar:=New ToolStripProgressBar,
                                  analizzaTutto:=False)
                End If
            End If
            ' The table is redisplayed even when nothing was replaced.
            TabellaDispersioni_Mostra()

        End If


    End Sub


    ''' <summary>
    ''' Clicking and moving the current cell both resync the selected element.
    ''' </summary>
    Private Sub GridDispersioni_Click(sender As Object, e As EventArgs) Handles GridDispersioni.Click
        SelezionaIG()
    End Sub

    Private Sub GridDispersioni_CurrentCellChanged(sender As Object, e As EventArgs) Handles GridDispersioni.CurrentCellChanged
        SelezionaIG()
    End Sub

End Class
