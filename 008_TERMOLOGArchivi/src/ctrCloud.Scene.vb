' Lists community elements and groups in a user control, with the remote work done by a web
' service and background workers. AggiornaTutto starts BackgroundWorker3 with the search text,
' sort tag and view mode. When that worker completes, the handler rebuilds the path and author
' filter menus from pListaElementiPagina, updates the count label, shows the elements and
' re-enables the control. The three view buttons work as radio buttons: CambiaScena reads the mode
' through Indice and either reloads the elements or shows the group tree. Group nodes load their
' members and statistics only on the first expand by the user.
Imports TERMOLOG.Archivi
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti.it.logical.www4

Namespace Global.TERMOLOG.Archivi
Partial Public Class ctrCloud
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handler signatures for the control's notifications; only the download one carries data, the
    ''' element concerned.
    ''' </summary>
    Public Delegate Sub EseguiAccessoEventHandler()
    Public Delegate Sub ErroreReteEventHandler()
    Public Delegate Sub CredenzialiNonPresentiEventHandler()
    Public Delegate Sub InternetNonConnessoEventHandler()
    Public Delegate Sub DownloadElementoEventHandler(ByVal elemento As ElementoCommunity)
    ''' <summary>
    ''' Indice maps the checked view button to one of these values; E_CREATI_PER_ME switches the
    ''' control from the element list to the group tree.
    ''' </summary>
    Public Enum E_VIEWMODE As Integer
        E_TUTTI = 0
        E_CREATI_DA_ME = 1
        E_CREATI_PER_ME = 2
    End Enum

    ''' <summary>
    ''' Runs on the UI thread after the worker has filled pListaElementiPagina. On Error Resume Next
    ''' skips any failing statement silently and carries on, so the spinner is still hidden and the
    ''' control re-enabled at the end.
    ''' </summary>
    Private Sub BackgroundWorker3_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker3.RunWorkerCompleted
        On Error Resume Next

        Dim dic1 As SortedList(Of String, String) = New SortedList(Of String, String)
        Dim dic2 As SortedList(Of String, String) = New SortedList(Of String, String)

        Dim b As ButtonItem
        ' Detaches clicca from the old menu items before SubItems.Clear discards them. Items with
        ' children are category folders, which never received the handler, so only their children
        ' are detached; two levels match the depth built below.
        For i = 0 To btnFiltro.SubItems.Count - 1
            b = btnFiltro.SubItems.Item(i)
            If b.SubItems.Count = 0 Then
                RemoveHandler b.Click, AddressOf clicca
            Else
                For i1 = 0 To b.SubItems.Count - 1
                    RemoveHandler DirectCast(b.SubItems(i1), ButtonItem).Click, AddressOf clicca
                Next
            End If
        Next

        '*** Carica la lista dei categorie/percorsi
        For i = 0 To pListaElementiPagina.Length - 1
            ' SortedList keeps each path and each author once, ordered by the default string
            ' comparer, so the menus come out alphabetical and free of duplicates.
            If dic1.ContainsKey(pListaElementiPagina(i).Percorso) = False Then
                dic1.Add(pListaElementiPagina(i).Percorso, pListaElementiPagina(i).Percorso)
            End If

            If dic2.ContainsKey(pListaElementiPagina(i).NickAutore) = False Then
                dic2.Add(pListaElementiPagina(i).NickAutore, pListaElementiPagina(i).NickAutore)
            End If
        Next

        '*** Configura i pulsanti
        Dim bSelezionato As ButtonItem = Nothing
        Dim listaSub As SubItemsCollection
        Dim dicCates As Dictionary(Of String, ButtonItem)
        dicCates = New Dictionary(Of String, ButtonItem)
        Dim text As String, cat As String

        '*** Configura pulsante categorie/percorsi.
        Dim i5 As Integer = 1
        ' The fixed "all" entry takes Tag 0 and is checked at the start. Every later entry gets
        ' the next value of i5 as its Tag and as the suffix of "B", so tags stay unique across
        ' top-level and nested items.
        btnFiltro.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
        btnFiltro.SubItems.Clear()
        b = New ButtonItem()
        b.Text = "Tutti gli elementi"
        b.Checked = True
        b.Tag = 0
        b.Name = "B0"
        AddHandler b.Click, AddressOf clicca
        btnFiltro.SubItems.Add(b)
        For Each kvp As KeyValuePair(Of String, String) In dic1
            text = kvp.Value
            ' Only the text before the first "/" becomes a folder, and the rest is the item text.
            ' For the sorted paths "A", "B/x" and "B/y", the top level holds A (Tag 1) and folder
            ' B, and B holds x (Tag 2) and y (Tag 3).
            If kvp.Value.Contains("/") Then

                cat = kvp.Value.Substring(0, kvp.Value.IndexOf("/"))
                If dicCates.ContainsKey(cat) = True Then
                    bSelezionato = dicCates(cat)
                Else
                    ' A folder is created on the first path of its category and reused through
                    ' dicCates afterwards. Folders get no Tag and no click handler.
                    bSelezionato = New ButtonItem()
                    bSelezionato.Text = cat
                    btnFiltro.SubItems.Add(bSelezionato)
                    dicCates.Add(cat, bSelezionato)
                End If
                listaSub = bSelezionato.SubItems
                text = kvp.Value.Substring(kvp.Value.IndexOf("/") + 1)
            Else
                listaSub = btnFiltro.SubItems
            End If

            b = New ButtonItem
            b.Text = text
            b.AutoCheckOnClick = True
            b.Tag = i5
            b.Name = "B" & i5.ToString()
            AddHandler b.Click, AddressOf clicca
            listaSub.Add(b)
            i5 += 1
        Next

        '*** Configura pulsante autori.
        Dim i6 As Integer = 1
        ' Authors form a flat list named "C" plus a counter, with "all authors" at Tag 0 and each
        ' author from Tag 1 upward.
        btnAutori.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
        btnAutori.SubItems.Clear()
        Dim bAutore = New ButtonItem()
        bAutore.Text = "Tutti gli autori"
        bAutore.Checked = True
        bAutore.Tag = 0
        bAutore.Name = "C0"
        AddHandler bAutore.Click, AddressOf cliccaAutore
        btnAutori.SubItems.Add(bAutore)
        For Each kvp As KeyValuePair(Of String, String) In dic2

            text = kvp.Value
            listaSub = btnAutori.SubItems

            bAutore = New ButtonItem
            bAutore.Text = text
            bAutore.AutoCheckOnClick = True
            bAutore.Tag = i6
            bAutore.Name = "C" & i6.ToString()
            AddHandler bAutore.Click, AddressOf cliccaAutore
            listaSub.Add(bAutore)
            i6 += 1
        Next

        ' Chooses the wording by count. N0 adds thousands separators for the current culture, so
        ' 1234 shows as "(1,234 elementi)" or "(1.234 elementi)".
        Select Case pListaElementiPagina.Length
            Case 0
                lblNumElementi.Text = "(nessun elemento)"
            Case 1
                lblNumElementi.Text = "(1 elemento)"
            Case Else
                lblNumElementi.Text = String.Format("({0} elementi)", pListaElementiPagina.Length.ToString("N0"))
        End Select
        lblNumElementi.Visible = True

        Elementi_Mostra()

        CircularProgress1.Visible = False : lblDownload.Visible = False
        ' Undoes the Me.Enabled = False that CambiaScena sets before starting a reload.
        Me.Enabled = True : PanelTop.Enabled = True
        Application.DoEvents()

    End Sub

#Region "--- Gestione Elenco Elementi ---"

    ''' <summary>
    ''' The worker argument is pipe-joined search text, sort tag and mode number, for example
    ''' "caldaia|2|1". RunWorkerAsync throws if the worker is still busy, and On Error Resume Next
    ''' turns such a second request into a no-op.
    ''' </summary>
    Private Sub AggiornaTutto()
        On Error Resume Next
        CircularProgress1.Maximum = 100 : CircularProgress1.Value = 0
        CircularProgress1.Visible = True : lblDownload.Visible = True
        Application.DoEvents()
        BackgroundWorker3.RunWorkerAsync(txtCerca.Text & "|" & ButtonOrdinamento.Tag & "|" & Indice.ToString)
    End Sub

