' Imports a room spreadsheet into the project's buildings, units, heated zones and rooms, and
' handles the tree, button and key events of the zone panel. Importa loads a semicolon CSV or an
' Excel file into an off-screen grid and reads it twice. The first pass sums weighted totals per
' unit name from column 2. The second pass creates missing buildings, units, one zone per unit and
' one room per row, fills unit data and owners, then refreshes derived data and reloads the panel.
' Tree collapse and expand store each node's closed state by the first two letters of its name,
' selection asks the owner before allowing a change, and the remaining functions route to
' CtrZONA1.
Partial Public Class ctrLeZone
    Inherits System.Windows.Forms.UserControl

#Region "API Pubbliche"

#End Region
#Region "Dichiarazione controlli"

#End Region

#Region "Variabili Interne"

#End Region
#Region "Proprietà pubbliche"
#End Region

#Region "Metodi pubblici"

    ''' <summary>
    ''' Grid columns used: 1 building, 2 unit (the grouping key), 4 and 5 owner names, 6 to 9 and 15
    ''' to 21 unit data, 10 room text, 11 and 12 netta and zuvn, 13 and 14 su and zuvn2. An empty
    ''' nomeFile opens a file dialog, and saltaPrimaRiga removes grid row 1 before any row is read.
    ''' </summary>
    Public Sub Importa(ByVal saltaPrimaRiga As Boolean, ByVal nomeFile As String)
        'la prossima istruzione fa finta di dover aggiungere delle righe per forzare la creazione delle colonne cosi' e' fatto il controllo gestGRid
        'ev cosi' si crea un bel baco di divisione per 0
        On Error Resume Next

        ' The grid exists only in memory; CreateControl forces its handle so cells can be filled
        ' without showing it, and it is disposed on every path that reaches the end or the early
        ' return.
        Dim griglia As New Syncfusion.Windows.Forms.Grid.GridControl
        griglia.CreateControl()

        ' A cancelled dialog leaves nomeFile empty, which the check below turns into an early
        ' return.
        If nomeFile = "" Then
            Dim OpenFileDialogX As OpenFileDialog = New OpenFileDialog()

            OpenFileDialogX.Title = My.Resources.Resources.Seleziona_il_file_da_importare

            OpenFileDialogX.InitialDirectory = Strumenti.Programma.Folder_Progetti
            OpenFileDialogX.Filter = My.Resources.Resources.Foglio_di_calcolo_xls_csv_xls_

            If OpenFileDialogX.ShowDialog = Windows.Forms.DialogResult.OK Then
                nomeFile = OpenFileDialogX.FileName
            Else
                nomeFile = ""
            End If
        End If


        ' Both an empty name and a path that does not exist stop the import before any project
        ' data is touched.
        If nomeFile = "" OrElse Not System.IO.File.Exists(nomeFile) Then
            griglia.Dispose()
            Return
        End If


        ' Progress has three steps, advanced after loading the file, after the averages and after
        ' creating the objects; TopMost and DoEvents let the window paint while the import runs on
        ' the UI thread.
        Dim fs As New frmStatus
        fs.Text = My.Resources.Resources.Importazione_in_corso
        fs.GetProgressBar.Maximum = 3
        fs.GetProgressBar.Value = 0
        fs.TopMost = True
        fs.Show()

        System.Windows.Forms.Application.DoEvents()

        griglia.BrowseOnly = False
        ' The extension test is case-insensitive through ToLower; any file not ending in .csv goes
        ' to the Excel converter.
        If nomeFile.ToLower.EndsWith(".csv") Then
            ' Grid rows and columns start at 1, so field i-1 of a line lands in column i; for the
            ' line "A;U1;x" the cells (1,1), (1,2), (1,3) get A, U1 and x.
            Dim iRow As Integer = 1
            griglia.RowCount = 0
            Dim delimitatore As String = ";"

            ' Fields are split on ";" only, and the text is decoded with the system default
            ' encoding.
            Using MyReader = New Microsoft.VisualBasic.FileIO.
                         TextFieldParser(nomeFile, System.Text.Encoding.Default)
                MyReader.SetDelimiters(delimitatore)
                Dim currentRow As String()
                ' Loop through all fields in the file.
                While MyReader IsNot Nothing AndAlso Not MyReader.EndOfData
                    currentRow = Nothing
                    currentRow = MyReader.ReadFields()
                    If currentRow Is Nothing Then Continue While
                    ' ColCount only grows, so it ends at the widest line and shorter lines leave
                    ' their higher columns empty.
                    If currentRow.Length > griglia.ColCount Then griglia.ColCount = currentRow.Length
                    ' The row is added before its cells are written so that griglia(iRow, i)
                    ' exists.
                    griglia.RowCount += 1

                    For i = 1 To currentRow.Length
                        griglia(iRow, i).Text = currentRow(i - 1)
                    Next
                    iRow += 1
                End While

            End Using
        Else
            Dim gec As New Syncfusion.GridExcelConverter.GridExcelConverterControl
            ' The converter writes straight into the grid model, so both branches leave the data
            ' in the same 1-based layout.
            gec.ExcelToGrid(nomeFile, griglia.Model)

        End If
        fs.Avanza(1)

        System.Windows.Forms.Application.DoEvents()


        'se non è stato importato tutto salto la prima riga che è la legenda delle colonne
        If saltaPrimaRiga Then griglia.Rows.RemoveRange(1, 1)

        ' First-pass accumulators keyed by the column 2 text: DENETTOTOTSOMMA sums column 11 and
        ' SUNSOMMA sums column 11 times column 12, while the LOK pair does the same with columns
        ' 13 and 14.
        Dim DENETTOTOTSOMMA As New Dictionary(Of String, Double)
        Dim SUNSOMMA As New Dictionary(Of String, Double)
        Dim netta As Double
        Dim zuvn As Double
        Dim su As Double
        Dim zuvn2 As Double
        Dim volu As Double
        Dim voluN As Double

        Dim LOKDENETTOTOTSOMMA As New Dictionary(Of String, Double)
        Dim LOKSUNSOMMA As New Dictionary(Of String, Double)

        ' The pass stops at the first row with an empty column 2, so nothing below it reaches
        ' either pass.
        For k1 = 1 To griglia.RowCount
            If griglia(k1, 2).Text = "" Then Exit For


            'calcolo medie 1
            If Not DENETTOTOTSOMMA.ContainsKey(griglia(k1, 2).Text) Then
                ' All four dictionaries receive the key together, so each later lookup by unit
                ' name finds an entry in every one of them.
                DENETTOTOTSOMMA.Add(griglia(k1, 2).Text, 0)
                SUNSOMMA.Add(griglia(k1, 2).Text, 0)
                LOKDENETTOTOTSOMMA.Add(griglia(k1, 2).Text, 0)
                LOKSUNSOMMA.Add(griglia(k1, 2).Text, 0)
            End If

            ' Resetting to 0 first matters: if the cell text cannot convert to Double the
            ' assignment throws and is skipped, so the row adds 0 instead of the previous row's
            ' value.
            netta = 0
            netta = griglia(k1, 11).Text
            DENETTOTOTSOMMA(griglia(k1, 2).Text) += netta
            zuvn = 0
            zuvn = griglia(k1, 12).Text

            ' Example: rows of one unit with netta 20, zuvn 2.7 and netta 10, zuvn 3 give
            ' DENETTOTOTSOMMA 30 and SUNSOMMA 54 + 30 = 84.
            SUNSOMMA(griglia(k1, 2).Text) += zuvn * netta

            'calcolo medie 2
            su = 0
            su = griglia(k1, 13).Text
            LOKDENETTOTOTSOMMA(griglia(k1, 2).Text) += su
            zuvn2 = 0
            zuvn2 = griglia(k1, 14).Text

            LOKSUNSOMMA(griglia(k1, 2).Text) += zuvn2 * su
        Next

        Dim ZUVNMEDIO As New Dictionary(Of String, Double)
        Dim LOKZUVNMEDIO As New Dictionary(Of String, Double)

        ' Each average is the weighted sum over the total, 84 / 30 = 2.8 in the example; units
        ' whose total is 0 are skipped and get no entry at all.
        For Each elemento As KeyValuePair(Of String, Double) In SUNSOMMA
            If DENETTOTOTSOMMA(elemento.Key) = 0 Then Continue For
            ZUVNMEDIO.Add(elemento.Key, elemento.Value / DENETTOTOTSOMMA(elemento.Key))
        Next
        For Each elemento As KeyValuePair(Of String, Double) In LOKSUNSOMMA
            If LOKDENETTOTOTSOMMA(elemento.Key) = 0 Then Continue For
            LOKZUVNMEDIO.Add(elemento.Key, elemento.Value / LOKDENETTOTOTSOMMA(elemento.Key))
        Next
        fs.Avanza(1)

        System.Windows.Forms.Application.DoEvents()


        ' Second-pass maps: building name to GUID, unit name to the GUID of the unit created in
        ' this import, and unit name to the id of its zone.
        Dim UnitaImmobiliari_edificiOK As New Dictionary(Of String, String)
        Dim unitaimmobiliriDAaggiungere As New Dictionary(Of String, String)
        Dim i_zone As New Dictionary(Of String, Integer)
        Dim tZ As Integer
        Dim NuovaUid As TERMOLOG.Archivi.Edificio.UnitàImmobiliare = Nothing

        ' Existing buildings are loaded first so rows naming them reuse them rather than creating
        ' a second building with the same name.
        For Each item In Archivi.ClGlobal.edificio.Edifici
            UnitaImmobiliari_edificiOK.Add(item.Nome, item.GUID)
        Next

        For k1 = 1 To griglia.RowCount
            ' The second pass also stops at the legend row, in addition to the first empty column
            ' 2.
            If griglia(k1, 2).Text = "" OrElse griglia(k1, 2).Text = My.Resources.Resources.Legenda_delle_colonne Then Exit For
            ' Rows without a building name get the default resource name, so all such rows share
            ' one building.
            If griglia(k1, 1).Text = "" Then griglia(k1, 1).Text = My.Resources.Resources.Edificio
            If Not UnitaImmobiliari_edificiOK.ContainsKey(griglia(k1, 1).Text) Then
                ' A new building takes its address, civic number, postcode, province and town from
                ' the current project.
                Dim nuovo As New Archivi.Contabilizzazione.Edificio

                nuovo.Nome = griglia(k1, 1).Text
                nuovo.Città.Indirizzo = Archivi.ClGlobal.prog.Indirizzo
                nuovo.Città.NCivico = Archivi.ClGlobal.prog.NCivico
                nuovo.Città.CAP = Archivi.ClGlobal.prog.istanzaComune.CAP
                nuovo.Città.Provincia = Archivi.ClGlobal.prog.istanzaComune.Provincia
                nuovo.Città.Nome = Archivi.ClGlobal.prog.Comune
                ' The GUID is recorded before the building is added, so later rows with the same
                ' name take the branch that skips creation.
                UnitaImmobiliari_edificiOK.Add(griglia(k1, 1).Text, nuovo.GUID)

                Archivi.ClGlobal.edificio.Edifici.Add(nuovo)
            End If
            If griglia(k1, 2).Text = "" Then griglia(k1, 2).Text = String.Format(My.Resources.Resources.Unità_immobiliare_0, (Archivi.ClGlobal.edificio.UnitàImmobiliari.Count + 1).ToString)

            ' A unit is created only on the first row carrying its name; matching is only against
            ' units created in this import, not against units that already existed.
            If Not unitaimmobiliriDAaggiungere.ContainsKey(griglia(k1, 2).Text) Then
                NuovaUid = New TERMOLOG.Archivi.Edificio.UnitàImmobiliare
                NuovaUid.Nome = griglia(k1, 2).Text
                ' The unit is linked to the GUID of its row's building, taken from the map filled
                ' above.
                NuovaUid.Edificio = UnitaImmobiliari_edificiOK(griglia(k1, 1).Text)
                unitaimmobiliriDAaggiungere.Add(griglia(k1, 2).Text, NuovaUid.GUID)
                Archivi.ClGlobal.edificio.UnitàImmobiliari.Add(NuovaUid)
            Else
                ' Later rows fetch the unit created earlier by its GUID, so NuovaUid always refers
                ' to the unit named in the current row.
                NuovaUid = Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(unitaimmobiliriDAaggiungere(griglia(k1, 2).Text))
            End If

            If griglia(k1, 2).Text <> "" Then
                ' The zone is created once per unit, on its first row, and takes the totals from
                ' the first pass. i_zone keeps its id for the rows that follow.
                If Not i_zone.ContainsKey(griglia(k1, 2).Text) Then

                    'calcola altezza media, zuvn medio,  devi anche calcolare la zone
                    netta = DENETTOTOTSOMMA(griglia(k1, 2).Text)
                    su = LOKDENETTOTOTSOMMA(griglia(k1, 2).Text)
                    zuvn = 0
                    ' A unit whose total was 0 has no entry in ZUVNMEDIO; the lookup then throws
                    ' and zuvn stays at the 0 set just above, which also makes volu 0.
                    zuvn = ZUVNMEDIO(griglia(k1, 2).Text)
                    zuvn2 = 0
                    zuvn2 = LOKZUVNMEDIO(griglia(k1, 2).Text)
                    ' Volume is total times weighted average: 30 × 2.8 = 84, the same as the
                    ' SUNSOMMA of that unit.
                    volu = netta * zuvn
                    voluN = su * zuvn2


                    ' The zone gets the unit name passed through controlloStringaDaRegistrare,
                    ' both totals, both volumes and both averages, and is tied to the unit by its
                    ' GUID; the returned id is kept in i_zone.
                    tZ = Archivi.Edificio.clCollezione_ZoneRiscaldate.CreaZona(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(griglia(k1, 2).Text, False),
                                                                                              netta, su, volu, voluN, zuvn, zuvn2,
                                                                                              False, unitaimmobiliriDAaggiungere(griglia(k1, 2).Text), 0, "", Nothing)
                    i_zone.Add(griglia(k1, 2).Text, tZ)

                End If
                tZ = i_zone(griglia(k1, 2).Text)

            End If


            netta = 0
            ' The room values are read again from this row alone, so a room with netta 20 and zuvn
            ' 2.7 gets voluN 20 × 2.7 = 54.
            netta = griglia(k1, 11).Text

            zuvn = 0
            zuvn = griglia(k1, 12).Text

            voluN = netta * zuvn
            ' Each room goes to the zone in tZ, and the data below goes to the unit in NuovaUid.
            ' Both are the ones of the row's unit.
            TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.CreaLocale(tZ, griglia(k1, 10).Text, netta, voluN, zuvn)

            ' These fields are written on every row of a unit, so for a unit spanning several rows
            ' the values of its last row remain.
            NuovaUid.Dati_Aggiuntivi.NPiano = griglia(k1, 7).Text

            NuovaUid.Dati_Aggiuntivi.Millesimi = griglia(k1, 6).Text

            NuovaUid.Dati_Aggiuntivi.Interno = griglia(k1, 8).Text
            NuovaUid.Dati_Aggiuntivi.Scala = griglia(k1, 9).Text
            NuovaUid.Dati_Aggiuntivi.Foglio = griglia(k1, 15).Text
            NuovaUid.Dati_Aggiuntivi.Particella = griglia(k1, 16).Text
            NuovaUid.Dati_Aggiuntivi.Subalterno = griglia(k1, 17).Text
            NuovaUid.Dati_Aggiuntivi.SezAmministrativa = griglia(k1, 18).Text
            NuovaUid.Dati_Aggiuntivi.SezUrbana = griglia(k1, 19).Text

            ' A numeric category is stored as it stands; any other text is converted by
            ' CategoriaCatastaleDaCodice.
            If IsNumeric(griglia(k1, 20).Text) Then
                NuovaUid.Dati_Aggiuntivi.CategoriaCatastale = griglia(k1, 20).Text
            Else
                NuovaUid.Dati_Aggiuntivi.CategoriaCatastale = TERMOLOG.Archivi.clDati.CategoriaCatastaleDaCodice(griglia(k1, 20).Text)
            End If
            NuovaUid.Dati_Aggiuntivi.NPiani = griglia(k1, 21).Text

            Dim nome As String = griglia(k1, 4).Text
            Dim cognome As String = griglia(k1, 5).Text
            ' The owner is searched by first name and surname in the project database; -1 is
            ' treated as no match.
            Dim idAnagrafica As Integer = Archivi.ArchivioGenerale.DAAnagrafica.EsisteNomeCognome(Strumenti.Programma.Nome_db(), nome, cognome)

            If idAnagrafica <> -1 Then
                NuovaUid.Dati_Aggiuntivi.IdProprietario = idAnagrafica
            Else
                ' A missing owner is created with the project's address, province, postcode and
                ' town, written to the database, and its ID assigned to the unit.
                Dim nuovoProprietario As New TERMOLOG.Archivi.Elementi.clAnagrafica
                nuovoProprietario.Nome = nome
                nuovoProprietario.Cognome = cognome
                nuovoProprietario.indirizzo_abitazione = Archivi.ClGlobal.prog.Indirizzo
                nuovoProprietario.prov_abitazione = Archivi.ClGlobal.prog.istanzaComune.Provincia
                nuovoProprietario.cap_abitazione = Archivi.ClGlobal.prog.istanzaComune.CAP
                nuovoProprietario.citta_abitazione = Archivi.ClGlobal.prog.istanzaComune.Nome
                nuovoProprietario.WriteOnDBSqlce()
                NuovaUid.Dati_Aggiuntivi.IdProprietario = nuovoProprietario.ID
            End If

        Next
        fs.Avanza(1)

        System.Windows.Forms.Application.DoEvents()

        'devi riaggiornare le cose
        Dim num_edifici As Integer = UnitaImmobiliari_edificiOK.Count
        ' The building count includes buildings that existed before the import, since that map was
        ' seeded with them; the unit count is the number of distinct unit names created here.
        Dim num_appart As Integer = unitaimmobiliriDAaggiungere.Count

        ' Derived data is refreshed before Carica_Griglia so the reloaded panel shows the new
        ' zones and rooms.
        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, True)

        Carica_Griglia(False, False)


        ' Both helper windows are released before the summary box, which blocks until the user
        ' closes it.
        fs.Dispose()
        griglia.Dispose()
        Dim sb As New Text.StringBuilder
        sb.AppendLine(My.Resources.Resources.Risultato_dell_importazione)
        sb.AppendLine()
        sb.AppendLine(My.Resources.Resources._Numero_edifici & num_edifici.ToString("N0"))
        sb.AppendLine(My.Resources.Resources._Numero_appartamenti & num_appart.ToString("N0"))

        MsgBox(sb.ToString, MsgBoxStyle.Information, My.Resources.Resources.importazione_terminata)
    End Sub

#End Region

    ''' <summary>
    ''' Turns a typed dot or comma into the program's decimal separator, except while CtrUI1 or
    ''' CtrEdificio1 has focus or CtrZONA1 is visible.
    ''' </summary>
    Private Sub ctrLeZone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next
        If CtrUI1.Focused OrElse (Me.CtrEdificio1 IsNot Nothing AndAlso Me.CtrEdificio1.Focused) Then Return

        ''se il controlla focus sul controllo della zona ce il locale per il nome
        If CtrZONA_txtDescrizione_Focused() Then Return

        ' Codes 46 and 44 are "." and ","; with Sep_Dec "," a typed "." becomes ",", and the key
        ' already equal to Sep_Dec is left as it is.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Node names start with a two-letter kind: EE and UI carry a GUID after "|", while ZO, Z1, Z2
    ''' and Z3 use the numeric Tag as the zone index; only ZO marks pModificataAperturaChiusuraZone.
    ''' </summary>
    Private Sub AdvTree1_AfterCollapse(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
        'serve per due cose:
        'in primo luogo catturare la chiusura degli edifici e delle unità
        'renderle non disponibili ad abilitare i wid
        'in secondo luogo serve per gestire il salvataggio della chiusura delle zone, che solo loro
        'è salvato in un file che non sarà da caricare nel database
        On Error Resume Next
        If pEsci Then Return
        Dim idZona As Integer
        ' A Tag that is not numeric leaves idZona at 0.
        If IsNumeric(e.Node.Tag) Then idZona = e.Node.Tag

        Select Case e.Node.Name.Substring(0, 2)
            Case "EE"

                Archivi.ClGlobal.edificio.Edifici.Find(e.Node.Name.Split("|")(1)).Chiusa = True
            Case "UI"

                Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(e.Node.Name.Split("|")(1)).Chiusa = True
            Case "ZO"

                Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(idZona).Chiusa = True
                pModificataAperturaChiusuraZone = True
            Case "Z1"

                Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(idZona).Chiusa = True
            Case "Z2"

                Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(idZona).Chiusa = True

            Case "Z3"

                Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(idZona).Chiusa = True
            Case ""
        End Select

    End Sub
    ''' <summary>
    ''' Mirrors AfterCollapse with Chiusa set to False, using the same name prefixes, GUIDs and Tag
    ''' indexes.
    ''' </summary>
    Private Sub AdvTree1_AfterExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
        'serve per due cose:
        'in primo luogo catturare APERTURA degli edifici e delle unità
        'renderle non disponibili ad abilitare i wid
        'in secondo luogo serve per gestire il salvataggio dell'apertura delle zone, che solo loro
        'è salvato in un file che non sarà da caricare nel database
        On Error Resume Next
        If pEsci Then Return
        Dim idZona As Integer
        If IsNumeric(e.Node.Tag) Then idZona = e.Node.Tag

        Select Case e.Node.Name.Substring(0, 2)
            Case "EE"
                Archivi.ClGlobal.edificio.Edifici.Find(e.Node.Name.Split("|")(1)).Chiusa = False
            Case "UI"
                Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(e.Node.Name.Split("|")(1)).Chiusa = False
            Case "ZO"
                Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(idZona).Chiusa = False
                pModificataAperturaChiusuraZone = True


            Case "Z1"
                Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(idZona).Chiusa = False

            Case "Z2"
                Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(idZona).Chiusa = False
            Case "Z3"
                Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(idZona).Chiusa = False
            Case ""
        End Select

    End Sub
    ''' <summary>
    ''' Records the selected node's name, stores its GUID in GUID_UISelezionata only when the
    ''' selection is a unit, and refreshes the view unless the same node is clicked again.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        'ev puoi usare questo per velocizzare la selezione degli edifici
        'mentre non funziona con le zone e non so se accelererebbe con gli acpetti aggiunti pesantemente da termo per la distribuzione
        On Error Resume Next
        If pEsci Then Return

        ' DoEvents runs only for user actions, not for selections set from code.
        If e.Action <> DevComponents.AdvTree.eTreeAction.Code Then Application.DoEvents()
        If e.Node IsNot Nothing Then
            ultimoNodoSelezionato = e.Node.Name
        End If
        Dim tipoNodoSelez As E_COSA_HO_SELEZIONATO
        Dim idNodoSelez As String = Refresh_cosa_ho_selezionato(tipoNodoSelez)

        GUID_UISelezionata = ""
        If tipoNodoSelez = E_COSA_HO_SELEZIONATO.UI Then GUID_UISelezionata = idNodoSelez

        'salto gli aggiornamenti visuali successivi in quanto non interessanti in caso di doppio click su un locale o una zona
        If idNodoSelez = pLastGUIDNodo AndAlso e.Action = DevComponents.AdvTree.eTreeAction.Mouse Then
            Exit Sub
        End If

        ' pLastGUIDNodo changes only when the refresh is not skipped, so the next mouse click on
        ' the same node is skipped again.
        pLastGUIDNodo = idNodoSelez

        MostraSelezione()
        AdvTree1.ResetAutoScrollPositionOnClearedNodes = True
    End Sub

    ''' <summary>
    ''' Lets the owner save or refuse before the selection changes: under ctrHOME_Servizio_H the
    ''' heating-plant check decides, otherwise the zone check; a False result cancels the change.
    ''' </summary>
    Private Sub AdvTree1_BeforeNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        'non è la primissima caricata, anzi potrebbe anche mancare
        'fai la prova infatto con la prima, cioè cambiando UI senza avere anocra accesso alle zone
        'NO ANTILOOP-- cosi' quando selezione un edificio e vai sulle zone , metti la selezione corretta, poi appena provi a selezionare eracca con una selezione mirabolante
        On Error Resume Next


        If pEsci Or AntiLoop Then Exit Sub

        Dim nodo As DevComponents.AdvTree.Node = e.Node

        If TypeOf Me.Parent Is ctrHOME_Servizio_H Then

            If Not Owner.RegistraAutomatico_CambioNodo_ImpiantoRiscaldamento Then
                e.Cancel = True
            Else

                If AdvTree1.FindNodeByName(nodo.Name) IsNot Nothing Then
                    ' AntiLoop makes the BeforeNodeSelect raised by this programmatic selection
                    ' return at once instead of asking the owner again.
                    AntiLoop = True
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(nodo.Name)
                    AntiLoop = False
                End If
                AdvTree1.SelectedNode.EnsureVisible()
            End If

        Else
            AdvTree1.ResetAutoScrollPositionOnClearedNodes = False
            If Not Owner.RegistraAutomatico_CambioNodo_Zone_DatiBase Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only a single room or a single zone opens the editor and focuses its description box; any
    ''' other selection with an id does nothing.
    ''' </summary>
    Private Sub AdvTree1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvTree1.DoubleClick
        'devi capire se si sta sulla zona o sul locale
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub


        Dim tipoSoggetto As E_COSA_HO_SELEZIONATO
        Dim idSoggetto As String = Refresh_cosa_ho_selezionato(tipoSoggetto)

        If idSoggetto = "" Then
            MsgBox(My.Resources.Resources.Seleziona_un_elemento_da_modif, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Select Case tipoSoggetto
            Case E_COSA_HO_SELEZIONATO.singoloLOCALE
                InitControlli_Zona()
                CtrZONA1.txtDescrizione_Locale.Focus()

            Case E_COSA_HO_SELEZIONATO.singolaZR
                InitControlli_Zona()
                CtrZONA1.txtDescrizione_Zona.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' The owner listens to Registra and performs the save.
    ''' </summary>
    Private Sub butREGISTRA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butREGISTRA.Click
        RaiseEvent Registra()
    End Sub

    ''' <summary>
    ''' The owner listens to Annulla and discards the changes.
    ''' </summary>
    Private Sub butANNULLA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butANNULLA.Click
        RaiseEvent Annulla()
    End Sub

    ''' <summary>
    ''' After CtrZONA1 saves, the main form's new-room button is enabled again.
    ''' </summary>
    Private Sub CtrZONA1_HoRegistrato() Handles CtrZONA1.HoRegistrato
        On Error Resume Next
        frmTermolog.Abilita_Bottone_NuovoLocale()

    End Sub
    Private Sub btnComprimiTutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComprimiTutto.Click
        On Error Resume Next
        AdvTree1.CollapseAll()
    End Sub

    ''' <summary>
    ''' Toggles the selected branch: a closed node opens with all its children, an open one closes
    ''' with all of them, and it stays scrolled into view.
    ''' </summary>
    Private Sub btnEspandiSoloSelezione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEspandiSoloSelezione.Click
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If Not AdvTree1.SelectedNode.Expanded Then
            AdvTree1.SelectedNode.ExpandAll()
            AdvTree1.SelectedNode.EnsureVisible()
        Else
            AdvTree1.SelectedNode.CollapseAll()
            AdvTree1.SelectedNode.EnsureVisible()
        End If

    End Sub

    Private Sub btnEspandiTutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEspandiTutto.Click
        On Error Resume Next
        AdvTree1.ExpandAll()
    End Sub

    ''' <summary>
    ''' Any change of sort choice reorders zones and rooms at once.
    ''' </summary>
    Private Sub cmbOrdinamento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrdinamento.SelectedIndexChanged
        On Error Resume Next
        SortaZoneLocali()
    End Sub

#Region "INTERFACCE LOCALE ZONA"

    ''' <summary>
    ''' True only while CtrZONA1 shows a room; a zone, any other subject or a missing control give
    ''' False.
    ''' </summary>
    Public Function ctrZona_SonoSuCtrLocale_2013() As Boolean
        On Error Resume Next
        If CtrZONA1 Is Nothing Then Return False
        Select Case CtrZONA1.Soggetto
            Case ctrZONA_2013.E_SOGGETTO.ZONA
                Return False
            Case ctrZONA_2013.E_SOGGETTO.LOCALE
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Returns the zone id or the room id according to the subject; Nothing in an Integer function
    ''' is 0, and other subjects also return 0.
    ''' </summary>
    Public Function ctrZona_IdZona_Locale() As Integer
        On Error Resume Next
        If CtrZONA1 Is Nothing Then Return Nothing
        Select Case CtrZONA1.Soggetto
            Case ctrZONA_2013.E_SOGGETTO.ZONA
                Return CtrZONA1.idZona
            Case ctrZONA_2013.E_SOGGETTO.LOCALE
                Return CtrZONA1.idLocale
        End Select
    End Function

    Public Sub ctrZona_Refresh_2013()
        On Error Resume Next
        InitControlli_Zona()
        CtrZONA1.MostraNascondi_ExpandablePanel()
    End Sub

    ''' <summary>
    ''' Only checks that CtrZONA1 exists, not that it is visible.
    ''' </summary>
    Public Function ctrZona_Locale_Presente() As Boolean
        On Error Resume Next
        If CtrZONA1 Is Nothing Then Return False
        Return True
    End Function

    Public Function ctrZona_Locale_Visibile() As Boolean
        On Error Resume Next
        ' Nothing returned as Boolean is False.
        If CtrZONA1 Is Nothing Then Return Nothing
        Return CtrZONA1.Visible
    End Function

    Public Function ctrZona_Locale_Modificato() As Boolean
        On Error Resume Next
        If CtrZONA1 Is Nothing Then Return Nothing
        Return CtrZONA1.Modificato


    End Function

    Public Sub ctrZona_Locale_FlipModificato(ByVal valore As Boolean)
        On Error Resume Next
        InitControlli_Zona()
        CtrZONA1.FlipModificato(valore)
    End Sub

    ''' <summary>
    ''' Saves the room or the zone according to the subject; any other subject returns False without
    ''' saving.
    ''' </summary>
    Public Function ctrZona_Locale_Registra(ByVal EsciDopo As Boolean) As Boolean
        On Error Resume Next

        InitControlli_Zona()

        Select Case CtrZONA1.Soggetto
            Case ctrZONA_2013.E_SOGGETTO.LOCALE
                Return CtrZONA1.Registra_Locale(EsciDopo)

            Case ctrZONA_2013.E_SOGGETTO.ZONA
                Return CtrZONA1.Registra_Zona(EsciDopo)
        End Select
    End Function

    Public Sub ctrZona_MostraLocale_Per_Duplicare_2013(ByVal idLocale As Integer)
        InitControlli_Zona()
        CtrZONA1.Mostra_Locale_Per_Duplicare(idLocale)
    End Sub

    Public Sub ctrZona_MostraZR_Per_Duplicare(ByVal idZona As Integer)
        InitControlli_Zona()
        CtrZONA1.Mostra_Zona_Per_Duplicare(idZona)
    End Sub

    ''' <summary>
    ''' Hands the room to CtrZONA1 for saving and returns False when there is no control.
    ''' </summary>
    Public Function ctrZona_Locale_Nuovo(ByVal LocaleDaRegistrare As Archivi.Edificio.clLocale_11300, ByVal nomeLocaleDaRegistrare As String, ByVal stoDuplicando As Boolean, Optional ByVal silente As Boolean = False, Optional ByVal Esci As Boolean = True) As Boolean
        On Error Resume Next
        If CtrZONA1 Is Nothing Then Return False
        Return CtrZONA1.Registra_Locale_Nuovo(LocaleDaRegistrare, nomeLocaleDaRegistrare, stoDuplicando, silente, Esci)
    End Function

    Public Sub ricalcolaSUVN()
        On Error Resume Next
        If CtrZONA1 Is Nothing Then Exit Sub
        CtrZONA1.ricalcolaSUVN()
    End Sub

    ''' <summary>
    ''' Hands the zone to CtrZONA1 for saving and returns False when there is no control.
    ''' </summary>
    Public Function ctrZona_ZR_Nuova(ByVal ZonaDaRegistrare As Archivi.Edificio.clZonaRiscaldata_11300, ByVal nomeZonaDaRegistrare As String, ByVal stoDuplicando As Boolean, Optional ByVal silente As Boolean = False, Optional ByVal Esci As Boolean = True) As Boolean
        On Error Resume Next

        If CtrZONA1 Is Nothing Then Return False
        Return CtrZONA1.Registra_Zona_Nuova(ZonaDaRegistrare, nomeZonaDaRegistrare, stoDuplicando, silente, Esci)
    End Function

#End Region
    ''' <summary>
    ''' Returns True whenever CtrZONA1 is visible, whatever actually has focus, and False when no
    ''' project is loaded.
    ''' </summary>
    Public Function CtrZONA_txtDescrizione_Focused() As Boolean
        On Error Resume Next
        If Archivi.ClGlobal.prog Is Nothing Then Return False
        'SERVE PER QUELLA FUNZIONE CHE PREMENDO INVIO AGGIUNGE UN LOCALE O UNA ZONA
        'COSI NON CREO CASINI
        InitControlli_Zona()
        If CtrZONA1 Is Nothing Then Return False
        If CtrZONA1.Visible Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Same visibility test, without the project check and without calling InitControlli_Zona.
    ''' </summary>
    Public Function CtrLOCALE_txtDescrizione_Focused() As Boolean
        If CtrZONA1 IsNot Nothing Then If CtrZONA1.Visible Then Return True

        Return False
    End Function
End Class
