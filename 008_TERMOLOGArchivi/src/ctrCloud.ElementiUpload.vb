Imports System.ComponentModel
Imports System.IO
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti.it.logical.www4
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Abilitazione

Partial Public Class ctrCloud
    Inherits System.Windows.Forms.UserControl

#Region "Eventi"
#End Region

#Region "Controlli"
#End Region

#Region "Variabili private"


#End Region

#Region "Proprieta"
#End Region


#Region "Metodi"
    Private Sub Elementi_Mostra()

        On Error Resume Next

        Call SistemaForm()

        AdvTreeElementi.BeginUpdate()
        AdvTreeElementi.ClearAndDisposeAllNodes()

        ' When ButtonX4 is checked, the tree view with a fixed icon is used and no thumbnails are
        ' queued or downloaded. Otherwise the tile view is used.
        Dim pencioneAttivoGoContabiliMax As Boolean = ButtonX4.Checked
        AdvTreeElementi.View = CInt(IIf(pencioneAttivoGoContabiliMax, eView.Tree, eView.Tile))

        'Permetto solo la selezione singola di elementi
        AdvTreeElementi.MultiSelect = False

        'NODI PUBBLICI E PRIVATI

        'Creo il nodo in base al costruttore
        Dim nodo As New Node("Pubblici")
        'Assegno al nodo delle proprieta supplementari
        nodo.Name = "PUBLIC"
        nodo.Tag = "A"
        nodo.Style = AdvTreeElementi.Styles("nodo")
        'Aggiungo il nodo all'albero
        AdvTreeElementi.Nodes.Add(nodo)
        ' Maps the node name to its root index for the parent lookup below. A key already present
        ' keeps its first index, so the roots must be added in the same order on every rebuild.
        If pDizionario.ContainsKey(nodo.Name) = False Then
            pDizionario.Add(key:=nodo.Name, value:=nodo.Index)
        End If

        'Creo il nodo in base al costruttore
        nodo = New Node("Privati")
        'Assegno al nodo delle proprieta supplementari
        nodo.Name = "SECRET"
        nodo.Tag = "A"
        nodo.Style = AdvTreeElementi.Styles("nodo")
        'Aggiungo il nodo all'albero
        AdvTreeElementi.Nodes.Add(nodo)
        If pDizionario.ContainsKey(nodo.Name) = False Then
            pDizionario.Add(key:=nodo.Name, value:=nodo.Index)
        End If

        'GRUPPI CREATI DA ME
        For c1 = 0 To pGruppiCreatiDaMe.Length - 1

            'Creo il nodo in base al costruttore
            nodo = New Node(pGruppiCreatiDaMe(c1).Gruppo1)
            'Assegno al nodo delle proprieta supplementari
            nodo.Name = pGruppiCreatiDaMe(c1).GUID
            nodo.Tag = "A"
            nodo.Style = AdvTreeElementi.Styles("nodo")
            'Aggiungo il nodo all'albero
            AdvTreeElementi.Nodes.Add(nodo)
            If pDizionario.ContainsKey(nodo.Name) = False Then pDizionario.Add(key:=nodo.Name, value:=nodo.Index)

        Next

        'GRUPPI A CUI SONO ISRCITTO
        For c1 = 0 To pGruppiCreatiPerMe.Length - 1

            'Creo il nodo in base al costruttore
            nodo = New Node(pGruppiCreatiPerMe(c1).Gruppo1)
            'Assegno al nodo delle proprieta supplementari
            nodo.Name = pGruppiCreatiPerMe(c1).GUID
            nodo.Tag = "A"
            nodo.Style = AdvTreeElementi.Styles("nodo")
            'Aggiungo il nodo all'albero
            AdvTreeElementi.Nodes.Add(nodo)
            If pDizionario.ContainsKey(nodo.Name) = False Then pDizionario.Add(key:=nodo.Name, value:=nodo.Index)

        Next

        ' Asks the worker to stop and pumps messages until IsBusy turns false.
        ' IsBusy clears only once the completion is handled on this thread, so DoEvents is needed.
        ' RunWorkerAsync further down throws if the worker is still busy, and the worker must not
        ' run while pListaGUID is being cleared and refilled.
        If BackgroundWorker1.IsBusy = True Then
            Do While BackgroundWorker1.IsBusy = True
                BackgroundWorker1.CancelAsync()

                System.Windows.Forms.Application.DoEvents()
            Loop
        End If
        'ELEMENTI
        'svuoto la lista delle immagini da verificare e se serve scaricare
        pListaGUID.Clear()

        'Svuoto la lista d elementi
        pListaTitoli.Clear()
        pListaAutori.Clear()
        pListanLike.Clear()
        pListanUnLike.Clear()

        Dim nomeimmagine As String
        Dim imm As Image = Immagini.CaricaImmagine(System.IO.Path.Combine(pcartellaProgettiWeb, "cloud_generica.jpg"))
        If imm IsNot Nothing Then imm.Dispose()

        Dim listaTipiFiltro As New Generic.List(Of String)
        Dim Bvote As Boolean = True
        ' The first subitem is the "no filter" option. When it is checked, Bvote turns false and
        ' the type filter is ignored. A leaf entry adds its own text; an entry with children adds
        ' "Parent/Child" for each checked child. Both forms are compared with Percorso, which has
        ' shapes like "Materiali" or "Varie/Varie".
        For c1 = 0 To btnFiltro.SubItems.Count - 1

            'p=(category;subcategory;tipo)
            Dim p As ButtonItem = btnFiltro.SubItems(c1)

            'Verifico che sia un categoria la voce, cioè
            'Non ha sotto voci( è una chcbox)
            If p.SubItems.Count = 0 Then

                'verifico che si tratti dell'opzione senza filtro, 
                'quindi primo elemento della lista e senza altri elementi selezionati
                If p.Checked Then

                    listaTipiFiltro.Add(p.Text)
                    If c1 = 0 Then Bvote = False

                End If


            Else

                'Può essere o un traduttore di tipo o una sottocategoria
                For c2 As Integer = 0 To p.SubItems.Count - 1

                    Dim subcat As ButtonItem = p.SubItems(c2)

                    If subcat.Checked = True Then

                        listaTipiFiltro.Add(p.Text & "/" & subcat.Text)

                    End If
                Next

            End If
        Next

        Dim listaAutFiltro As New Generic.List(Of String)
        Dim Bvoteaut As Boolean = True
        For c1 = 0 To btnAutori.SubItems.Count - 1

            'p=(category;subcategory;tipo)
            Dim p As ButtonItem = btnAutori.SubItems(c1)

            'verifico che si tratti dell'opzione senza filtro, 
            'quindi primo elemento della lista e senza altri elementi selezionati
            If p.Checked = True Then

                listaAutFiltro.Add(p.Text)
                If c1 = 0 Then Bvoteaut = False

            End If
        Next

        'IMPOSTO L'ORDINAMENTO
        Select Case ButtonOrdinamento.Tag
            ' Tag values pair up: even is descending and odd is ascending, for creation date
            ' (0/1), name (2/3), type (4/5) and downloads (6/7). Any other Tag keeps the current
            ' order. The array itself is replaced, so the order carries over to later rebuilds.
            Case 0 : pListaElementiPagina = (From p In pListaElementiPagina Order By p.DataCreazione Descending).ToArray
            Case 1 : pListaElementiPagina = (From p In pListaElementiPagina Order By p.DataCreazione Ascending).ToArray

            Case 2 : pListaElementiPagina = (From p In pListaElementiPagina Order By p.Nome Descending).ToArray
            Case 3 : pListaElementiPagina = (From p In pListaElementiPagina Order By p.Nome Ascending).ToArray

            Case 4 : pListaElementiPagina = (From p In pListaElementiPagina Order By p.Tipo Descending).ToArray
            Case 5 : pListaElementiPagina = (From p In pListaElementiPagina Order By p.Tipo Ascending).ToArray

            Case 6 : pListaElementiPagina = (From p In pListaElementiPagina Order By p.numDownLoad Descending).ToArray
            Case 7 : pListaElementiPagina = (From p In pListaElementiPagina Order By p.numDownLoad Ascending).ToArray

        End Select

        'faccio la ricerca
        Dim testoCerca As String
        ' The search is a case-insensitive substring match on Nome only. An empty box disables it.
        Dim Bcerca As Boolean = (txtCerca.Text <> "") ' e se è diverso da zero allora filtra
        If Bcerca Then

            testoCerca = txtCerca.Text.ToLower

        End If

        'Aggiungo gli elementi
        For c1 = 0 To pListaElementiPagina.Length - 1

            'Escludo quelli che non sono del filtro tipo
            If Bvote AndAlso listaTipiFiltro.Count > 0 Then
                If listaTipiFiltro.Contains(pListaElementiPagina(c1).Percorso) = False Then Continue For
            End If

            'Escludo quelli che non sono degli autori che voglio vedere
            If Bvoteaut AndAlso listaAutFiltro.Count > 0 Then
                If listaAutFiltro.Contains(pListaElementiPagina(c1).NickAutore) = False Then Continue For
            End If


            'Escludo quelli che non possiedono il testo cercato
            If Bcerca = True Then
                If Not pListaElementiPagina(c1).Nome.ToLower.Contains(testoCerca) Then Continue For
            End If

            'Creo il nodo in base al costruttore
            Dim nodoElemento As New Node
            'Assegno al nodo delle proprieta supplementari
            nodoElemento.Name = pListaElementiPagina(c1).GUID
            nodoElemento.Tag = pListaElementiPagina(c1).Id
            If pListaElementiPagina(c1).Autore Then nodoElemento.Tooltip = My.Resources.Resources.Doppio_clic_per_modificare

            ' Thumbnails are cached as GUID & "_bis.jpg" in the web folder. Items without a cached
            ' file are queued in pListaGUID for the background worker.
            nomeimmagine = System.IO.Path.Combine(pcartellaProgettiWeb, pListaElementiPagina(c1).GUID & "_bis.jpg")

            If pencioneAttivoGoContabiliMax Then

                nodoElemento.Image = My.Resources.generica_TV

            Else

                'controllo se l'immagine è già salvata con _bis
                If IO.File.Exists(nomeimmagine) Then
                    'la carico
                    nodoElemento.Image = Immagini.CaricaImmagine(nomeimmagine)

                Else
                    'la devo caricare dal web
                    pListaGUID.Add(nodoElemento.Name)

                End If

            End If

            nodoElemento.Style = AdvTreeElementi.Styles("nodino")

            nodoElemento.Text = pListaElementiPagina(c1).Nome

            'Popolo le colonne
            nodoElemento.Cells.Add(New Cell(pListaElementiPagina(c1).DataCreazione))
            nodoElemento.Cells.Add(New Cell(pListaElementiPagina(c1).DataModifica))

            If pListaElementiPagina(c1).NickAutore = "" Then
                nodoElemento.Cells.Add(New Cell("anonimo"))
            Else
                nodoElemento.Cells.Add(New Cell(pListaElementiPagina(c1).NickAutore))
            End If
            nodoElemento.Cells.Add(New Cell(UmanizzaTipo(pListaElementiPagina(c1).Tipo)))

            nodoElemento.Cells(1).StyleNormal = AdvTreeElementi.Styles("cella")
            nodoElemento.Cells(2).StyleNormal = AdvTreeElementi.Styles("cella")
            nodoElemento.Cells(3).StyleNormal = AdvTreeElementi.Styles("cella")
            nodoElemento.Cells(4).StyleNormal = AdvTreeElementi.Styles("cella")

            ' The parent is found through pDizionario, so Distribuzione must be "PUBLIC", "SECRET"
            ' or the GUID of a loaded group. Any other value makes the lookup fail, and under On
            ' Error Resume Next the item is simply not added.
            AdvTreeElementi.Nodes(pDizionario(pListaElementiPagina(c1).Distribuzione)).Nodes.Add(nodoElemento)

            ' These four lists grow only for items that pass the filters, in display order, so one
            ' index refers to the same item in each list.
            pListaAutori.Add(pListaElementiPagina(c1).NickAutore)
            pListaTitoli.Add(pListaElementiPagina(c1).Nome)
            pListanLike.Add(pListaElementiPagina(c1).nLike)
            pListanUnLike.Add(pListaElementiPagina(c1).nUnLike)
            nodoElemento = Nothing
        Next

        'Nascondo gli alberi senza foglie
        For c1 As Integer = 0 To AdvTreeElementi.Nodes.Count - 1

            ' Roots left without items after filtering are hidden, not removed, so the indexes in
            ' pDizionario stay valid.
            AdvTreeElementi.Nodes(c1).Visible = AdvTreeElementi.Nodes(c1).Nodes.Count > 0

        Next

        AdvTreeElementi.ExpandAll()

        ' Column 0 takes the remaining width. For example, a 1000 px tree with a 17 px scrollbar
        ' gives 1000 − 17 − 50 − 520 = 413 px.
        AdvTreeElementi.Columns(0).Width.Absolute = AdvTreeElementi.Width - SystemInformation.VerticalScrollBarWidth - 50 - 520

        AdvTreeElementi.EndUpdate()

        Application.DoEvents()

        If pencioneAttivoGoContabiliMax = False Then
            BackgroundWorker1.RunWorkerAsync()
        End If

    End Sub

    Private Sub clicca(sender As Object, e As EventArgs)


        On Error Resume Next

        ' Tag 0 is the "all types" entry. Choosing it unchecks every other entry, including nested
        ' subitems. Choosing any other entry only unchecks "all", and the others keep their state.
        Dim num As Integer = CInt(sender.tag)
        If num = 0 Then
            CType(btnFiltro.SubItems(0), ButtonItem).Checked = True

            For c1 = 1 To btnFiltro.SubItems.Count - 1

                Dim tipo As ButtonItem = btnFiltro.SubItems(c1)

                If tipo.SubItems.Count = 0 Then

                    tipo.Checked = False

                Else

                    For c2 As Integer = 0 To tipo.SubItems.Count - 1

                        Dim sub1 As ButtonItem = tipo.SubItems(c2)
                        sub1.Checked = False

                    Next

                End If

            Next

        Else

            CType(btnFiltro.SubItems(0), ButtonItem).Checked = False

        End If

        Elementi_Mostra()
    End Sub

    Private Sub cliccaAutore(sender As Object, e As EventArgs)


        On Error Resume Next

        Dim num As Integer = CInt(sender.tag)
        ' Same rule as the type filter: Tag 0 means all authors and clears the other entries.
        If num = 0 Then
            CType(btnAutori.SubItems(0), ButtonItem).Checked = True

            For c1 = 1 To btnAutori.SubItems.Count - 1

                Dim tipo1 As ButtonItem = btnAutori.SubItems(c1)
                tipo1.Checked = False

            Next

        Else

            CType(btnAutori.SubItems(0), ButtonItem).Checked = False

        End If

        Elementi_Mostra()
    End Sub

    ''' <summary>
    ''' Maps an upper-cased type to a path. Unknown types map to "Varie/Varie".
    ''' </summary>
    Private Function fromTipoToPercorso(ByVal tipo As String) As String
        Dim stringa As String = "Varie/Varie"

        Select Case tipo.ToUpper

            Case "ANAGRAFICA" : stringa = "Anagrafiche"

            Case "COMBUSTIBILE" : stringa = "Combustibili"

            Case "OPACA_VETRO" : stringa = "Elementi vetrati"

            Case "MATERIALE" : stringa = "Materiali"

        End Select

        fromTipoToPercorso = stringa
    End Function

    ''' <summary>
    ''' True only when both stored fields are non-empty after trimming. The trimmed values are
    ''' written back.
    ''' </summary>
    Private Function Credenziali_CiSono() As Boolean

        On Error Resume Next

        txtEmail_Text = Trim(txtEmail_Text)
        txtPwd_Text = Trim(txtPwd_Text)
        Return txtEmail_Text <> "" And txtPwd_Text <> ""


    End Function

    Public Sub Upload(ByVal nome As String, ByVal guid As String, ByVal xml As String, tipo As String, ByVal nomeimmagine As String, ByVal percorso As String, ByVal dataModifica As Date, ByVal chiavi As String, ByVal note As String)

        On Error Resume Next

        'acquisisco i dati
        If Not Abbonamento_HaAccessoCloud(ABBONAMENTO_PACCHETTI.CLOUD_UPLOAD) Then
            Call Programma.home_MessaggioNO_ABBONAMENTO()
            Exit Sub
        End If

        ' An element already in the cloud is updated with the server's description, author, keys
        ' and notes. An element not yet there is created through the dialog. Both paths first
        ' require permission to share it again.
        If _ws.Elementi_EsisteConGUID(pUserName, pPwd, guid) Then

            If _ws.Elementi_PossoRicondividere(pUserName, pPwd, guid) Then

                Dim autore As String = ""
                Dim NOMEDbElementoExp As String = ""
                Dim chiaviElementoExp As String = ""
                Dim NoteDbElementExp As String = ""
                Dim descrizione As String = _ws.Elemento_GetDescrizione(pUserName, pPwd, guid, autore, NOMEDbElementoExp, chiaviElementoExp, percorso, NoteDbElementExp)
                ' Whatever the server returns, the image name passed by the caller is the one used
                ' for the update.
                If NOMEDbElementoExp <> nomeimmagine Then NOMEDbElementoExp = nomeimmagine
                Elementi_Modifica(tipo, percorso, nome, xml, guid, descrizione, autore, NOMEDbElementoExp, chiaviElementoExp, dataModifica, NoteDbElementExp)

            Else

                MsgBox(My.Resources.Resources.Non_puoi_ricondividere_un_elem, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

            End If

        Else

            If _ws.Elementi_PossoRicondividere(pUserName, pPwd, guid) Then


                'automaticamente aggiorno l'elemento se ho le credenziali corrette  e mi ritorna vero e l'elemento esiste già nel cloud
                If Elementi_Nuovo(tipo, percorso, nome, xml, guid, nomeimmagine, chiavi, note) Then

                    MsgBox(My.Resources.Resources.Elemento_condiviso, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

                End If

            Else

                MsgBox(My.Resources.Resources.Non_puoi_ricondividere_un_elem, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

            End If

        End If
    End Sub

    Private Function Elementi_Nuovo(ByVal tipo As String, ByVal percorso As String, Optional ByVal nome As String = "", Optional ByVal xml As String = "", Optional ByVal GUID As String = "", Optional ByVal nomeimmagine As String = "", Optional ByVal chiavi As String = "", Optional ByVal note As String = "") As Boolean

        On Error Resume Next

        ' With no stored login, EseguiAccesso is raised so the host can ask for credentials, and
        ' nothing is uploaded.
        If pUserName = "" Or pPwd = "" Then

            RaiseEvent EseguiAccesso()
            MsgBox(My.Resources.Resources.Esegui_il_login, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

            Return False

        End If

        If Not Programma.ConnessoInternet(True, "") Then

            RaiseEvent InternetNonConnesso()

            Return False

        End If

        Dim dlg As New frmCloud_Elemento(tipo, nomeimmagine)

        Dim gruppi() As Gruppo

        ' The same array is filled twice. The groups created by the user come first in the combo,
        ' then the groups the user has joined.
        _ws.Gruppi_GetElencoCreatiDaMe(pUserName, pPwd, gruppi)

        For c1 As Integer = 0 To gruppi.Length - 1

            Dim lstitem As New ListViewItem
            lstitem.Text = gruppi(c1).Gruppo1
            lstitem.Name = gruppi(c1).GUID
            dlg.cmbGruppo.Items.Add(lstitem)

        Next

        _ws.Gruppi_GetElencoACuiSonoIscritto(pUserName, pPwd, gruppi)

        For c1 As Integer = 0 To gruppi.Length - 1

            Dim lstitem As New ListViewItem
            lstitem.Text = gruppi(c1).Gruppo1
            lstitem.Name = gruppi(c1).GUID
            dlg.cmbGruppo.Items.Add(lstitem)

        Next

        dlg.cmbGruppo.DisplayMember = "Text"

        'aggiorno il titolo e la descrizione
        dlg.txtnome.Text = nome

        dlg.txtChiavi.Text = chiavi

        dlg.txtDescrizione.Text = note

        ' For "anagrafiche" and "scadenziari" paths, in any letter case, the public option is not
        ' offered in the dialog.
        If percorso.ToLower = "anagrafiche" Or percorso.ToLower = "scadenziari" Then dlg.RadioBtn_Pubblico.Visible = False

        'creo il percorso delle cartella corrente
        If dlg.ShowDialog = DialogResult.OK Then

            Me.Cursor = Cursors.WaitCursor

            'passo tutto al web service
            xml = xml.Replace("'", "´")

            Dim s As String = _ws.Elementi_Add(pUserName, pPwd, dlg.txtnome.Text, dlg.txtDescrizione.Text, xml, dlg.Distribuzione_Get(), tipo, dlg.TimeStamp(), Programma.NomeProgrammaSenzaEpiX(""), "PROGETTISTA", 0, False, GUID, dlg.immagine, dlg.txtChiavi.Text, percorso)

            Me.Cursor = Cursors.Arrow

            ' An empty string from Elementi_Add means success. Any text means the upload failed,
            ' and no refresh happens.
            If s <> "" Then

                MsgBox(My.Resources.Resources.Errore_durante_la_creazione_de, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)

                Return False

            Else

                Call AggiornaTutto()

                Return True

            End If

        Else

            Return False

        End If

    End Function


#End Region



End Class