#End Region

#Region "--- Cambio scena ---"

    Private Sub ButtonX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX1.Click
        ' The three view buttons are kept mutually exclusive by hand before the scene changes.
        ButtonX1.Checked = True : ButtonX2.Checked = False : ButtonX3.Checked = False
        CambiaScena()
    End Sub

    Private Sub ButtonX2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX2.Click
        ButtonX1.Checked = False : ButtonX2.Checked = True : ButtonX3.Checked = False
        CambiaScena()
    End Sub

    Private Sub ButtonX3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX3.Click
        ButtonX1.Checked = False : ButtonX2.Checked = False : ButtonX3.Checked = True
        CambiaScena()
    End Sub

    ''' <summary>
    ''' bVisible is False only in the groups mode. Then sorting, filters, the user picture, the
    ''' search box and the count are hidden, and the group tree and panel are shown. Select Case
    ''' True runs the first branch whose condition holds.
    ''' </summary>
    Private Sub CambiaScena()
        On Error Resume Next
        Me.Enabled = False
        Dim bVisible As Boolean = (Indice() <> E_VIEWMODE.E_CREATI_PER_ME)
        ButtonOrdinamento.Visible = bVisible
        btnFiltro.Visible = bVisible : btnAutori.Visible = bVisible : pctUtente.Visible = bVisible
        txtCerca.Visible = bVisible
        Application.DoEvents()
        AdvTreeElementi.Visible = True
        AdvTreeGruppi.BringToFront() : AdvTreeGruppi.Visible = Not bVisible
        lblNumElementi.Visible = bVisible
        PanelGruppi.Visible = Not bVisible
        Select Case True
            Case (ButtonX1.Checked Or ButtonX2.Checked)
                ' Closes an open element panel and resets the page counter and the tree, so the
                ' reload starts from the first page of the new mode.
                If PanelElemento.Visible = True Then Elemento_TornaIndietro()
                pNumPag = 0
                AdvTreeElementi.ClearAndDisposeAllNodes()
                Application.DoEvents()
                AggiornaTutto()
            Case ButtonX3.Checked
                Gruppi_Mostra()
        End Select
    End Sub

    ''' <summary>
    ''' The first checked button in order 1, 2, 3 wins, and with none checked the mode falls back to
    ''' E_TUTTI.
    ''' </summary>
    Private Function Indice() As Integer
        Select Case True
            Case ButtonX1.Checked
                Return E_VIEWMODE.E_TUTTI
            Case ButtonX2.Checked
                Return E_VIEWMODE.E_CREATI_DA_ME
            Case ButtonX3.Checked
                Return E_VIEWMODE.E_CREATI_PER_ME
        End Select
        Return E_VIEWMODE.E_TUTTI
    End Function

#End Region

    Private Sub pctUtente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctUtente.Click
        On Error Resume Next
        Using f = New frmCloud_Utente(txtEmail_Text, txtPwd_Text)
            f.ShowDialog()
            ' The user worker starts every time the dialog closes, whatever the dialog result.
            BackgroundWorker2.RunWorkerAsync()
        End Using
    End Sub

    Private Sub ButtonX4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX4.CheckedChanged
        On Error Resume Next
        ' A Tag of "A" suppresses the refresh, so the checked state can change without redrawing
        ' the elements.
        If ButtonX4.Tag = "A" Then Exit Sub
        Elementi_Mostra()
    End Sub

#Region "--- Gestione Menu gruppi ---"

    ''' <summary>
    ''' A single child with empty text is a placeholder for members not yet loaded. Expansions made
    ''' by code are ignored. Both service calls run even if the first fails, and Err.Number is
    ''' checked after both. On failure the placeholder is put back and the expansion cancelled, so
    ''' the next expand tries again.
    ''' </summary>
    Private Sub AdvTreeGruppi_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTreeGruppi.BeforeExpand
        On Error Resume Next
        If e.Action = DevComponents.AdvTree.eTreeAction.Code Then Exit Sub
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Nodes(0).Text = "" Then
                e.Node.Nodes.Clear()
                Dim idGruppo As String = e.Node.Name
                Dim lista() As String, listaAttivi() As String, bGest As Boolean
                Dim num_Partecipanti As Integer, num_Elementi As Integer, num_ElementiMiei As Integer
                _ws.Gruppi_GetElencoPartecipanti(pUserName, pPwd, idGruppo, lista, listaAttivi, bGest)
                _ws.Gruppi_Stat(pUserName, pPwd, idGruppo, num_Partecipanti, num_Elementi, num_ElementiMiei)
                If Err.Number <> 0 Then
                    e.Node.Nodes.Add(New Node(""))
                    e.Cancel = True
                    Exit Sub
                End If
                ' The first child is a statistics row: participants in the node text, and the
                ' element totals in cells 1 and 2 with the "cella" style.
                Dim t As Node = New Node
                Select Case num_Partecipanti
                    Case 0
                        t.Text = "vuoto"
                    Case 1
                        t.Text = "1 partecipante"
                    Case Else
                        t.Text = String.Format("{0} partecipanti", num_Partecipanti.ToString("N0"))
                End Select
                Select Case num_Elementi
                    Case 0
                        t.Cells.Add(New Cell("nessun elemento"))
                    Case 1
                        t.Cells.Add(New Cell("un elemento"))
                    Case Else
                        t.Cells.Add(New Cell(String.Format("{0} elementi", num_Elementi.ToString("N0"))))
                End Select
                Select Case num_ElementiMiei
                    Case 0
                        t.Cells.Add(New Cell("non hai contribuito"))
                    Case 1
                        t.Cells.Add(New Cell("un elemento tuo"))
                    Case Else
                        t.Cells.Add(New Cell(String.Format("{0} sono tuoi", num_ElementiMiei.ToString("N0"))))
                End Select
                t.Cells(1).StyleNormal = AdvTreeGruppi.Styles("cella")
                t.Cells(2).StyleNormal = AdvTreeGruppi.Styles("cella")
                e.Node.Nodes.Add(t)
                Dim n As Node
                ' lista and listaAttivi are parallel arrays. Each member node stores its text as
                ' Name and the group id as Tag. Its checkbox is shown only when bGest is set, and
                ' it is checked when the matching entry is the string "True".
                For i = 0 To lista.Length - 1
                    n = New Node(lista(i))
                    n.Style = AdvTreeGruppi.Styles("subitemstyle2")
                    n.Name = lista(i)
                    n.Tag = e.Node.Name
                    n.CheckBoxVisible = bGest
                    n.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.CheckBox
                    n.Checked = (listaAttivi(i) = "True")
                    e.Node.Nodes.Add(n)
                Next
            End If
        End If
    End Sub

    Private Sub AdvTreeGruppi_AfterCheck(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles AdvTreeGruppi.AfterCheck
        On Error Resume Next
        If e.Action = DevComponents.AdvTree.eTreeAction.Code Then Exit Sub
        ' The group id is the name of the checked node's parent.
        Dim idGruppo As String = e.Cell.Parent.Parent.Name
        ' bFuoriLista keeps the new state so it can be reverted. The member text is encrypted with
        ' Crittografa before it is sent.
        Dim bFuoriLista As Boolean = e.Cell.Checked
        _ws.Gruppi_SetPartecipanteOnOff(pUserName, pPwd, idGruppo, WebServiceRalvaLin.clWS.Crittografa(e.Cell.Text), e.Cell.Checked)
        ' On failure the checkbox is reset with the Code action. This handler ignores that action,
        ' so the rollback does not call the service again.
        If Err.Number <> 0 Then e.Cell.Parent.SetChecked(Not bFuoriLista, DevComponents.AdvTree.eTreeAction.Code)
    End Sub

    ''' <summary>
    ''' The group toolbar buttons only forward to the matching Gruppo_ routines.
    ''' </summary>
    Private Sub ButtonX5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX5.Click
        Gruppo_NuovaEmail()
    End Sub

    Private Sub ButtonX6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX6.Click
        Gruppo_EliminaEmail()
    End Sub

    Private Sub ButtonX7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX7.Click
        Gruppo_Elimina()
    End Sub

    Private Sub ButtonX8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX8.Click
        Gruppo_Nuovo()
    End Sub

    Private Sub ButtonX9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX9.Click
        Gruppo_Modifica()
    End Sub

#End Region

End Class
End Namespace
