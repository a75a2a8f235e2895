' Builds and saves a Word summary table of the structures picked in a print dialog, and handles
' the structure tree's grouping, import, name-list and floating-panel events. Stampa filters the
' project's structures by that selection and files each one into named groups. It emits one
' heading and table per non-empty group, using the Syncfusion DocIO helpers stampa_cella and
' stampa_formattatabella, and saves the document to the temp folder. The grouping command reads
' structure ids from the selected tree nodes, writes the chosen folder path through SetTags and
' redraws the tree. The tree's scroll, resize, expand and collapse handlers hide a floating panel
' that FlottanteRelazione_Mostra places beside the selected node.
Imports System.IO
Imports DevComponents.AdvTree
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI

Partial Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns the full path of the saved .docx, or an empty string if the dialog is cancelled or
    ''' the file does not exist after saving. It is Shared, so it reads only global project state
    ''' and the dialog, never instance members.
    ''' </summary>
    Public Shared Function Stampa() As String


        ' The second constructor argument is passed as True. After the dialog closes, its
        ' StrutturaDaStampare selection is the only filter applied to the structures.
        Dim frmStampa As New frmStampa_SelezioneStrutture("Stampa TABELLA DI RIEPILOGO", True)
        If frmStampa.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Cursor.Current = Cursors.Default
            Return String.Empty
        End If

        '##############################
        ' creazione documento Word
        Dim document As WordDocument
        ' A custom character style is registered, and then every character and paragraph style in
        ' the document gets the program font, so built-in styles such as table text use it too.
        Dim charStyle As WCharacterStyle
        document = New WordDocument()
        charStyle = New WCharacterStyle(document)
        charStyle.CharacterFormat.Font = Strumenti.Programma.fontNuovo

        charStyle.Name = "Stile TERMOLOG"
        document.AddCharacterStyle(charStyle.Name)

        Dim styles As IStyleCollection = document.Styles
        For i As Integer = 0 To styles.Count - 1
            If TypeOf styles(i) Is IWCharacterStyle Then
                DirectCast(styles(i), IWCharacterStyle).CharacterFormat.Font = Strumenti.Programma.fontNuovo
            ElseIf TypeOf styles(i) Is IWParagraphStyle Then
                DirectCast(styles(i), IWParagraphStyle).CharacterFormat.Font = Strumenti.Programma.fontNuovo

            End If

        Next

        Dim section As IWSection
        ' The title and a blank paragraph go first. Every group below appends its heading
        ' paragraph and table to this same single landscape section with centred page numbers.
        section = document.AddSection

        section.AddParagraph().AppendText("Elenco delle strutture utilizzate")
        section.AddParagraph().AppendText("")

        section.PageSetup.Orientation = PageOrientation.Landscape
        section.PageSetup.InsertPageNumbers(False, PageNumberAlignment.Center)


        Dim unitMisura As String = String.Empty
        Dim TitoloUnita As String = String.Empty
        Dim unitArea As String = String.Empty


        Dim titolo1 As String = String.Empty
        Dim pStruttura As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE

        Dim larghezzaPrimaColonna As Single
        Dim larghezzaGenericaColonna As Single

        ' listaValori groups structures by element kind (Pareti, Porte, …), and listaValoriByUso
        ' groups them by family (opaque, precalculated opaque, windows, thermal bridges). Only one
        ' of the two is printed.
        Dim listaTipi As New List(Of Integer)
        Dim listaValori As New Dictionary(Of String, List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        Dim listaValoriByUso As New Dictionary(Of String, List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))

        ' With raggruppaByTipo fixed at True, the by-kind dictionary is printed and the extra
        ' "Tipo" column is never added. includiNote keeps its default False, so the Note column is
        ' left out.
        Dim raggruppaByTipo As Boolean = True
        Dim includiNote As Boolean

        ' These nine keys exist before any structure is read. Any other kind found later, such as
        ' "Strutture verso terreno", is added on demand, and groups left empty are skipped when
        ' printing.
        listaValori.Add("Pareti", New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        listaValori.Add("Porte", New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        listaValori.Add("Cassonetti", New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        listaValori.Add("Pavimenti", New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        listaValori.Add("Soffitti", New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        listaValori.Add("Coperture", New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        listaValori.Add("Vetri", New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        listaValori.Add("Serramenti", New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        listaValori.Add("Ponti termici", New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))

        ' Structures are indexed from 1 to gb_numStrutture inclusive.
        For i As Integer = 1 To clGlobal.prog.IstanzaProprieta.gb_numStrutture
            pStruttura = clGlobal.prog.IstanzaProprieta.gb_Strutture(i)
            ' Two-level filter: the dialog's selection is keyed by structure Tipo and holds the
            ' chosen ids. A structure is printed only if its Tipo is present and its id is in that
            ' Tipo's list.
            If Not frmStampa.StrutturaDaStampare.ContainsKey(pStruttura.Tipo) Then Continue For

            If Not frmStampa.StrutturaDaStampare(pStruttura.Tipo).Contains(pStruttura.id) Then Continue For

            ' Sets two labels. titolo1 is the family group and TitoloUnita is the kind group.
            ' Opaque and precalculated structures take their kind from TipoOpaca or
            ' TipoPrecalcolata, while windows and thermal bridges use one label for both.
            Select Case pStruttura.Tipo

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    titolo1 = "Componenti opachi"

                    Select Case pStruttura.TipoOpaca

                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.CASSONETTO
                            TitoloUnita = "Cassonetti"
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.COPERTURA
                            TitoloUnita = "Coperture"
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                            TitoloUnita = "Vetri"
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PARETE
                            TitoloUnita = "Pareti"
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PAVIMENTO
                            TitoloUnita = "Pavimenti"
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                            TitoloUnita = "Porte"
                        Case Archivi.clProprietaProgetto.E_TIPO_OPACA.SOFFITTO
                            TitoloUnita = "Soffitti"

                    End Select
                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    TitoloUnita = "Serramenti"
                    titolo1 = TitoloUnita

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    TitoloUnita = "Ponti termici"
                    titolo1 = TitoloUnita

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    titolo1 = "Componenti opachi precalcolati"
                    Select Case pStruttura.TipoPrecalcolata

                        Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.CASSONETTO
                            TitoloUnita = "Cassonetti"
                        Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA
                            TitoloUnita = "Coperture"
                        Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PARETE
                            TitoloUnita = "Pareti"
                        Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PAVIMENTO
                            TitoloUnita = "Pavimenti"
                        Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                            TitoloUnita = "Porte"
                        Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO
                            TitoloUnita = "Soffitti"
                    End Select

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    TitoloUnita = "Strutture verso terreno"

            End Select

            ' Tag receives the kind label before the structure is added to either list, so stored
            ' entries carry it for the optional "Tipo" column.
            pStruttura.Tag = TitoloUnita

            ' The same structure goes into both dictionaries, so either grouping can be printed
            ' without another pass.
            If Not listaValori.ContainsKey(TitoloUnita) Then listaValori.Add(TitoloUnita, New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
            listaValori.Item(TitoloUnita).Add(pStruttura)

            If Not listaValoriByUso.ContainsKey(titolo1) Then listaValoriByUso.Add(titolo1, New List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
            Dim trovato As Boolean = False

            ' Keeps structures of the same opaque or precalculated subtype together in the family
            ' list by inserting the new one before the first entry with a matching subtype.
            ' Example: [Parete P1, Pavimento F1] plus Parete P2 becomes [P2, P1, F1], and a
            ' Soffitto with no match is appended.
            For iDAT = 0 To listaValoriByUso.Item(titolo1).Count - 1

                If pStruttura.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse pStruttura.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                    If listaValoriByUso.Item(titolo1).Item(iDAT).TipoOpaca = pStruttura.TipoOpaca Then
                        listaValoriByUso.Item(titolo1).Insert(iDAT, pStruttura)
                        trovato = True
                        Exit For
                    End If
                End If

                If pStruttura.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                    If listaValoriByUso.Item(titolo1).Item(iDAT).TipoPrecalcolata = pStruttura.TipoPrecalcolata Then
                        listaValoriByUso.Item(titolo1).Insert(iDAT, pStruttura)
                        trovato = True
                        Exit For
                    End If
                End If
            Next

            ' Windows and thermal bridges never match in the loop above, so they are always
            ' appended in reading order.
            If Not trovato Then listaValoriByUso.Item(titolo1).Add(pStruttura)

            If Not listaTipi.Contains(pStruttura.Tipo) Then listaTipi.Add(pStruttura.Tipo)

        Next
        Dim traccia As Dictionary(Of String, List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE))
        ' traccia only points at one of the two dictionaries and copies nothing.
        If raggruppaByTipo Then traccia = listaValori Else traccia = listaValoriByUso

        For Each riga As KeyValuePair(Of String, List(Of Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE)) In traccia
            ' A group with no selected structures produces no heading and no table.
            If riga.Value.Count = 0 Then
                Continue For
            End If


            ' The heading paragraph is created before the table, so "Elenco <group>" appears above
            ' it. Its text is set once the group's layout is known.
            Dim para = section.AddParagraph()

            Dim headerCell As WTableCell

            Dim table As IWTable
            table = section.AddTable()

            unitMisura = "[W/m²K]"
            unitArea = "[m²]"
            titolo1 = "U"
            ' The first structure's Tipo sets the column layout, the units and the first-column
            ' header for the whole group. This relies on each group holding one family of Tipo
            ' values: opaque and precalculated share one case.
            Select Case riga.Value(0).Tipo

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    TitoloUnita = "Struttura"
                    larghezzaPrimaColonna = 200
                    larghezzaGenericaColonna = 170

                    ' When the Tipo column is shown, 25 points come off both widths to make room
                    ' for it. This applies only to the opaque branch.
                    If Not raggruppaByTipo Then
                        larghezzaGenericaColonna -= 25
                        larghezzaPrimaColonna -= 25
                    End If


                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    TitoloUnita = "Serramento"
                    larghezzaPrimaColonna = 225
                    larghezzaGenericaColonna = 195

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    TitoloUnita = "Ponte termico"
                    unitMisura = "[W/mK]"
                    titolo1 = "ψ"
                    larghezzaPrimaColonna = 275
                    larghezzaGenericaColonna = 245

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    TitoloUnita = "Struttura verso terreno"
                    larghezzaPrimaColonna = 200
                    larghezzaGenericaColonna = 170

            End Select

            para.Text = "Elenco " & riga.Key

            ' The width kept for the Note column goes to the name column instead. Example: opaque
            ' 200 + 170 = 370, window 225 + 195 = 420, thermal bridge 275 + 245 = 520.
            If Not includiNote Then
                larghezzaPrimaColonna = larghezzaPrimaColonna + larghezzaGenericaColonna
            End If

            Dim datarowH As WTableRow

            ' The header row sets its cell order here, and every data row below must add its cells
            ' in the same order and with the same widths so the columns line up.
            datarowH = table.AddRow()
            datarowH.IsHeader = True
            headerCell = stampa_cella(datarowH, TitoloUnita, larghezzaPrimaColonna)
            headerCell = stampa_cella(datarowH, "Codice", 60)
            headerCell = stampa_cella(datarowH, "Verso", 120)

            Select Case riga.Value(0).Tipo

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    If Not raggruppaByTipo Then headerCell = stampa_cella(datarowH, "Tipo", 50)
                    headerCell = stampa_cella(datarowH, "S [mm]", 50)
                    headerCell = stampa_cella(datarowH, "A " & unitArea, 50)
                    headerCell = stampa_cella(datarowH, titolo1 & " " & unitMisura, 50)
                    headerCell = stampa_cella(datarowH, "C [kJ/m²K]", 50)

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    headerCell = stampa_cella(datarowH, "L [cm]", 50)
                    headerCell = stampa_cella(datarowH, "H [cm]", 50)
                    headerCell = stampa_cella(datarowH, titolo1 & " " & unitMisura, 50)

                Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    headerCell = stampa_cella(datarowH, titolo1 & " " & unitMisura, 50)

            End Select
            If includiNote = True Then headerCell = stampa_cella(datarowH, "Note", larghezzaGenericaColonna)

            ' Each data row is built with AddRow(True, False), so no cells are created
            ' automatically and every cell comes from stampa_cella.
            For iStr As Integer = 0 To riga.Value.Count - 1

                pStruttura = riga.Value(iStr)

                Dim datarow As WTableRow = table.AddRow(True, False)
                datarow.IsHeader = False

                'Cella 1 del datarow Struttura
                headerCell = stampa_cella(datarow, pStruttura.Nome, larghezzaPrimaColonna)

                'Cella 2 del datarow Codice
                headerCell = stampa_cella(datarow, pStruttura.Codice, 60)

                'Cella 3 del datarow verso
                headerCell = stampa_cella(datarow, pStruttura.verso, 120)

                ' The per-row switch mirrors the header switch above. Adding a column in one place
                ' needs the matching change in the other.
                Select Case riga.Value(iStr).Tipo

                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                        If Not raggruppaByTipo Then headerCell = stampa_cella(datarow, pStruttura.Tag, 50)
                        headerCell = stampa_cella(datarow, pStruttura.spessore.ToString("N1"), 50)
                        ' An area of zero or less prints as "-", which stampa_cella centres.
                        ' Positive areas print with two decimals and are right-aligned as numbers.
                        TitoloUnita = "-"
                        If pStruttura.Area > 0 Then TitoloUnita = pStruttura.Area.ToString("N2")
                        headerCell = stampa_cella(datarow, TitoloUnita, 50)
                        headerCell = stampa_cella(datarow, pStruttura.U.ToString("N3"), 50)
                        headerCell = stampa_cella(datarow, pStruttura.C.ToString("N1"), 50)

                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        headerCell = stampa_cella(datarow, pStruttura.Base.ToString("N0"), 50)
                        headerCell = stampa_cella(datarow, pStruttura.altezza.ToString("N0"), 50)
                        headerCell = stampa_cella(datarow, pStruttura.U.ToString("N3"), 50)
                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                        headerCell = stampa_cella(datarow, pStruttura.U.ToString("N3"), 50)

                End Select
                If includiNote = True Then headerCell = stampa_cella(datarow, pStruttura.note, larghezzaGenericaColonna)

            Next
            ' Styling is applied after all rows exist, so the first-row conditional format falls
            ' on the header row. The empty paragraph that follows keeps consecutive tables apart.
            stampa_formattatabella(table, document)
            para = section.AddParagraph()
        Next


        ' The name is fixed, so each print overwrites the last one. If the old file cannot be
        ' deleted with an IOException (for example, when it is still open), a name made unique by
        ' a GUID is used instead. Other exceptions are not caught here.
        Dim docfile As String = Path.Combine(clGlobal.folderTemp, "StampaStrutture_tabella.docx")
        Try
            If File.Exists(docfile) Then File.Delete(docfile)
        Catch ex As IOException
            docfile = Path.Combine(clGlobal.folderTemp, "StampaStrutture_tabella_" & Guid.NewGuid().ToString("N") & ".docx")
        End Try
        ' The document is closed right after saving, so it cannot be used after this point.
        document.Save(docfile, Syncfusion.DocIO.FormatType.Docx)
        document.Close()

        ' The existence check decides the return value. The file is shell-opened only if the user
        ' answers Yes.
        If File.Exists(docfile) Then
            If MsgBox("Vuoi aprire il documento generato?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                Process.Start(docfile)
            End If

        Else
            docfile = ""
        End If
        Return docfile
    End Function

    ''' <summary>
    ''' Import is offered for an opaque-structure path only when the selected node's name begins
    ''' with the path prefix plus tbOPACA. Otherwise, or with no selection (errors are suppressed),
    ''' Importa receives an empty path.
    ''' </summary>
    Private Sub ImportaStruttureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaStruttureToolStripMenuItem.Click
        On Error Resume Next

        Dim PercorsoSelezionato As String
        PercorsoSelezionato = ""
        If trvStruA.SelectedNode.Name.StartsWith(clPercorsi.Prefisso & tbOPACA) Then
            PercorsoSelezionato = trvStruA.SelectedNode.Name.Substring(clPercorsi.Prefisso.Length)
        End If
        Importa(PercorsoSelezionato)

    End Sub

    Private Sub ElencoCodiciENomiDelleStruttureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElencoCodiciENomiDelleStruttureToolStripMenuItem.Click

        ' The structure data is written to the temp folder before the name-list form opens. It is
        ' written again, and the tree redrawn, only if the form reports changes.
        clDati.AggiornaStrutture(clGlobal.folderTemp, clGlobal.prog, Nothing)

        Dim frmEdit As New frmViewNomi
        frmEdit.ShowDialog()
        If frmEdit.Modificato Then
            clDati.AggiornaStrutture(clGlobal.folderTemp, clGlobal.prog, Nothing)
            MostraStrutture_Relazione(AdvTree1, True)
        End If


    End Sub

    Private Sub RaggruppaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RaggruppaToolStripMenuItem.Click
        'raggruppa le strutture selezionate in un percorso cartelle che si inserisce alla fine del percorso precedente

        On Error Resume Next
        ' Needs at least one selected node. The dialog is pre-filled with the folder path of the
        ' current selection.
        If AdvTree1.SelectedNodes.Count = 0 Then Exit Sub

        Dim dialog As New frmStrutturePercorso
        dialog.Percorso = getPathFromSelection()

        If dialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim percorso As String = dialog.Percorso
            If percorso <> "" Then
                ' The tree is redrawn only when at least one category was written without error. A
                ' cancelled dialog or an empty path changes nothing.
                Dim FatteModifiche As Boolean = Raggruppa_AggiornaSelezione(percorso, clGlobal.File_DB, AdvTree1.SelectedNodes)
                If FatteModifiche Then
                    MostraStrutture_Relazione(AdvTree1, True)
                End If



            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects the numeric ids of the selected nodes by category and tags each category's records
    ''' in the database nomedb with percorso. Returns True if at least one SetTags call completed
    ''' without an error.
    ''' </summary>
    Private Function Raggruppa_AggiornaSelezione(percorso As String, nomedb As String, lista As NodeCollection) As Boolean

        On Error Resume Next

        Dim Ris As Boolean
        Dim nome As String
        Dim dati = New Dictionary(Of String, List(Of Integer))


        For i As Integer = 0 To lista.Count - 1
            nome = lista(i).Name
            ' Node names starting with "&&&" are skipped and contribute no id.
            If nome.StartsWith("&&&") Then Continue For

            ' Select Case True takes the first prefix that matches, so the order of these cases
            ' matters if one prefix is the start of another.
            Select Case True

                Case nome.StartsWith(tbOPACA)
                    ' The id is cut out by dropping the first two characters (the prefix length
                    ' this code assumes) and the last character. The string is then added to an
                    ' integer list, and a non-numeric id fails there, which On Error Resume Next
                    ' skips.
                    nome = nome.Substring(2)
                    nome = nome.Substring(0, nome.Length - 1)
                    If Not dati.ContainsKey("opa") Then dati.Add("opa", New List(Of Integer))
                    dati.Item("opa").Add(nome)

                Case nome.StartsWith(tbFINESTRA)
                    nome = nome.Substring(2)
                    nome = nome.Substring(0, nome.Length - 1)
                    If Not dati.ContainsKey("fin") Then dati.Add("fin", New List(Of Integer))
                    dati.Item("fin").Add(nome)


                Case nome.StartsWith(tbPRECALCOLATA)
                    nome = nome.Substring(2)
                    nome = nome.Substring(0, nome.Length - 1)
                    If Not dati.ContainsKey("pre") Then dati.Add("pre", New List(Of Integer))
                    dati.Item("pre").Add(nome)

                Case nome.StartsWith(tbPONTE)
                    nome = nome.Substring(2)
                    nome = nome.Substring(0, nome.Length - 1)
                    If Not dati.ContainsKey("pon") Then dati.Add("pon", New List(Of Integer))
                    dati.Item("pon").Add(nome)

                    'Ponte termico

                Case nome.StartsWith(tbSTRUVSTERRENO)
                    nome = nome.Substring(2)
                    nome = nome.Substring(0, nome.Length - 1)
                    If Not dati.ContainsKey("pav") Then dati.Add("pav", New List(Of Integer))
                    dati.Item("pav").Add(nome)

                    'Struttura verso terreno

            End Select
        Next

        ' Raggruppa oppure ungroup delle strutture selezionate 
        If dati.ContainsKey("opa") AndAlso dati.Item("opa").Count > 0 Then
            ' Err is cleared before each call, so each category's success is judged only by its
            ' own SetTags call. Note that "pav" holds structures-toward-ground ids, written to
            ' "pavimenti".
            Err.Clear()
            Archivi.Elementi.clCollezioneFinestre.SetTags(nomedb, "struttura", percorso, dati.Item("opa"))
            If Err.Number = 0 Then Ris = True
        End If

        If dati.ContainsKey("fin") AndAlso dati.Item("fin").Count > 0 Then
            Err.Clear()
            Archivi.Elementi.clCollezioneFinestre.SetTags(nomedb, "finestre", percorso, dati.Item("fin"))
            If Err.Number = 0 Then Ris = True
        End If

        If dati.ContainsKey("pre") AndAlso dati.Item("pre").Count > 0 Then
            Err.Clear()
            Archivi.Elementi.clCollezioneFinestre.SetTags(nomedb, "precalcolate", percorso, dati.Item("pre"))
            If Err.Number = 0 Then Ris = True
        End If

        If dati.ContainsKey("pon") AndAlso dati.Item("pon").Count > 0 Then
            Err.Clear()
            Archivi.Elementi.clCollezioneFinestre.SetTags(nomedb, "pontitermici", percorso, dati.Item("pon"))
            If Err.Number = 0 Then Ris = True
        End If

        If dati.ContainsKey("pav") AndAlso dati.Item("pav").Count > 0 Then
            Err.Clear()
            Archivi.Elementi.clCollezioneFinestre.SetTags(nomedb, "pavimenti", percorso, dati.Item("pav"))
            If Err.Number = 0 Then Ris = True
        End If
        ' Ris stays False when no ids were collected or every call raised an error.
        Return Ris
    End Function
    ''' <summary>
    ''' Returns the folder part of the first selected node that has a non-empty Tag and a parent
    ''' whose name contains a backslash. The part is everything after the first backslash. Example:
    ''' parent "X\Muri\Esterni" gives "Muri\Esterni". The result is empty if no node qualifies.
    ''' </summary>
    Public Function getPathFromSelection() As String

        On Error Resume Next
        Dim ris As String
        ris = ""

        Dim node As Node

        For Each node In AdvTree1.SelectedNodes
            If node.Tag = "" Then Continue For
            If node.Parent IsNot Nothing AndAlso node.Parent.Name.Contains("\") Then
                ris = node.Parent.Name.Substring(node.Parent.Name.IndexOf("\") + 1)
                Exit For
            End If
        Next
        Return ris

    End Function

    ''' <summary>
    ''' Applies silver single borders, 2-point padding and auto-resize, left-aligned with no indent.
    ''' It then styles the first row through the table style's conditional formatting, so it must
    ''' run after the header row is added.
    ''' </summary>
    Private Shared Sub stampa_formattatabella(table As IWTable, document As WordDocument)
        table.IndentFromLeft = 0.0F
        table.TableFormat.HorizontalAlignment = RowAlignment.Left
        table.TableFormat.Paddings.All = 2.0F
        table.TableFormat.IsAutoResized = True
        table.TableFormat.Borders.LineWidth = 1.0F
        table.TableFormat.Borders.Horizontal.LineWidth = 1.0F
        table.TableFormat.Borders.Vertical.LineWidth = 1.0F
        table.TableFormat.Borders.Color = Color.Silver
        table.TableFormat.Borders.Horizontal.Color = Color.Silver
        table.TableFormat.Borders.Vertical.Color = Color.Silver
        table.TableFormat.Borders.BorderType = Syncfusion.DocIO.DLS.BorderStyle.Single

        ' The FirstRow conditional style is reused if the table style already has one, and added
        ' otherwise. It sets bold black text, centred, on a blue background with the small bold
        ' program font.
        Dim style As WTableStyle = DirectCast(table.GetStyle(), WTableStyle)
        Dim conditionalStyle As ConditionalFormattingStyle = style.ConditionalFormattingStyles(ConditionalFormattingType.FirstRow)
        If conditionalStyle Is Nothing Then
            conditionalStyle = style.ConditionalFormattingStyles.Add(ConditionalFormattingType.FirstRow)
        End If
        conditionalStyle.CharacterFormat.Bold = True
        conditionalStyle.CharacterFormat.TextColor = Color.Black
        conditionalStyle.ParagraphFormat.HorizontalAlignment = Syncfusion.DocIO.DLS.HorizontalAlignment.Center
        conditionalStyle.CellProperties.BackColor = Color.Blue
        conditionalStyle.CharacterFormat.Font = Strumenti.Programma.fontNuovoPiccoloBold


    End Sub
    ''' <summary>
    ''' Appends one cell with a fixed width, middle vertical alignment and no wrapping. Cells must
    ''' be added in column order, because the row has no other way to place them.
    ''' </summary>
    Private Shared Function stampa_cella(ByRef row As WTableRow, testo As String, width As Single) As WTableCell
        Dim cell = row.AddCell()

        cell.Width = width
        cell.CellFormat.VerticalAlignment = VerticalAlignment.Middle
        cell.CellFormat.TextWrap = False

        Dim para As IWParagraph

        para = cell.AddParagraph()

        ' Alignment follows the text: numeric strings go right and a lone "-" is centred.
        ' IsNumeric and the "N" formats both use the current culture, so a value such as "0,350"
        ' is recognised. Any other text keeps the default alignment.
        If IsNumeric(testo) Then
            para.ParagraphFormat.HorizontalAlignment = Syncfusion.DocIO.DLS.HorizontalAlignment.Right
        ElseIf testo.Trim = "-" Then
            para.ParagraphFormat.HorizontalAlignment = Syncfusion.DocIO.DLS.HorizontalAlignment.Center
        End If
        para.AppendText(testo)

        Return cell

    End Function

    ''' <summary>
    ''' Losing focus stops the watch timer if it exists and is running.
    ''' </summary>
    Private Sub ctrSELEZIONE_Strutture_LostFocus(sender As Object, e As System.EventArgs) Handles Me.LostFocus
        On Error Resume Next
        If watch IsNot Nothing Then
            If watch.IsRunning Then watch.Stop()
        End If
    End Sub

#Region "EVENTI PULSANTI SOTTO SELEZIONE"
    ''' <summary>
    ''' Each button puts a source marker ("R" here, "A" for the archive button) on the context
    ''' menu's Tag and then triggers the matching menu item, so the menu handler does the work.
    ''' </summary>
    Private Sub btnRel_Nuovo_Click(sender As Object, e As EventArgs) Handles btnRel_Nuovo.Click
        Me.ContextMenuStrip1.Tag = "R"
        NuovoToolStripMenuItem.PerformClick()
    End Sub
    Private Sub btnRel_Modifica_Click(sender As Object, e As EventArgs) Handles btnRel_Modifica.Click
        Me.ContextMenuStrip1.Tag = "R"
        ModificaToolStripMenuItem.PerformClick()
    End Sub
    Private Sub btnRel_Elimina_Click(sender As Object, e As EventArgs) Handles btnRel_Elimina.Click
        Me.ContextMenuStrip1.Tag = "R"
        EliminaToolStripMenuItem.PerformClick()
    End Sub
    Private Sub btnRel_Rinomina_Click(sender As Object, e As EventArgs) Handles btnRel_Rinomina.Click
        Me.ContextMenuStrip1.Tag = "R"
        RinominaToolStripMenuItem.PerformClick()
    End Sub
    Private Sub btnRel_Raggruppa_Click(sender As Object, e As EventArgs) Handles btnRel_Raggruppa.Click
        Me.ContextMenuStrip1.Tag = "R"
        RaggruppaToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Shows the floating panel beside the selected node only for nodes whose name starts with
    ''' "--". It is hidden for no selection or any other node.
    ''' </summary>
    Private Sub FlottanteRelazione_Mostra()

        On Error Resume Next

        Dim node As Node = AdvTree1.SelectedNode
        Me.PanelFloat.BackColor = Strumenti.CostantiColori.VERDE_CHIARO

        If node Is Nothing OrElse Not node.Name.StartsWith("--") OrElse node.Name.StartsWith("&&") Then
            Me.PanelFloat.Visible = False
            Exit Sub
        End If

        ' X lines up with the second column's left edge, and Y centres the panel on the node.
        ' Example: node Y 100, height 20, panel height 30 gives 100 + 10 - 15 = 95.
        Me.PanelFloat.Location = New System.Drawing.Point(AdvTree1.Columns(1).Bounds.Left, node.Bounds.Location.Y + (node.Bounds.Height / 2) - (Me.PanelFloat.Height / 2))
        ' Visibility is set only when the panel is hidden. An already visible panel just moves. It
        ' appears only if the node is visible and isLogicalInterno(False) is True.
        If Not Me.PanelFloat.Visible Then Me.PanelFloat.Visible = (node.IsVisible AndAlso Strumenti.Programma.isLogicalInterno(False))

    End Sub
#End Region

    ''' <summary>
    ''' Scrolling, resizing, expanding and collapsing all move nodes, so the panel is hidden rather
    ''' than left at a stale position.
    ''' </summary>
    Private Sub AdvTree1_MouseWheel(sender As Object, e As MouseEventArgs) Handles AdvTree1.MouseWheel
        Me.PanelFloat.Visible = False
    End Sub
    Private Sub AdvTree1_Resize(sender As Object, e As EventArgs) Handles AdvTree1.Resize
        Me.PanelFloat.Visible = False

    End Sub
    Private Sub AdvTree1_NodeClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        FlottanteRelazione_Mostra()
    End Sub

    Private Sub AdvTree1_Scroll(sender As Object, e As ScrollEventArgs) Handles AdvTree1.Scroll
        Me.PanelFloat.Visible = False
    End Sub
    Private Sub AdvTree1_AfterCollapse(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
        Me.PanelFloat.Visible = False
    End Sub
    Private Sub AdvTree1_AfterExpand(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
        Me.PanelFloat.Visible = False
    End Sub
    ''' <summary>
    ''' Each column header toggles the ordering combo between a fixed pair of indices. The first
    ''' click selects the even index and a repeat click switches to the odd one: name 0/1, S 2/3,
    ''' area 4/5, U 6/7, C 8/9, use 10/11. Any other header is ignored.
    ''' </summary>
    Private Sub AdvTree1_ColumnHeaderMouseUp(sender As Object, e As MouseEventArgs) Handles AdvTree1.ColumnHeaderMouseUp

        On Error Resume Next
        Select Case True
            Case sender Is Me.ColumnHeaderNome
                If Me.cmbOrdinamento.SelectedIndex = 0 Then
                    Me.cmbOrdinamento.SelectedIndex = 1
                Else
                    Me.cmbOrdinamento.SelectedIndex = 0
                End If
            Case sender Is Me.ColumnHeaderS
                If Me.cmbOrdinamento.SelectedIndex = 2 Then
                    Me.cmbOrdinamento.SelectedIndex = 3
                Else
                    Me.cmbOrdinamento.SelectedIndex = 2
                End If
            Case sender Is Me.ColumnHeaderArea
                If Me.cmbOrdinamento.SelectedIndex = 4 Then
                    Me.cmbOrdinamento.SelectedIndex = 5
                Else
                    Me.cmbOrdinamento.SelectedIndex = 4
                End If
            Case sender Is Me.ColumnHeaderU
                If Me.cmbOrdinamento.SelectedIndex = 6 Then
                    Me.cmbOrdinamento.SelectedIndex = 7
                Else
                    Me.cmbOrdinamento.SelectedIndex = 6
                End If
            Case sender Is Me.ColumnHeaderC
                If Me.cmbOrdinamento.SelectedIndex = 8 Then
                    Me.cmbOrdinamento.SelectedIndex = 9
                Else
                    Me.cmbOrdinamento.SelectedIndex = 8
                End If
            Case sender Is Me.ColumnHeaderUso
                If Me.cmbOrdinamento.SelectedIndex = 10 Then
                    Me.cmbOrdinamento.SelectedIndex = 11
                Else
                    Me.cmbOrdinamento.SelectedIndex = 10
                End If
            Case Else 'header cartella
        End Select
    End Sub
    ''' <summary>
    ''' Marks the request as coming from the archive side ("A") before triggering the shared New
    ''' menu item.
    ''' </summary>
    Private Sub btnArc_New_Click(sender As Object, e As EventArgs) Handles btnArc_New.Click
        Me.ContextMenuStrip1.Tag = "A"
        NuovoToolStripMenuItem.PerformClick()
    End Sub

End Class
